Imports System.Collections.Concurrent
Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' The scan engine: signatures from the definition files, on-demand scans, the file queue and the
''' quarantine. Monitoring and updates are in the other parts of this class.
''' </summary>
Partial Public Class ServerScanner
    Public Event OnScanComplete()
    Public Event OnItemProgress(ItemName As String)
    Public Event OnQueueFilter(ByRef Sender As Object, ByRef e As FileSystemEventArgs)
    Public Event FileQueueUpdate(filename As String, crudType As BELRITECPCMed.FileQueueUpdateEvent)
    Public Event FileClean(filePath As String)
    Public Event FileInfected(filePath As String, fileName As String, detected As Date, threatName As String)
    Public Event FileQuarantined(originalPath As String, threatName As String, quarantined As Date, quarantinePath As String)
    Public Event MessageLogged(Message As String)
    Public Event ProgressInit(Min As Long, Max As Long)
    Public Event ProgressStep(Value As Long)

    Public Property DefinitionsFolder As String = If(ConfigurationManager.AppSettings("DefinitionsFolder"), AppDomain.CurrentDomain.BaseDirectory)
    Public Property QuarantineFolder As String = If(ConfigurationManager.AppSettings("QuarantineFolder"), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Quarantine"))
    Public Property QuarantineInfection As Boolean
    Public Property ExcludeFileFilter As String = ""
    Public Property PreFilterFiles As Boolean
    Public Property OnlyScanUnsignedFiles As Boolean
    Public Property OnDemandScanMode As OnDemandScanModeType
    Public Property ScanJuice As Integer = BELRITECPCMed.ScanMode.NORMAL_MODE
    Public Property DriveScanJuice As Integer = BELRITECPCMed.ScanMode.NORMAL_MODE
    Public Property ScanJuiceMin As Integer = 100
    Public Property DriveScanJuiceMin As Integer = 100
    Public Property ConserveMemory As Boolean
    Public Property FastScan As Boolean
    Public Property DirectInjection As Boolean
    Public Property PrioritiseOnAccess As Boolean
    Public Property EnableSpeech As Boolean
    Public Property EnableProcessMonitoring As Boolean
    Public Property DownloadAttempts As Integer = 3
    Public ReadOnly Property FileScanQue As New ConcurrentQueue(Of String)
    Public ReadOnly Property Exceptions As New List(Of Exception)
    Public FilesScanned, ScanFileCount, ScanFileTotal As Long
    Public doingScan As Boolean
    Public SignatureCount As Integer
    Public VirusDBVersion As Long
    Public DailyVirusDBLocalDateTime As Date

    Private _signatures As New Dictionary(Of String, String)
    Private _sizes As New HashSet(Of String)
    Private ReadOnly _found As New Dictionary(Of String, String)
    Private ReadOnly _badPatterns As New HashSet(Of String)
    Private ReadOnly _queueSignal As New AutoResetEvent(False)
    Private ReadOnly _injected As New Dictionary(Of String, String)
    Private _queuePaused, _paused, _abort As Boolean
    Private _scanStart, _scanEnd As Date
    Private _scanMode As ScanMode = BELRITECPCMed.ScanMode.NORMAL_MODE
    ' The thread that made the engine (the window's) and its SynchronizationContext.
    Private ReadOnly _context As SynchronizationContext = SynchronizationContext.Current
    Private ReadOnly _contextThread As Thread = Thread.CurrentThread
    Private ReadOnly _posted As New SemaphoreSlim(1)

    Public Sub New()
        LoadDefinitions()
        Dim queueThread As New Thread(AddressOf ProcessQueue) With {.IsBackground = True}
        queueThread.Start()
    End Sub

