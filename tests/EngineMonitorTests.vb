Imports System.IO
Imports System.Net
Imports System.Threading
Imports BELRITECPCMed
Imports Xunit

Public Class EngineMonitorTests
    ''' <summary>
    ''' Only a definition delivered by the update server matches this text; before the update
    ''' ScanFile returns Nothing for it.
    ''' </summary>
    Private Const UpdateOnlyText As String = "update-only test signature"

    Private Shared Function WaitFor(condition As Func(Of Boolean)) As Boolean
        ' Polls up to 100 times at 100 ms, about ten seconds, and returns as soon as the condition
        ' holds; unlike ProtectionJobsTests.WaitFor, it pumps no messages.
        For i = 1 To 100
            If condition() Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>An engine whose definitions folder is a new temporary folder.</summary>
    Private Shared Function UpdateEngine(url As String) As ScanEngine
        ' TestFolder also puts eicar.com and clean.txt here, so the definitions folder starts with
        ' those files and no 0.dat.
        Return New ScanEngine() With {.DefinitionsFolder = EngineTests.TestFolder(), .UpdateServerUrl = url}
    End Function

    <Fact>
    Public Sub WatchedFileIsQueuedAndDetectedOnlyWhileProcessingRuns()
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")), found As String = Nothing
        Directory.CreateDirectory(dir)
        Dim engine As New ScanEngine() With {.MonitoredFolders = {dir}}
        AddHandler engine.FileInfected, Sub(p, n, d, threat) found = threat
        ' Pausing before monitoring starts lets the test see the new file wait in FileScanQue
        ' without being scanned.
        engine.PauseFileProcessing()
        engine.StartDriveMonitoring()
        File.WriteAllText(Path.Combine(dir, "eicar.com"), EngineTests.Eicar)
        Assert.True(WaitFor(Function() Not engine.FileScanQue.IsEmpty))
        ' The half-second sleep gives a running processor time to act, so found staying Nothing
        ' shows that the pause holds.
        Thread.Sleep(500)
        Assert.Null(found)
        ' After the resume the queued file is scanned, and the handler records the threat name,
        ' its fourth argument.
        engine.ResumeFileProcessing()
        Assert.True(WaitFor(Function() found IsNot Nothing))
        Assert.Equal("EICAR-Test-File", found)
        engine.StopDriveMonitoring()
    End Sub

    <Fact>
    Public Sub DriveScannerRaisesStartedThenCompletedAndFindsTheFile()
        Dim engine As New ScanEngine(), events As New List(Of String), found As String = Nothing
        AddHandler engine.FileInfected, Sub(p, n, d, threat) found = n
        ' The scanner is given the engine, so detections arrive through engine.FileInfected, where
        ' n is the bare file name.
        Dim scanner As New GenericDriveScanner(EngineTests.TestFolder(), engine)
        AddHandler scanner.ScanStarted, Sub() events.Add("Started")
        AddHandler scanner.ScanCompleted, Sub() events.Add("Completed")
        scanner.Scan()
        ' The test waits for both events rather than assuming Scan blocks, then checks that
        ' Started came first.
        Assert.True(WaitFor(Function() events.Count = 2))
        Assert.Equal({"Started", "Completed"}, events)
        Assert.Equal("eicar.com", found)
    End Sub

    <Fact>
    Public Sub UpdateFromServerRaisesProgressAndNewSignatureDetects()
        ' The test relies on an update server on loopback port 8765 that offers the definition
        ' matching UpdateOnlyText.
        Dim engine = UpdateEngine("http://127.0.0.1:8765"), percent = 0
        Dim sample = Path.Combine(engine.DefinitionsFolder, "sample.txt")
        File.WriteAllText(sample, UpdateOnlyText)
        Assert.Null(engine.ScanFile(sample))
        AddHandler engine.DailyDownloadProgress, Sub(s, e) percent = e.PercentDone
        ' The wait needs both 100 percent progress and a detection, because reaching 100 percent
        ' alone does not show that the new definitions were loaded.
        engine.doDailyDBUpdate()
        Assert.True(WaitFor(Function() percent = 100 AndAlso engine.ScanFile(sample) IsNot Nothing))
        Assert.Equal("Update-Test-Signature", engine.ScanFile(sample))
    End Sub

    <Fact>
    Public Sub StoppedServerFailsAfterTheSetAttempts()
        ' Loopback port 1 normally has no listener, so every download attempt fails to connect.
        Dim engine = UpdateEngine("http://127.0.0.1:1")
        engine.DownloadAttempts = 2
        Dim before = engine.Exceptions.Count
        engine.doMainDBUpdate()
        ' With DownloadAttempts set to 2, exactly two new WebExceptions are expected; counting
        ' from before ignores errors recorded earlier.
        Assert.True(WaitFor(Function() engine.Exceptions.Count - before = 2))
        Assert.Equal(2, engine.Exceptions.Skip(before).OfType(Of WebException)().Count())
        ' A failed download must leave no 0.dat behind.
        Assert.False(File.Exists(Path.Combine(engine.DefinitionsFolder, "0.dat")))
    End Sub

    ' With VerifyDefinitionsOnDownload off the download is put in place unverified.
    <Fact>
    Public Sub CorruptDownloadFailsVerificationAndOldDatabaseStaysUnlessVerifyingIsOff()
        ' New Uri(folder).AbsoluteUri gives a file: URI, so the update source is a local folder.
        Dim server = EngineTests.TestFolder(), engine = UpdateEngine(New Uri(server).AbsoluteUri)
        Dim db = Path.Combine(engine.DefinitionsFolder, "0.dat"), old = "#VERSION 1 2024-01-01T00:00:00" & vbLf
        File.WriteAllText(db, old)
        ' The served 0.dat is the old text with extra characters appended, a change the test
        ' expects verification to reject.
        File.WriteAllText(Path.Combine(server, "0.dat"), old & "44d88612fea8a8f3")
        Dim failed = False
        ' OrElse keeps failed True once any logged message mentions failed verification.
        AddHandler engine.MessageLogged, Sub(m) failed = failed OrElse m.Contains("failed verification")
        engine.doMainDBUpdate()
        Assert.True(WaitFor(Function() failed))
        ' After the rejected update, the local 0.dat still holds exactly the old text.
        Assert.Equal(old, File.ReadAllText(db))
        engine.VerifyDefinitionsOnDownload = False
        engine.doMainDBUpdate()
        ' With verification off, the same download replaces 0.dat with the served content.
        Assert.True(WaitFor(Function() File.ReadAllText(db) = old & "44d88612fea8a8f3"))
    End Sub
End Class
