' Holds the form's shared scanning state: a path, a helper, a library folder under the
' application's base directory, a schedule timer, a scan engine, and strings read from the
' application's resource manager. All are set up when a form instance is constructed. The Dispose
' override releases designer components before the base form cleans up.
Imports System.Security
Imports System.Resources
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports BELRITECPCMed
Imports VerticalProgressBar
Imports System.Management

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Class Members Declarations"
    Dim strPath As String = String.Empty
    Dim Helper As New BELRITECPCMed.Helper
    Dim DascomPath As String = AppDomain.CurrentDomain.BaseDirectory & "\DASCOMLIB\"
    ''' <summary>
    ''' Declared WithEvents so that any method with a Handles clause on Scheduler or Engine is wired
    ''' to their events as soon as the field is assigned.
    ''' </summary>
    Friend WithEvents Scheduler As New Schedule.ScheduleTimer()
    Friend WithEvents Engine As New ScanEngine()
    ''' <summary>
    ''' Each vn field is looked up once per form instance, so later code reads the stored string
    ''' without repeating the lookup.
    ''' </summary>
    Dim vna As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnb As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnc As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnd As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vne As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnf As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vng As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnh As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vni As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnj As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnk As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnl As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnm As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnn As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vno As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnp As String = AppContext.Instance().GetResourceManager().GetString("")
    Dim vnq As String = AppContext.Instance().GetResourceManager().GetString("")

#End Region

#Region "Component Designer generated code"

    ''' <summary>
    ''' Dispose the form
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not during
        ' finalization.
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        ' Runs in both cases so the base form still does its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
