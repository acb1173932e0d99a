Imports System.IO
Imports System.Threading

''' <summary>Scans one drive's files through the engine on a thread of its own.</summary>
Public Class GenericDriveScanner
    Public Event ScanStarted()
    Public Event ScanPaused()
    Public Event ScanResumed()
    Public Event ScanStopped()
    Public Event ScanCompleted()

    Public ReadOnly Property Drive As String
    Private ReadOnly _engine As ServerScanner
    ''' <summary>
    ''' Signalled means running; PauseScan resets it so the walk blocks at its next file, and it
    ''' starts signalled.
    ''' </summary>
    Private ReadOnly _running As New ManualResetEvent(True)
    Private _stop As Boolean
    Private _context As SynchronizationContext

    Public Sub New(drive As String, engine As ServerScanner)
        Me.Drive = drive
        _engine = engine
    End Sub

    Public Sub Scan()
        ' A refused scan raises no events and starts no thread.
        If _engine.Refused() Then Return
        ' The end events go to the caller's thread (the window's) where it has one.
        _context = SynchronizationContext.Current
        ' Both reset on each scan, so the same scanner can run again after StopScan or a pause.
        _stop = False
        _running.Set()
        ' Run removes the drive from this shared list on the worker thread, so both sides lock it.
        SyncLock _engine.OnDemandDrivesBeingScannedList
            _engine.OnDemandDrivesBeingScannedList.Add(Drive)
        End SyncLock
        RaiseEvent ScanStarted()
        Dim t As New Thread(AddressOf Run) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Run()
        Walk(Drive)
        SyncLock _engine.OnDemandDrivesBeingScannedList
            _engine.OnDemandDrivesBeingScannedList.Remove(Drive)
        End SyncLock
        Dim done As SendOrPostCallback = Sub(o)
                                             If _stop Then RaiseEvent ScanStopped() Else RaiseEvent ScanCompleted()
                                         End Sub
        ' With no context the end event is raised on the worker thread itself.
        If _context Is Nothing Then done(Nothing) Else _context.Post(done, Nothing)
    End Sub

    ''' <summary>
    ''' Recursive and depth first: an unreadable folder is reported and skipped along with its
    ''' subfolders, while its siblings go on.
    ''' </summary>
    Private Sub Walk(folder As String)
        Dim files As String(), folders As String()
        Try
            files = Directory.GetFiles(folder)
            folders = Directory.GetDirectories(folder)
        Catch ex As Exception
            _engine.Report(ex)
            Return
        End Try
        For Each f In files
            ' Blocks while paused; _stop is checked after waking, so StopScan also ends a paused
            ' walk.
            _running.WaitOne()
            ' Return ends only this call; each caller still walks its remaining subfolders, and
            ' each of those returns at its first file.
            If _stop Then Return
            _engine.ScanOneFile(f)
            ' Thread.Sleep takes milliseconds, so DriveScanJuice is the pause between files when
            ' FastScan is off.
            If Not _engine.FastScan Then Thread.Sleep(_engine.DriveScanJuice)
        Next
        ' Linked folders are not followed.
        For Each d In folders.Where(Function(s) (File.GetAttributes(s) And FileAttributes.ReparsePoint) = 0)
            Walk(d)
        Next
    End Sub

    Public Sub PauseScan()
        _running.Reset()
        RaiseEvent ScanPaused()
    End Sub

    Public Sub ResumeScan()
        _running.Set()
        RaiseEvent ScanResumed()
    End Sub

    Public Sub StopScan()
        ' Signalling releases a paused walk so it sees _stop; Run then raises ScanStopped instead
        ' of ScanCompleted.
        _stop = True
        _running.Set()
    End Sub
End Class
