Imports System.Configuration
Imports System.Diagnostics
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

Public Enum ChangeDetectionModes
    FileVersion
    AssemblyVersion
End Enum

''' <summary>
''' Asks the update server which program version it offers (version.txt under UpdateUrl) and
''' reports whether it is newer than the running program. It installs nothing.
''' </summary>
Public Class AppUpdater
    Inherits Component
    Implements ISupportInitialize

    Public Property UpdateUrl As String
    Public Property ChangeDetectionMode As ChangeDetectionModes
    Public Property ShowDefaultUI As Boolean
    Public Property AutoFileLoad As Boolean
    Public ReadOnly Poller As New UpdatePoller(Me)
    Public ReadOnly Downloader As New UpdateDownloader()

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    ' The server address is a setting; it replaces the one the designer wrote.
    Public Sub EndInit() Implements ISupportInitialize.EndInit
        UpdateUrl = ConfigurationManager.AppSettings("UpdateServerUrl")
    End Sub

    ''' <summary>
    ''' True when the server offers a newer version; with ShowDefaultUI the answer is shown too,
    ''' unless quiet (the poller) and nothing newer is offered. An unreachable server or an unreadable version is shown the same way.
    ''' </summary>
    Public Function CheckForUpdates(Optional ByVal quiet As Boolean = False) As Boolean
        Dim offered As Version
        Try
            offered = New Version(Downloader.GetText(UpdateUrl.TrimEnd("/"c) & "/version.txt").Trim())
        Catch ex As WebException
            If ShowDefaultUI AndAlso Not quiet Then MessageBox.Show("The update server could not be reached: " & ex.Message, "Update")
            Return False
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
            If ShowDefaultUI AndAlso Not quiet Then MessageBox.Show("The update server's version could not be read: " & ex.Message, "Update")
            Return False
        End Try
        Dim newer = offered > CurrentVersion()
        If ShowDefaultUI AndAlso (newer OrElse Not quiet) Then
            MessageBox.Show(If(newer, "Version " & offered.ToString() & " is available.", "This is the latest version."), "Update")
        End If
        Return newer
    End Function

    ' The entry program's version, or this component's when hosted without one.
    Private Function CurrentVersion() As Version
        Dim asm = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
        If ChangeDetectionMode = ChangeDetectionModes.FileVersion Then Return New Version(FileVersionInfo.GetVersionInfo(asm.Location).FileVersion)
        Return asm.GetName().Version
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Poller.Stop()
        MyBase.Dispose(disposing)
    End Sub

End Class

''' <summary>Checks for updates every hour while started.</summary>
Public Class UpdatePoller
    Private ReadOnly _owner As AppUpdater
    Private ReadOnly _timer As New System.Threading.Timer(AddressOf OnTick)

    Friend Sub New(ByVal owner As AppUpdater)
        _owner = owner
    End Sub

    Public Sub Start()
        _timer.Change(TimeSpan.FromHours(1), TimeSpan.FromHours(1))
    End Sub

    Public Sub [Stop]()
        _timer.Change(-1, -1)
    End Sub

    Private Sub OnTick(ByVal state As Object)
        Try
            _owner.CheckForUpdates(True)
        Catch ex As Exception
            ' A stopped downloader or a bad answer: nothing to report; the next poll tries again.
        End Try
    End Sub
End Class

''' <summary>Fetches from the update server, retrying failed requests, until stopped.</summary>
Public Class UpdateDownloader
    Public UpdateRetryAttempts As Integer = 3
    ' Nothing is downloaded beyond the version check, so this is only kept.
    Public DownloadRetryAttempts As Integer = 3
    Private _stopped As Boolean

    Public Sub [Stop]()
        _stopped = True
    End Sub

    Friend Function GetText(ByVal url As String) As String
        For i = 0 To UpdateRetryAttempts
            If _stopped Then Throw New InvalidOperationException("The update downloader is stopped.")
            Try
                Using client As New WebClient()
                    Return client.DownloadString(url)
                End Using
            Catch ex As WebException When i < UpdateRetryAttempts
            End Try
        Next
    End Function
End Class
