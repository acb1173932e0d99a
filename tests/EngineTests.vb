Imports System.IO
Imports System.Windows.Forms
Imports BELRITECPCMed
Imports Xunit

Public Class EngineTests
    ''' <summary>
    ''' The standard EICAR antivirus test string; files holding it are the infected samples
    ''' throughout these tests.
    ''' </summary>
    Public Const Eicar As String = "X5O!P%@AP[4\PZX54(P^)7CC)7}$EICAR-STANDARD-ANTIVIRUS-TEST-FILE!$H+H*"

    ''' <summary>A new folder holding eicar.com and clean.txt.</summary>
    Public Shared Function TestFolder() As String
        ' The GUID in N format gives a new folder on each call, so no two tests share files.
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "eicar.com"), Eicar)
        File.WriteAllText(Path.Combine(dir, "clean.txt"), "hello")
        Return dir
    End Function

    <Fact>
    Public Sub FolderScanDetectsEicarByNameOnly()
        Dim engine As New ScanEngine(), found As New List(Of String)
        AddHandler engine.FileInfected, Sub(p, n, d, threat) found.Add(n & ":" & threat)
        ' Scanning the folder visits both files, so ScanFileCount is 2, but only eicar.com raises
        ' FileInfected.
        engine.ScanFile(New ScanPath(TestFolder(), ScanType.Folder))
        Assert.Equal({"eicar.com:EICAR-Test-File"}, found)
        Assert.Equal(2, engine.ScanFileCount)
    End Sub

    <Fact>
    Public Sub ExcludeFilterSkipsMatchingFile()
        ' Patterns are split at semicolons with spaces around them; *.COM excludes eicar.com, so
        ' the match ignores case. An excluded file returns Nothing instead of a threat name.
        Dim engine As New ScanEngine() With {.ExcludeFileFilter = "*.log; *.COM"}
        Assert.Null(engine.ScanFile(Path.Combine(TestFolder(), "eicar.com")))
    End Sub

    <Fact>
    Public Sub QuarantineMovesAndRestoreBringsBackThenDeleteRemoves()
        Dim dir = TestFolder(), eicarPath = Path.Combine(dir, "eicar.com"), quarantined As String = Nothing
        ' With QuarantineInfection on, a detection moves the file into QuarantineFolder, here a q
        ' folder inside the test folder.
        Dim engine As New ScanEngine() With {.QuarantineInfection = True, .QuarantineFolder = Path.Combine(dir, "q")}
        ' The handler keeps the fourth argument, the file's path in quarantine, which
        ' RestoreFileFromQuarantine needs.
        AddHandler engine.FileQuarantined, Sub(o, t, d, q) quarantined = q
        Assert.Equal("EICAR-Test-File", engine.ScanFile(eicarPath))
        Assert.False(File.Exists(eicarPath))
        Assert.StartsWith(engine.QuarantineFolder, quarantined)
        ' Restore takes the original path and the quarantine path, and the restored bytes must
        ' equal the ASCII EICAR string.
        Assert.True(engine.RestoreFileFromQuarantine(eicarPath, quarantined))
        Assert.Equal(Text.Encoding.ASCII.GetBytes(Eicar), File.ReadAllBytes(eicarPath))
        ' DeleteFile returns True once it has removed the restored file.
        Assert.True(engine.DeleteFile(eicarPath))
        Assert.False(File.Exists(eicarPath))
    End Sub

    <Fact>
    Public Sub MissingOrMalformedDefinitionsAreReported()
        Dim engine As New ScanEngine() With {.DefinitionsFolder = TestFolder()}
        ' The test folder has no 0.dat, so loading records a FileNotFoundException naming the
        ' folder instead of throwing, and SignatureCount stays 0.
        engine.LoadDefinitions()
        Assert.Equal(0, engine.SignatureCount)
        Assert.True(engine.Exceptions.Any(Function(ex) TypeOf ex Is FileNotFoundException AndAlso ex.Message.Contains(engine.DefinitionsFolder)))
        ' A 0.dat line that is not a signature is recorded as an InvalidDataException whose
        ' message quotes the line.
        File.WriteAllText(Path.Combine(engine.DefinitionsFolder, "0.dat"), "not a signature")
        engine.LoadDefinitions()
        Assert.True(engine.Exceptions.Any(Function(ex) TypeOf ex Is InvalidDataException AndAlso ex.Message.Contains("not a signature")))
    End Sub

    <Fact>
    Public Sub ListViewDataRoundTrips()
        Dim helper As New Helper(), file = Path.Combine(TestFolder(), "list.dat")
        Dim saved As New ListView(), loaded As New ListView()
        ' The first row has two subitems and the second none, so rows of different widths are
        ' checked.
        saved.Items.Add("EICAR").SubItems.AddRange({"q\1.quarantine", "now"})
        saved.Items.Add("second")
        ' Save and load use the same file, and the items come back in their original order.
        helper.saveListViewData(saved, file)
        helper.loadListViewData(loaded, file)
        ' The load stops each item at the marker the save writes, so the rows come back as saved.
        Assert.Equal("EICAR|q\1.quarantine|now", String.Join("|", loaded.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
        Assert.Equal("second", loaded.Items(1).Text)
    End Sub

    <Fact>
    Public Sub TimeSpanInWordsNamesNonZeroParts()
        ' Worked numbers: 1500 minutes is 25 hours, which gives 1 day 1 hour with the zero minutes
        ' left out; 121 seconds gives 2 minutes 1 second. Singular and plural follow each count.
        Assert.Equal("1 day 1 hour", Helper.TimeSpanInWords(TimeSpan.FromMinutes(1500)))
        Assert.Equal("2 minutes 1 second", Helper.TimeSpanInWords(TimeSpan.FromSeconds(121)))
    End Sub

    ''' <summary>An engine made on this thread as the window's (with its SynchronizationContext), and a folder of files.</summary>
    Private Shared Function WindowEngine(files As Integer, ByRef dir As String) As ScanEngine
        ' Installing a WindowsFormsSynchronizationContext makes the test thread act as the
        ' window's thread for the engine created below.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        dir = TestFolder()
        For i = 1 To files
            ' The numbered files are added to the two from TestFolder, so files=n gives n+2 files
            ' in all.
            File.WriteAllText(Path.Combine(dir, i & ".txt"), i.ToString())
        Next
        Return New ScanEngine() With {.FastScan = True}
    End Function

    ' A clean-file handler that pumps messages must not run the scan thread's next events inside itself.
    <Fact>
    Public Sub ScanThreadEventsDoNotNestInAHandlerThatPumpsMessages()
        ' depth counts the FileClean handlers running at once on this thread; a deepest value
        ' above 1 would mean an event ran inside another handler's DoEvents.
        Dim dir As String = Nothing, engine = WindowEngine(400, dir), depth = 0, deepest = 0, cleans = 0
        AddHandler engine.FileClean, Sub(p)
                                         depth += 1
                                         deepest = Math.Max(deepest, depth)
                                         cleans += 1
                                         Threading.Thread.Sleep(1)
                                         ' DoEvents processes queued messages, which is where a
                                         ' posted next event could enter the handler again.
                                         Application.DoEvents()
                                         depth -= 1
                                     End Sub
        engine.ScanPath(dir)
        ' 401 clean files: the 400 numbered files plus clean.txt; eicar.com is reported as
        ' infected, not clean.
        Assert.True(ScanningJobsTests.PumpUntil(Function() cleans = 401))
        ' Each handler finished before the next one started.
        Assert.Equal(1, deepest)
    End Sub

    ' At exit the runtime aborts the engine's threads. One aborted while it waits for the window, which runs no more of the
    ' engine's events, ends: reporting the abort would wait for the window again.
    <Fact>
    Public Sub EngineThreadAbortedWhileWaitingForTheWindowEnds()
        Dim dir As String = Nothing, engine = WindowEngine(0, dir), clean = Path.Combine(dir, "clean.txt")
        ' The test thread only sleeps and pumps no messages, so events this thread sends to the
        ' window thread go unanswered.
        Dim scanner As New Threading.Thread(Sub()
                                                 engine.ScanFile(clean)
                                                 engine.ScanFile(clean)
                                             End Sub)
        scanner.Start()
        Threading.Thread.Sleep(1000)
        scanner.Abort()
        ' Join with a 5 s limit fails the test if the aborted thread stays blocked.
        Assert.True(scanner.Join(5000))
    End Sub

    ' A scan paused on the window's thread pumps its messages even where Application.MessageLoop is False.
    <Fact>
    Public Sub PausedScanOnTheWindowThreadIsResumedThroughItsMessages()
        Dim dir As String = Nothing, engine = WindowEngine(2, dir), context = Threading.SynchronizationContext.Current
        ' No Application.Run loop is active on this thread, which is the case this test covers.
        Assert.False(Application.MessageLoop)
        AddHandler engine.OnItemProgress, Sub(f)
                                              ' Only the first progress event, before any file is
                                              ' counted, pauses. The resume is posted to the
                                              ' window's context, so it can run only if the paused
                                              ' scan pumps messages.
                                              If engine.ScanFileCount > 0 Then Return
                                              engine.PauseScan()
                                              context.Post(Sub(state) engine.ResumeScan(), Nothing)
                                          End Sub
        ' The one-shot timer (period -1) aborts the scan after 10 s, so a scan that never resumes
        ' ends instead of hanging the test.
        Using abort As New Threading.Timer(Sub(state) engine.AbortScan(), Nothing, 10000, -1)
            engine.ScanFile(dir)
        End Using
        ' Four files are expected: eicar.com, clean.txt, 1.txt and 2.txt, all scanned after the
        ' resume.
        Assert.Equal(4, engine.ScanFileCount)
    End Sub
End Class
