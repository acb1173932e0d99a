Imports System.Configuration
Imports System.IO
Imports System.Threading

''' <summary>On-access monitoring, the memory scan and the engine's own state.</summary>
Partial Public Class ServerScanner
    Public Event MemoryScanCompleted(filesScanCount As ULong)
    Public Event Renamed(ByRef sender As Object, ByRef e As RenamedEventArgs)

    ''' <summary>The folders watched on access (the MonitoredFolders setting, ;-separated), else the fixed drives.</summary>
    Public Property MonitoredFolders As String() = If(ConfigurationManager.AppSettings("MonitoredFolders")?.Split(";"c), DriveRoots())
    Public ReadOnly Property OnDemandDrivesBeingScannedList As New List(Of String)
    Public ReadOnly Property isEngineStopped As Boolean
    Public ReadOnly Property isProxyRunning As Boolean
    Private ReadOnly _watchers As New List(Of FileSystemWatcher)

    Public Sub StartDriveMonitoring()
        StopDriveMonitoring()
        For Each root In MonitoredFolders
            Try
                Dim w As New FileSystemWatcher(root) With {.IncludeSubdirectories = True}
                AddHandler w.Created, AddressOf OnFileEvent
                AddHandler w.Changed, AddressOf OnFileEvent
                AddHandler w.Renamed, AddressOf OnFileEvent
                w.EnableRaisingEvents = True
                _watchers.Add(w)
            Catch ex As Exception
                ' A folder that can't be watched (missing, no access) is reported by name; the others stay watched.
                Report(New IOException(root & ": " & ex.Message, ex))
            End Try
        Next
    End Sub

    Public Sub StopDriveMonitoring()
        For Each w In _watchers
            w.Dispose()
        Next
        _watchers.Clear()
    End Sub

    Private Sub OnFileEvent(sender As Object, e As FileSystemEventArgs)
        If Not File.Exists(e.FullPath) Then Return
        QueueFile(e.FullPath)
        If TypeOf e Is RenamedEventArgs Then Raise(Sub() RaiseEvent Renamed(sender, DirectCast(e, RenamedEventArgs))) Else Raise(Sub() RaiseEvent OnQueueFilter(sender, e))
    End Sub

    ''' <summary>Scans the main-module files of the running processes (those Mono can open) on a thread of its own.</summary>
    Public Sub StartMemoryScan()
        If Refused() Then Return
        Dim t As New Thread(AddressOf MemoryScan) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub MemoryScan()
        Dim files As New HashSet(Of String)
        For Each p In Process.GetProcesses()
            Try
                ' Mono names kernel threads without a file.
                If File.Exists(p.MainModule.FileName) Then files.Add(p.MainModule.FileName)
            Catch ' the process has ended or may not be opened
            End Try
        Next
        SetProgressBar(0, files.Count)
        Dim n As ULong = 0
        For Each f In files
            Raise(Sub() RaiseEvent OnItemProgress(f))
            ScanOneFile(f)
            n += 1UL
            UpdateProgress(n)
        Next
        Raise(Sub() RaiseEvent MemoryScanCompleted(n))
    End Sub

    Public Sub StartEngine()
        _isEngineStopped = False
        ResumeFileProcessing()
        StartDriveMonitoring()
    End Sub

    Public Sub StopEngine()
        StopDriveMonitoring()
        PauseFileProcessing()
        _isEngineStopped = True
    End Sub

    Public Sub ShutDown()
        StopEngine()
        StopINetSentinel()
        AbortScan()
    End Sub

    ''' <summary>Reloads the definitions.</summary>
    Public Sub Reboot()
        LoadDefinitions()
    End Sub

    ''' <summary>The web sentinel has no proxy of its own here; these only switch its state.</summary>
    Public Sub StartINetSentinel()
        _isProxyRunning = True
    End Sub

    Public Sub StopINetSentinel()
        _isProxyRunning = False
    End Sub

    Public ReadOnly Property IsOnline As Boolean
        Get
            Return Helper.InternetConnectionExists()
        End Get
    End Property
End Class