#Region "Definitions"

    Friend Shared Function DatabaseFileName(db As Database) As String
        Return CInt(db) & ".dat"
    End Function

    ''' <summary>
    ''' Lines are "md5hex:size:ThreatName" (size * for any); # starts a comment, and
    ''' "#VERSION number yyyy-MM-ddTHH:mm:ss" gives the file's version and date.
    ''' </summary>
    Friend Shared Function ReadDefinitionFile(path As String) As DefinitionFile
        Dim defs As New DefinitionFile
        For Each line In File.ReadLines(path).Select(Function(l) l.Trim())
            If line.StartsWith("#VERSION ") Then
                Dim h = line.Split(" "c)
                If h.Length <> 3 OrElse Not Long.TryParse(h(1), defs.Version) OrElse
                    Not Date.TryParseExact(h(2), "s", CultureInfo.InvariantCulture, DateTimeStyles.None, defs.Released) Then Throw New InvalidDataException(path & ": " & line)
            ElseIf line <> "" AndAlso Not line.StartsWith("#") Then
                Dim f = line.Split(":"c)
                If f.Length <> 3 OrElse f(0).Length <> 32 OrElse (f(1) <> "*" AndAlso Not Long.TryParse(f(1), Nothing)) OrElse f(2) = "" Then Throw New InvalidDataException(path & ": " & line)
                defs.Signatures(f(0).ToLowerInvariant() & ":" & f(1)) = f(2)
            End If
        Next
        Return defs
    End Function

    Public Sub LoadDefinitions()
        Dim sigs As New Dictionary(Of String, String)
        VirusDBVersion = 0
        DailyVirusDBLocalDateTime = Date.MinValue
        For db = Database.Main To Database.WebSafe
            Try
                Dim defs = ReadDefinitionFile(Path.Combine(DefinitionsFolder, DatabaseFileName(db)))
                For Each s In defs.Signatures
                    sigs(s.Key) = s.Value
                Next
                VirusDBVersion = Math.Max(VirusDBVersion, defs.Version)
                If defs.Released > DailyVirusDBLocalDateTime Then DailyVirusDBLocalDateTime = defs.Released
            Catch ex As Exception
                Report(ex)
            End Try
        Next
        _sizes = New HashSet(Of String)(sigs.Keys.Select(Function(k) k.Split(":"c)(1)))
        _signatures = sigs
        SignatureCount = sigs.Count
        NewMessage(SignatureCount & " signatures loaded, version " & VirusDBVersion & " of " & DailyVirusDBLocalDateTime.ToShortDateString())
    End Sub

#End Region

