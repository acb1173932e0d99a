Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing

Public Class BELRITECTransparentLabel
    Inherits Label

    Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
        Get
            ' here WS_EX_TRANSPARENT flag
            ' is the constant to allow the background to show through
            'https://msdn.microsoft.com/en-us/library/ms632680(VS.85).aspx#WS_EX_TRANSPARENT

            Dim cp As CreateParams = MyBase.CreateParams
            ' OR keeps the extended styles the base Label already set. CreateParams is read
            ' only when the window handle is created, so this flag applies from creation on.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property

    ' The OnPaintBackground is fix problem tranparent in Designmode

    ''' <summary>
    ''' Derived from Control.
    ''' Draws the background for this control and any child controls. The 
    ''' control's child controls are drawn by calling their PaintBackground 
    ''' method.
    ''' </summary>
    ''' <param name="e">A PaintEventArgs that contains information 
    ''' about the control to paint.</param>
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)

        ' Without a background image the base background paint is skipped, so BackColor never
        ' fills the control and the parent shows through. The transparent pen draws nothing
        ' visible.
        If (Me.BackgroundImage Is Nothing) Then

            ' if the control has a parent, we don't need to draw
            ' as the parent will handle drawing its children

            Using transparentPen As New Pen(Color.Transparent, 0)
                e.Graphics.DrawRectangle(transparentPen, e.ClipRectangle)
            End Using
        Else

            ' draw the underlying base first

            MyBase.OnPaintBackground(e)
        End If

    End Sub

    Public Sub New()
        MyBase.New()

        ' it is important to set these styles, otherwise the background 
        ' is black in border and so on
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Repaints the whole control on resize so the see-through area is redrawn.
        SetStyle(ControlStyles.ResizeRedraw, True)

        ' prevents painting in both OnPaint() and WM_PAINT
        SetStyle(ControlStyles.OptimizedDoubleBuffer, False)


    End Sub

End Class

Public Class BELRITECVerticalProgressBar
    Inherits ProgressBar

    Public Sub New()

    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Make the progress bar vertical.
            Dim cp As CreateParams = MyBase.CreateParams
            ' OR keeps the base ProgressBar styles. The bit is read only when the handle is
            ' created.
            cp.Style = cp.Style Or &H4
            Return cp
        End Get
    End Property
End Class
