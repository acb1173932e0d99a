Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>One main window, made and shown as the program does, watching a folder of its own.</summary>
Public Class ProtectionFormFixture
    Implements IDisposable
    ''' <summary>
    ''' Forms.MainForm is the My default instance, the same window the program shows, so every test
    ''' in the class works on it.
    ''' </summary>
    Friend ReadOnly Form As BELRITEC.AntiVirus.MainForm = BELRITEC.AntiVirus.My.MyProject.Forms.MainForm
    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' These settings are made before Show, whose Load runs the startup, so the startup sees
        ' the folder and process monitoring already on.
        Form.Engine.MonitoredFolders = {Folder}
        Form.Engine.EnableProcessMonitoring = True
        Form.Show()
        ' Messages are pumped until the process monitor checkbox is ticked, so tests begin only
        ' after the startup has applied the setting.
        ProtectionJobsTests.WaitFor(Function() Form.chkEnableProcessMon.Checked)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The watcher is stopped before the close; the tray icon is hidden explicitly so none is
        ' left behind, then the form is disposed.
        Form.Engine.StopDriveMonitoring()
        Form.Close()
        Form.MainIcon.Visible = False
        Form.Dispose()
    End Sub
End Class

Public Class ProtectionJobsTests
    Implements IClassFixture(Of ProtectionFormFixture)
    Private ReadOnly f As ProtectionFormFixture, form As BELRITEC.AntiVirus.MainForm

    Public Sub New(fixture As ProtectionFormFixture)
        f = fixture
        form = fixture.Form
    End Sub

    ''' <summary>
    ''' Unlike the engine tests' WaitFor, this one pumps messages with DoEvents, so the window's
    ''' handlers and posted work run on this thread while it waits. The final condition() call gives
    ''' the true state at the deadline.
    ''' </summary>
    Friend Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim until = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
        Loop
        Return condition()
    End Function

    Private Function NewFile(name As String) As String
        Dim p = Path.Combine(f.Folder, name)
        ' Every file made here holds the EICAR string, so each one is a detection.
        File.WriteAllText(p, EngineTests.Eicar)
        Return p
    End Function

    ' A button answers PerformClick only while its tab is shown.
    Private Sub Click(page As TabPage, button As Button)
        form.TabControl1.SelectedTab = page
        button.PerformClick()
    End Sub

    Private Function Listed(list As ListView, text As String) As Boolean
        ' Contains rather than equality, so an item whose text holds the path or other words
        ' around it still matches.
        Return list.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text.Contains(text))
    End Function

    <Fact>
    Public Sub DriveMonitorQueuesAndScansNewFiles()
        Dim threat As String = Nothing
        AddHandler form.Engine.FileInfected, Sub(fp, n, d, t) threat = t
        ' Button12 starts drive monitoring and is disabled while monitoring runs; Button13 stops
        ' it, and the enabled states swap back.
        Click(form.TabPage8, form.Button12)
        Assert.False(form.Button12.Enabled)
        Dim p = NewFile("watched.com")
        ' The detection must show in ListView11, in ListView5 and through FileInfected, and all
        ' three are awaited together.
        Assert.True(WaitFor(Function() Listed(form.ListView11, p) AndAlso threat = "EICAR-Test-File" AndAlso Listed(form.ListView5, p)))
        Click(form.TabPage8, form.Button13)
        Assert.True(form.Button12.Enabled AndAlso Not form.Button13.Enabled)
        Dim later = NewFile("unwatched.com")
        ' After monitoring stops, a new file must not appear in ListView11 within a second.
        Assert.False(WaitFor(Function() Listed(form.ListView11, later), 1))
    End Sub

    <Fact>
    Public Sub MonitorReportsAMissingFolderScansAWriteOnceAndRescansARename()
        ' The quarantine setting is saved for restoring; turning quarantine off keeps the detected
        ' file in place so it can be renamed.
        Dim missing = Path.Combine(f.Folder, "missing"), found As New List(Of String), quarantine = form.Engine.QuarantineInfection
        AddHandler form.Engine.FileInfected, Sub(fp, n, d, t)
                                                 SyncLock found
                                                     found.Add(fp)
                                                 End SyncLock
                                             End Sub
        form.Engine.QuarantineInfection = False
        ' The missing folder is listed first, so the real folder is still watched after the
        ' missing one is reported.
        form.Engine.MonitoredFolders = {missing, f.Folder}
        Click(form.TabPage8, form.Button12)
        Dim p = NewFile("written.com"), renamed = Path.Combine(f.Folder, "renamed.com")
        Assert.True(WaitFor(Function() found.Contains(p)))
        ' Mono's File.Move links and unlinks; mv renames.
        Process.Start("mv", p & " " & renamed).WaitForExit()
        ' The renamed file is detected again, and its ListView5 row holds the old path in its
        ' fourth column.
        Assert.True(WaitFor(Function() found.Contains(renamed) AndAlso form.ListView5.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = renamed AndAlso i.SubItems.Count > 3 AndAlso i.SubItems(3).Text = p)))
        ' The original path is detected exactly once, so one write gives one scan.
        Assert.Equal(1, found.FindAll(Function(x) x = p).Count)
        ' Button38 on TabPage20 fills ListView10 with the recorded errors, where the missing
        ' folder must appear.
        Click(form.TabPage20, form.Button38)
        Assert.True(Listed(form.ListView10, missing))
        ' These lines put the shared fixture back: monitoring off, only the test folder watched,
        ' and quarantine as before.
        form.Engine.StopDriveMonitoring()
        form.Engine.MonitoredFolders = {f.Folder}
        form.Engine.QuarantineInfection = quarantine
    End Sub

    ' With "Scan queued files at once" a file copied in (Created, then Changed) is scanned once.
    <Fact>
    Public Sub DirectInjectionScansACopiedFileOnce()
        Dim found As New List(Of String), quarantine = form.Engine.QuarantineInfection
        ' The source is written outside the watched folder, so only the copy raises watcher
        ' events.
        Dim source = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")), copy = Path.Combine(f.Folder, "copied.com")
        File.WriteAllText(source, EngineTests.Eicar)
        AddHandler form.Engine.FileInfected, Sub(fp, n, d, t) found.Add(fp)
        form.Engine.QuarantineInfection = False
        form.Engine.DirectInjection = True
        Try
            Click(form.TabPage8, form.Button12)
            ' cp creates the file and then writes it, so the same path raises Created and then
            ' Changed.
            Process.Start("cp", source & " " & copy).WaitForExit()
            Assert.True(WaitFor(Function() found.Contains(copy)))
            ' A further second lets any second scan of the copy arrive before the count is
            ' checked.
            WaitFor(Function() False, 1)
            Assert.Equal(1, found.FindAll(Function(x) x = copy).Count)
        Finally
            Click(form.TabPage8, form.Button13)
            form.Engine.DirectInjection = False
            form.Engine.QuarantineInfection = quarantine
        End Try
    End Sub

    ' A close the program cancels (one it did not start) leaves the engine running.
    <Fact>
    Public Sub CancelledCloseKeepsTheEngine()
        ' TaskManagerClosing is a close the program did not start. Cancel is False on entry, so
        ' True afterwards comes from the form's handling.
        Dim e As New FormClosingEventArgs(CloseReason.TaskManagerClosing, False)
        ' OnFormClosing is protected, so it is reached by reflection, as Windows Forms would call
        ' it on a close request.
        GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {e})
        Assert.True(e.Cancel)
        Assert.False(form.Engine.isEngineStopped)
        ' A scan after the cancelled close still detects, so the engine kept running.
        Assert.Equal("EICAR-Test-File", form.Engine.ScanFile(NewFile("after-close.com")))
    End Sub

    <Fact>
    Public Sub PausedProtectionHoldsTheQueueUntilResumedFromTheTray()
        form.Engine.StartDriveMonitoring()
        ' Button2 on TabPage1 pauses protection: Button7 becomes enabled, and the tray offers
        ' Resume instead of Stop.
        Click(form.TabPage1, form.Button2)
        Assert.True(form.Button7.Enabled AndAlso form.ResumeToolStripMenuItem.Available AndAlso Not form.StopToolStripMenuItem.Available)
        Dim p = NewFile("held.com")
        ' Label39 ends with a space and the queue length, so the window shows the held file being
        ' counted.
        Assert.True(WaitFor(Function() form.Engine.FileScanQue.Contains(p) AndAlso form.Label39.Text.EndsWith(" " & form.Engine.FileScanQue.Count)))
        ' Button15 on TabPage21 lists the queued files in ListView11.
        Click(form.TabPage21, form.Button15)
        Assert.True(Listed(form.ListView11, p))
        ' Resuming from the tray menu drains the queue; Label39 then shows 0 and the buttons swap
        ' back.
        form.ResumeToolStripMenuItem.PerformClick()
        Assert.True(WaitFor(Function() form.Engine.FileScanQue.IsEmpty AndAlso form.Label39.Text.EndsWith(" 0")))
        Assert.True(form.Button2.Enabled AndAlso Not form.Button7.Enabled)
        form.Engine.StopDriveMonitoring()
    End Sub

    <Fact>
    Public Sub ExcludeFilterSkipsMatchingFilesAndIsSaved()
        form.TextBox1.Text = "*.skip"
        ' Typing into TextBox1 saves the filter to the settings at once.
        Assert.Equal("*.skip", BELRITEC.AntiVirus.My.MySettings.Current().ExcludeFileFilter)
        Dim p = NewFile("eicar.skip")
        Assert.Null(form.Engine.ScanFile(p))
        ' Clearing the box removes the filter, so the same file is detected again.
        form.TextBox1.Text = ""
        Assert.Equal("EICAR-Test-File", form.Engine.ScanFile(p))
        ' A pattern that Like rejects excludes nothing, and its error is listed.
        form.TextBox1.Text = "[x"
        Dim threat = form.Engine.ScanFile(NewFile("bad-filter.com"))
        ' The box is cleared before the assertion, so a failure does not leave the bad pattern in
        ' place for later tests.
        form.TextBox1.Text = ""
        Assert.Equal("EICAR-Test-File", threat)
        Click(form.TabPage20, form.Button38)
        Assert.True(Listed(form.ListView10, "[x"))
    End Sub

    <Fact>
    Public Sub StoppedEngineRefusesScansAndReloadReadsTheDefinitions()
        ' Button11 stops the engine, after which ScanFile returns Nothing even for an infected
        ' file.
        Click(form.TabPage8, form.Button11)
        Assert.True(form.Engine.isEngineStopped)
        Assert.Null(form.Engine.ScanFile(NewFile("stopped.com")))
        ' The memory scan and a drive scan window are refused too.
        Dim scanned = form.Engine.FilesScanned, drive As New BELRITEC.AntiVirus.DriveScanForm()
        ' FilesScanned is read first, so any scan that still ran would raise it within the
        ' two-second wait.
        Click(form.TabPage1, form.ThreatAboutButton)
        drive.ShowForOwner(form, New BELRITECPCMed.GenericDriveScanner(f.Folder, form.Engine), True)
        Assert.False(WaitFor(Function() form.Engine.FilesScanned > scanned, 2))
        drive.Close()
        ' Button10 restarts the engine, and the file written while it was stopped is now detected.
        Click(form.TabPage8, form.Button10)
        Assert.Equal("EICAR-Test-File", form.Engine.ScanFile(Path.Combine(f.Folder, "stopped.com")))
        form.Engine.StopDriveMonitoring()
        Dim defs = form.Engine.DefinitionsFolder
        ' The test folder has no 0.dat, so a reload through Button16 gives SignatureCount 0;
        ' restoring the folder and reloading brings signatures back.
        form.Engine.DefinitionsFolder = f.Folder
        Click(form.TabPage8, form.Button16)
        Assert.Equal(0, form.Engine.SignatureCount)
        form.Engine.DefinitionsFolder = defs
        Click(form.TabPage8, form.Button16)
        Assert.True(form.Engine.SignatureCount > 0)
        ' Button17 and Button18 start and stop the proxy, and isProxyRunning reports each change.
        Click(form.TabPage8, form.Button17)
        Assert.True(form.Engine.isProxyRunning)
        Click(form.TabPage8, form.Button18)
        Assert.False(form.Engine.isProxyRunning)
    End Sub

    <Fact>
    Public Sub ErrorsListShowsWhatTheEngineRecorded()
        ' Process monitoring is still on from the fixture, so the shared window's setup has held
        ' across the other tests.
        Assert.True(form.chkEnableProcessMon.Checked)
        ' Scanning a file that does not exist records an error naming it, which Button38 then
        ' lists.
        form.Engine.ScanFile(Path.Combine(f.Folder, "missing.com"))
        Click(form.TabPage20, form.Button38)
        Assert.True(Listed(form.ListView10, "missing.com"))
    End Sub
End Class
