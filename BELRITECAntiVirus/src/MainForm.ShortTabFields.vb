' Declares the controls and components of a partial Windows Forms form as Friend fields that other
' parts of the class, and other code in the same assembly, can reach. Because each field is
' WithEvents, Handles clauses elsewhere in the class stay attached to whatever object the field
' currently holds, even after it is reassigned. The import lets BackgroundWorker resolve without
' qualification.
Imports System.ComponentModel

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Member Variables - Primary UI Elements "

    Friend WithEvents lp As TabControl
    Friend WithEvents lq As TabPage
    Friend WithEvents lr As TabPage
    Friend WithEvents ls As TabPage
    Friend WithEvents lt As TabPage
    Friend WithEvents lu As LinkLabel
    Friend WithEvents lv As LinkLabel
    Friend WithEvents lw As LinkLabel
    Friend WithEvents lx As PictureBox
    Friend WithEvents ly As PictureBox
    Friend WithEvents lz As LinkLabel
    Friend WithEvents ma As Label
    Friend WithEvents mb As Button
    Friend WithEvents mc As ProgressBar
    Friend WithEvents md As Label
    ''' <summary>
    ''' Brackets are required because Me is a reserved word in Visual Basic, so references elsewhere
    ''' must write [me] as well.
    ''' </summary>
    Friend WithEvents [me] As Label
    Friend WithEvents mf As Label
    Friend WithEvents mg As Label
    Friend WithEvents mh As Label
    Friend WithEvents mi As Label
    Friend WithEvents mj As Label
    Friend WithEvents mk As Label
    Friend WithEvents ml As Button
    Friend WithEvents mm As Panel
    Friend WithEvents mn As Label
    Friend WithEvents mo As Label
    Friend WithEvents mp As Label
    Friend WithEvents mq As Label
    Friend WithEvents mr As Label
    Friend WithEvents ms As Label
    Friend WithEvents mt As Button
    Friend WithEvents mu As Button
    Friend WithEvents mv As TextBox
    Friend WithEvents mw As Label
    Friend WithEvents mx As Label
    Friend WithEvents myLabel As Label
    Friend WithEvents mz As Label
    Friend WithEvents na As TextBox
    Friend WithEvents nb As Label
    Friend WithEvents nc As TextBox
    Friend WithEvents nd As Label
    Friend WithEvents ne As Label
    Friend WithEvents nf As TextBox
    Friend WithEvents ng As TabPage
    Friend WithEvents nh As Label
    Friend WithEvents ni As Button
    Friend WithEvents nj As TextBox
    ''' <summary>
    ''' Both BackgroundWorker fields are WithEvents, so Handles clauses elsewhere can bind their
    ''' DoWork, ProgressChanged and RunWorkerCompleted events.
    ''' </summary>
    Friend WithEvents nk As BackgroundWorker
    Friend WithEvents nl As BackgroundWorker
    ''' <summary>
    ''' An ErrorProvider shows its icon only beside a control after a SetError call with a non-empty
    ''' message names that control.
    ''' </summary>
    Friend WithEvents nm As ErrorProvider
    Friend WithEvents nn As TabPage
    Friend WithEvents no As Label
    Friend WithEvents np As ListView
    Friend WithEvents nq As ColumnHeader
    Friend WithEvents nr As TabPage
    Friend WithEvents ns As TextBox
    Friend WithEvents nt As TabPage
    Friend WithEvents nu As TextBox
    Friend WithEvents nv As TabPage
    Friend WithEvents nw As ListView
    Friend WithEvents nx As ColumnHeader
#End Region

End Class