#Region "Scanning"

    ''' <summary>Scans one file now; returns its threat name, or Nothing when clean or skipped.</summary>
    Friend Function ScanOneFile(path As String) As String
        Try
            Dim name = IO.Path.GetFileName(path), size = New FileInfo(path).Length.ToString()
            If ExcludeFileFilter.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Any(
                Function(p) Excluded(name, path, LCase(p.Trim()))) Then Return Nothing
            If OnlyScanUnsignedFiles AndAlso IsSigned(path) Then Return Nothing
            ' Empty files (and device files, which report no size) hold nothing to match. The
            ' pre-filter hashes only files of a size some signature has.
            If size = "0" OrElse PreFilterFiles AndAlso Not _sizes.Contains(size) AndAlso Not _sizes.Contains("*") Then Return Nothing
            Dim hash As String, threat As String = Nothing
            Using s = File.OpenRead(path)
                hash = Helper.ToHex(MD5.Create().ComputeHash(s))
            End Using
            Interlocked.Increment(FilesScanned)
            If Not _signatures.TryGetValue(hash & ":" & size, threat) AndAlso Not _signatures.TryGetValue(hash & ":*", threat) Then
                Raise(Sub() RaiseEvent FileClean(path))
                Return Nothing
            End If
            NewMessage(threat & " found in " & path)
            Raise(Sub() RaiseEvent FileInfected(path, name, Now, threat))
            If QuarantineInfection Then
                Quarantine(path, threat)
            Else
                SyncLock _found
                    _found(path) = threat
                End SyncLock
            End If
            Return threat
        Catch ex As Exception
            Report(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>A pattern that Like rejects excludes nothing; its error is reported once.</summary>
    Private Function Excluded(name As String, path As String, pattern As String) As Boolean
        Try
            Return LCase(name) Like pattern OrElse LCase(path) Like pattern
        Catch ex As ArgumentException
            Dim isNew As Boolean
            SyncLock _badPatterns
                isNew = _badPatterns.Add(pattern)
            End SyncLock
            ' Reported outside the lock: the report may wait for the window's thread.
            If isNew Then Report(New ArgumentException(pattern & ": " & ex.Message, ex))
            Return False
        End Try
    End Function

    Private Shared Function IsSigned(path As String) As Boolean
        Try
            Return X509Certificates.X509Certificate.CreateFromSignedFile(path) IsNot Nothing
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Scans a file now, or a folder (ScanType.Folder) with progress; returns the file's threat name.</summary>
    Public Function ScanFile(target As BELRITECPCMed.ScanPath) As String
        If Refused() Then Return Nothing
        If target.Type = ScanType.File Then Return ScanOneFile(target.Path)
        RunScan({target.Path})
        Return Nothing
    End Function

    Public Function ScanFile(path As String) As String
        Return ScanFile(New BELRITECPCMed.ScanPath(path, If(Directory.Exists(path), ScanType.Folder, ScanType.File)))
    End Function

    ''' <summary>Scans the files dropped on the window.</summary>
    Public Sub ScanDataObject(data As IDataObject)
        If data.GetDataPresent(DataFormats.FileDrop) Then
            For Each p As String In CType(data.GetData(DataFormats.FileDrop), String())
                ScanFile(p)
            Next
        End If
    End Sub

    ''' <summary>Scans the drives (the DriveRoots setting, else the fixed drives) on a thread of its own.</summary>
    Public Sub StartScan()
        ScanPath(String.Join(";", DriveRoots()))
    End Sub

    ''' <summary>Scans the folders (;-separated, environment variables expanded) on a thread of its own.</summary>
    Public Sub ScanPath(path As String)
        Dim t As New Thread(Sub() RunScan(Environment.ExpandEnvironmentVariables(path).Split(";"c))) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Shared Function DriveRoots() As String()
        Dim roots = ConfigurationManager.AppSettings("DriveRoots")
        If roots <> "" Then Return roots.Split(";"c)
        Return DriveInfo.GetDrives().Where(Function(d) d.DriveType = DriveType.Fixed AndAlso d.IsReady).Select(Function(d) d.RootDirectory.FullName).ToArray()
    End Function

    ''' <summary>A stopped engine refuses scans; its queued files wait for StartEngine.</summary>
    Friend Function Refused() As Boolean
        If isEngineStopped Then NewMessage("The engine is stopped; the scan is refused.")
        Return isEngineStopped
    End Function

    Private Sub RunScan(roots As String())
        If Refused() Then Return
        If doingScan Then
            NewMessage("A scan is already running.")
            Return
        End If
        doingScan = True
        _abort = False
        _paused = False
        _scanStart = Now
        ScanFileCount = 0
        Dim files = roots.SelectMany(AddressOf FilesUnder).ToList()
        ScanFileTotal = files.Count
        SetProgressBar(0, ScanFileTotal)
        For Each f In files
            ' A paused scan waits; with PrioritiseOnAccess it also waits while the file queue is busy.
            Do While Not _abort AndAlso (_paused OrElse (PrioritiseOnAccess AndAlso Not _queuePaused AndAlso Not FileScanQue.IsEmpty))
                Thread.Sleep(100)
                ' A scan run on the window's thread (a dropped folder) keeps the window answering, so it can be resumed.
                If Thread.CurrentThread Is _contextThread Then Application.DoEvents()
            Loop
            If _abort Then Exit For
            Raise(Sub() RaiseEvent OnItemProgress(f))
            ScanOneFile(f)
            ScanFileCount += 1
            UpdateProgress(ScanFileCount)
            If Not FastScan Then Thread.Sleep(ScanJuice)
        Next
        _scanEnd = Now
        doingScan = False
        If ConserveMemory Then GC.Collect()
        NewMessage(If(_abort, "Scan aborted: ", "Scan completed: ") & ScanFileCount & " files")
        Raise(Sub() RaiseEvent OnScanComplete())
    End Sub

    ''' <summary>The files under a folder; unreadable folders are reported and links not followed.</summary>
    Private Iterator Function FilesUnder(root As String) As IEnumerable(Of String)
        Dim dirs As New Stack(Of String)({root})
        Do While dirs.Count > 0
            Dim d = dirs.Pop(), files As String() = {}, subs As String() = {}
            Try
                files = Directory.GetFiles(d)
                subs = Directory.GetDirectories(d).Where(Function(s) (File.GetAttributes(s) And FileAttributes.ReparsePoint) = 0).ToArray()
            Catch ex As Exception
                Report(ex)
            End Try
            For Each f In files
                Yield f
            Next
            For Each s In subs
                dirs.Push(s)
            Next
        Loop
    End Function

    Public Sub AbortScan()
        _abort = True
    End Sub

    Public Sub PauseScan()
        _paused = True
    End Sub

    Public Sub ResumeScan()
        _paused = False
    End Sub

    Public ReadOnly Property ScanState As String
        Get
            Return If(Not doingScan, "Idle", If(_paused, "Paused", "Scanning"))
        End Get
    End Property

    Public ReadOnly Property Duration As TimeSpan
        Get
            Return If(doingScan, Now, _scanEnd) - _scanStart
        End Get
    End Property

    Public ReadOnly Property ScanRatePerMinute As Double
        Get
            Return If(Duration.TotalMinutes > 0, ScanFileCount / Duration.TotalMinutes, 0)
        End Get
    End Property

    ''' <summary>Sets both throttles to the mode's pause.</summary>
    Public Property ScanMode As ScanMode
        Get
            Return _scanMode
        End Get
        Set(value As ScanMode)
            _scanMode = value
            ScanJuice = value
            DriveScanJuice = value
        End Set
    End Property

#End Region

#Region "File queue"

    ''' <summary>Queues a file for the queue thread; with DirectInjection it is scanned at once.</summary>
    Friend Sub QueueFile(path As String)
        If DirectInjection Then
            ' The events of one write (Created, then Changed) scan the file once: it is scanned again when it is written again.
            Dim written = File.GetLastWriteTimeUtc(path).Ticks & ":" & New FileInfo(path).Length
            SyncLock _injected
                If _injected.ContainsKey(path) AndAlso _injected(path) = written Then Return
                _injected(path) = written
            End SyncLock
            ScanOneFile(path)
            Return
        End If
        ' A path already waiting is not queued again.
        SyncLock FileScanQue
            If FileScanQue.Contains(path) Then Return
            FileScanQue.Enqueue(path)
        End SyncLock
        Raise(Sub() RaiseEvent FileQueueUpdate(path, BELRITECPCMed.FileQueueUpdateEvent.Added))
        _queueSignal.Set()
    End Sub

    Private Sub ProcessQueue()
        Do
            _queueSignal.WaitOne()
            ' The events of one write (Created, then Changed) gather in the queue before it is scanned.
            Thread.Sleep(200)
            scan()
        Loop
    End Sub

    ''' <summary>Scans the queued files now, unless file processing is paused.</summary>
    Public Sub scan()
        Dim path As String = Nothing
        Do While Not _queuePaused AndAlso FileScanQue.TryDequeue(path)
            ScanOneFile(path)
            Dim removed = path
            Raise(Sub() RaiseEvent FileQueueUpdate(removed, BELRITECPCMed.FileQueueUpdateEvent.Removed))
            If Not FastScan Then Thread.Sleep(DriveScanJuice)
        Loop
    End Sub

    Public Sub PauseFileProcessing()
        _queuePaused = True
    End Sub

    Public Sub ResumeFileProcessing()
        _queuePaused = False
        _queueSignal.Set()
    End Sub

#End Region

#Region "Quarantine"

    ''' <summary>The settings the program reads as GeneralSettings are the engine's own.</summary>
    Public ReadOnly Property GeneralSettings As ServerScanner
        Get
            Return Me
        End Get
    End Property

    Private Sub Quarantine(path As String, threat As String)
        Directory.CreateDirectory(QuarantineFolder)
        Dim target = IO.Path.Combine(QuarantineFolder, Guid.NewGuid().ToString("N") & ".quarantine")
        File.Move(path, target)
        NewMessage(path & " quarantined as " & target)
        Raise(Sub() RaiseEvent FileQuarantined(path, threat, Now, target))
    End Sub

    ''' <summary>Quarantines the detections left in place.</summary>
    Public Sub Clean()
        Dim found As KeyValuePair(Of String, String)()
        SyncLock _found
            found = _found.ToArray()
            _found.Clear()
        End SyncLock
        For Each f In found
            Try
                Quarantine(f.Key, f.Value)
            Catch ex As Exception
                Report(ex)
            End Try
        Next
    End Sub

    Public Function RestoreFileFromQuarantine(originalPath As String, quarantinePath As String) As Boolean
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(originalPath))
            File.Move(quarantinePath, originalPath)
            NewMessage(originalPath & " restored")
            Return True
        Catch ex As Exception
            Report(ex)
            Return False
        End Try
    End Function

    Public Function DeleteFile(path As String) As Boolean
        Try
            File.Delete(path)
            Return True
        Catch ex As Exception
            Report(ex)
            Return False
        End Try
    End Function

#End Region

#Region "Messages and progress"

    ''' <summary>
    ''' Raises an event on the thread that made the engine: from the engine's other threads
    ''' (watchers, scans, updates) it is posted to that thread's SynchronizationContext.
    ''' </summary>
    Private Sub Raise(raiseIt As Action)
        If _context Is Nothing OrElse Thread.CurrentThread Is _contextThread Then
            raiseIt()
        Else
            ' One posted event at a time: the next waits until the window has run this one, so a
            ' handler that pumps messages (DoEvents) never runs the engine's next event inside itself.
            _posted.Wait()
            _context.Post(Sub(state)
                              Try
                                  raiseIt()
                              Finally
                                  _posted.Release()
                              End Try
                          End Sub, Nothing)
        End If
    End Sub

    Public Sub NewMessage(text As String)
        Trace.WriteLine(Now.ToString("s") & " " & text)
        Raise(Sub() RaiseEvent MessageLogged(text))
    End Sub

    Friend Sub Report(ex As Exception)
        ' An abort is the runtime ending the engine's thread at exit: reporting it would wait for the window, which is gone.
        If TypeOf ex Is ThreadAbortException Then Return
        SyncLock Exceptions
            Exceptions.Add(ex)
        End SyncLock
        NewMessage(ex.Message)
    End Sub

    Public Sub Speak(text As String)
        ' System.Speech is absent here, so the text goes to the message log instead.
        If EnableSpeech Then NewMessage("(speech unavailable) " & text)
    End Sub

    Public Sub SetProgressBar(min As Long, max As Long)
        Raise(Sub() RaiseEvent ProgressInit(min, max))
    End Sub

    Public Sub UpdateProgress(value As Long)
        Raise(Sub() RaiseEvent ProgressStep(value))
    End Sub

#End Region
End Class
