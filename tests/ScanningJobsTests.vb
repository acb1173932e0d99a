Imports System.IO
Imports System.Windows.Forms
Imports BELRITEC.AntiVirus
Imports Xunit

''' <summary>One main window, made and shown as the program does, for the scanning jobs.</summary>
Public Class ScanningWindow
    Implements IDisposable
    ''' <summary>
    ''' The form is built by the field initializer and only shown in the constructor. Unlike the
    ''' quarantine fixture, it leaves the licence status alone and does not wait for startup to
    ''' finish.
    ''' </summary>
    Friend ReadOnly Form As New MainForm()

    Public Sub New()
        Form.Show()
    End Sub

    ''' <summary>
    ''' The tray icon is hidden before Dispose, so no icon stays in the notification area after the
    ''' run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.MainIcon.Visible = False
        Form.Dispose()
    End Sub
End Class

Public Class ScanningJobsTests
    Implements IClassFixture(Of ScanningWindow)
    Private ReadOnly w As MainForm

    Public Sub New(window As ScanningWindow)
        w = window.Form
    End Sub

    ''' <summary>
    ''' Works like Pump, but sleeps 20 ms between passes and takes its timeout in seconds. It checks
    ''' the condition once more after the loop and returns that result, so callers can assert on it.
    ''' Passing a condition that is always False just pumps messages for the full timeout.
    ''' </summary>
    Public Shared Function PumpUntil(done As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim until = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    ''' <summary>
    ''' Counts every detection row whose path column matches. A file listed twice gives 2, which is
    ''' how the tests check that each file is detected only once.
    ''' </summary>
    Private Function Detected(path As String) As Integer
        Return w.ListView6.Items.Cast(Of ListViewItem).Count(Function(i) i.SubItems(1).Text = path)
    End Function

    <Fact>
    Public Sub ChosenFileIsListedWithItsThreatAndCancelIsHarmless()
        Dim dir = EngineTests.TestFolder(), eicar = Path.Combine(dir, "eicar.com"), clean = Path.Combine(dir, "clean.txt")
        ' The chosen name, as the scan-file button hands it to the engine after the dialog; an empty name is harmless too.
        w.Engine.ScanFile(eicar)
        w.Engine.ScanFile(clean)
        ' After the empty name, the info message must still end with the clean file's path. So an
        ' empty name neither lists anything nor overwrites the last message.
        w.Engine.ScanFile("")
        Dim row = w.ListView6.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = eicar)
        ' The row's text is the file name and column 4 holds the threat name. Clean files go to
        ' ListView4, and Label9 shows " : " followed by the engine's total count.
        Assert.Equal("eicar.com EICAR-Test-File", row.Text & " " & row.SubItems(4).Text)
        Assert.True(w.ListView4.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = clean))
        Assert.Equal(" : " & w.Engine.FilesScanned, w.Label9.Text)
        Assert.EndsWith(clean, w.infoMessage.Text)
    End Sub

    Private Sub Drop(ParamArray paths As String())
        ' The paths are wrapped as FileDrop data, the format a drop from a file manager carries.
        DropData(New DataObject(DataFormats.FileDrop, paths))
    End Sub

    Private Sub DropData(data As DataObject)
        ' Calls the protected Control.OnDragDrop on the form by reflection, so the form's DragDrop
        ' handlers run without a mouse. The arguments are: no key state, position 0,0, all effects
        ' allowed, Move chosen.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w, {New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.Move)})
    End Sub

    <Fact>
    Public Sub EngineEventsFromAScanThreadReachTheWindowOnItsThread()
        ' onWindowThread is a nullable Boolean. If the clean event never reaches the handler, it
        ' stays Nothing and Assert.True fails.
        Dim dir = EngineTests.TestFolder(), clean = Path.Combine(dir, "clean.txt"), onWindowThread As Boolean? = Nothing, completed = False
        AddHandler w.Engine.FileClean, Sub(p) If p = clean Then onWindowThread = Not w.InvokeRequired
        AddHandler w.Engine.OnScanComplete, Sub() completed = True
        ' The scan's events are marshalled to the window, so they arrive only while this thread
        ' pumps messages in PumpUntil.
        w.Engine.ScanPath(dir)
        Assert.True(PumpUntil(Function() completed AndAlso w.ListView4.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = clean)))
        Assert.True(onWindowThread)
    End Sub

    <Fact>
    Public Sub DroppedFilesAreEachScannedOnce()
        Dim dir = EngineTests.TestFolder(), eicar = Path.Combine(dir, "eicar.com")
        Drop(Path.Combine(dir, "clean.txt"), eicar)
        Assert.Equal(1, Detected(eicar))
        ' A drop without files is ignored, and the detections stay listed (Mono hands a dropped text over as no data).
        DropData(Nothing)
        Assert.Equal(1, Detected(eicar))
    End Sub

    ' A dropped folder is timed from its own start, each file is spoken in the Standard (quick) mode that File > Scan mode
    ' sets, Files scanned shows the engine's total, and the scan's end shows.
    <Fact>
    Public Sub DroppedFolderIsTimedSpokenFileByFileAndShownStopped()
        Dim dir = EngineTests.TestFolder(), said As New List(Of String), elapsed As String = Nothing, counted = True
        ' The handlers are kept in typed variables so that RemoveHandler gets the same delegate
        ' instances. A new lambda passed to RemoveHandler would match nothing.
        Dim onMessage As BELRITECPCMed.ServerScanner.MessageLoggedEventHandler = Sub(m) said.Add(m)
        Dim onClean As BELRITECPCMed.ServerScanner.FileCleanEventHandler = Sub(p)
                                                                              elapsed = w.Label32.Text
                                                                              ' counted starts True and is ANDed on every clean
                                                                              ' file. One file seen while Label9 lags behind the
                                                                              ' engine's count makes it False for good.
                                                                              counted = counted AndAlso w.Label9.Text = " : " & w.Engine.FilesScanned
                                                                          End Sub
        AddHandler w.Engine.MessageLogged, onMessage
        AddHandler w.Engine.FileClean, onClean
        ' This menu item picks the on-demand scan mode used for the drop, and the Finally block
        ' sets the mode back to Quick.
        w.StopToolStripMenuItem1.PerformClick()
        w.Engine.EnableSpeech = True
        Try
            Drop(dir)
            ' The expected message is the fixed prefix, two spaces, then the file's full path.
            Assert.True(PumpUntil(Function() said.Contains("(speech unavailable)  " & Path.Combine(dir, "clean.txt"))))
        Finally
            RemoveHandler w.Engine.MessageLogged, onMessage
            RemoveHandler w.Engine.FileClean, onClean
            w.Engine.EnableSpeech = False
            w.Engine.OnDemandScanMode = BELRITECPCMed.OnDemandScanModeType.Quick
        End Try
        Assert.Equal(" : 0 seconds", elapsed)
        Assert.True(counted)
        Assert.Equal(" : " & w.Engine.FilesScanned, w.Label9.Text)
        Assert.StartsWith("Stopped after: ", w.Label32.Text)
        ' Each file's elapsed time reads " : 0 seconds", counted from the start of this drop.
        ' After the scan, Label32 shows the stop text and Label13 is empty.
        Assert.Equal("", w.Label13.Text)
    End Sub

    ' A folder scan's end refills the Processes list while its tab is hidden: each process's PID stands under "PID", and
    ' the list's header is drawn once the tab is shown.
    <Fact>
    Public Sub ProcessesListRefilledByAFolderScanKeepsItsColumnsAndHeader()
        ' The Processes tab is shown once and pumped for a second, then hidden again. This way the
        ' scan's end refills a list that has already been shown but is hidden during the refill.
        w.TabControl1.SelectedTab = w.TabPage4
        PumpUntil(Function() False, 1)
        w.TabControl1.SelectedTab = w.TabPage1
        Drop(EngineTests.TestFolder())
        Assert.True(PumpUntil(Function() Not w.Engine.doingScan))
        w.TabControl1.SelectedTab = w.TabPage4
        ' The window is activated so CopyFromScreen captures the list rather than whatever lies on
        ' top of it.
        w.Activate()
        PumpUntil(Function() False, 1)
        ' Every row's Tag holds its Process, and column 1 must show that process's Id.
        Assert.All(w.ListView1.Items.Cast(Of ListViewItem), Sub(row) Assert.Equal(CStr(CType(row.Tag, Process).Id), row.SubItems(1).Text))
        Using shot As New Drawing.Bitmap(60, 12), g = Drawing.Graphics.FromImage(shot)
            ' A 60x12 strip is copied from two pixels inside the list's top-left corner, in screen
            ' coordinates. Any pixel that is not pure white counts as a drawn header.
            g.CopyFromScreen(w.ListView1.PointToScreen(New Drawing.Point(2, 2)), Drawing.Point.Empty, shot.Size)
            Assert.True(Enumerable.Range(0, 60 * 12).Any(Function(i) shot.GetPixel(i Mod 60, i \ 60).ToArgb() <> Drawing.Color.White.ToArgb()), "no header")
        End Using
    End Sub

    ' Pause scan is enabled by a scan's start; it, Resume scan and the tray's Pause scan hold the running scan.
    <Fact>
    Public Sub PauseAndResumeCommandsHoldTheRunningScan()
        Dim dir = EngineTests.TestFolder(), juice = w.Engine.ScanJuice
        ' The first drop only checks that a scan's start enables Button1.
        Drop(dir)
        Assert.True(w.Button1.Enabled)
        ' The engine's ScanJuice is set to 2000 for the second scan, and the Finally block
        ' restores the saved value.
        w.Engine.ScanJuice = 2000
        w.Engine.ScanPath(dir)
        Try
            ' The commands are tried only once doingScan is true, since they act on a running
            ' scan.
            Assert.True(PumpUntil(Function() w.Engine.doingScan))
            w.TabControl1.SelectedTab = w.TabPage1
            w.Button1.PerformClick()
            Assert.Equal("Paused", w.Engine.ScanState)
            w.Button4.PerformClick()
            Assert.Equal("Scanning", w.Engine.ScanState)
            w.ToolStripMenuItem6.PerformClick()
            Assert.Equal("Paused", w.Engine.ScanState)
        Finally
            ' The scan is aborted and the test waits for doingScan to clear, so no running scan
            ' carries over into the next test.
            w.Engine.AbortScan()
            w.Engine.ScanJuice = juice
            PumpUntil(Function() Not w.Engine.doingScan)
        End Try
    End Sub

    ' The tray menu's Options, Scan file..., Scan memory and Scan computer, and the Scan file... link, run their commands.
    <Fact>
    Public Sub TrayMenuAndScanFileLinkRunTheirCommands()
        Dim chosen As String = Nothing, caption As String = Nothing, closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    ' On each tick, the timer looks for the last modal form. Ticks
                                    ' with no dialog open do nothing.
                                    Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                    If dialog Is Nothing Then Return
                                    caption = dialog.Text
                                    ' While chosen is Nothing (the Options dialog), the timer only
                                    ' records the caption and closes the dialog.
                                    If chosen Is Nothing Then dialog.Close() : Return
                                    ' The name typed in the dialog's name box, then Open.
                                    dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = chosen
                                    CType(dialog.AcceptButton, Button).PerformClick()
                                End Sub
        closer.Start()
        Try
            w.ConfigureToolStripMenuItem.PerformClick()
            Assert.Equal("Options", caption)
            ' The two commands run in turn: the tray's Scan file... item, and the link clicked by
            ' reflection as in the quarantine tests.
            For Each scanCommand In New Action() {Sub() w.AddConstraintToolStripMenuItem.PerformClick(), Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.clearFound, {New LinkLabelLinkClickedEventArgs(w.clearFound.Links(0))})}
                ' The dialog opens in a folder without pictures: Mono's dialog can hang on Open while it makes their thumbnails.
                Dim dir = EngineTests.TestFolder()
                w.OpenFileDialog1.InitialDirectory = dir
                ' Each command gets a new test folder, so its eicar.com path is new and a count of
                ' exactly one shows that it was scanned once.
                chosen = Path.Combine(dir, "eicar.com")
                scanCommand()
                Assert.Equal(1, Detected(chosen))
            Next
        Finally
            ' The timer is stopped even if an assertion fails, so it cannot close dialogs opened
            ' by later tests.
            closer.Stop()
        End Try
        w.ThreatAboutButton.Tag = Nothing
        w.CleanToolStripMenuItem.PerformClick()
        ' The Tag is cleared before the tray's memory scan starts. Waiting up to 120 seconds for
        ' the tag to read "Cancel Scan" then shows the memory scan command ran.
        Assert.True(PumpUntil(Function() "Cancel Scan".Equals(w.ThreatAboutButton.Tag), 120))
        w.StartToolStripMenuItem.PerformClick()
        Dim opened = Application.OpenForms.OfType(Of DriveScanForm)().ToList()
        Assert.NotEmpty(opened)
        ' The scan-computer command may open more than one drive scan window. Each one is
        ' cancelled.
        opened.ForEach(Sub(f) f.Cancel_Button.PerformClick())
    End Sub

    <Fact>
    Public Sub ScanCommandOpensDriveScanWindowsAndOkClosesOnCompletion()
        w.TabControl1.SelectedTab = w.TabPage1
        w.LoadSudoButton.PerformClick()
        Dim opened = Application.OpenForms.OfType(Of DriveScanForm)().ToList()
        Assert.NotEmpty(opened)
        opened.ForEach(Sub(f) f.Cancel_Button.PerformClick())

        Dim dir = EngineTests.TestFolder(), scanForm As New DriveScanForm()
        ' The window is shown without a starting scan, and OK is clicked. Its scan then runs to
        ' completion over the test folder, after which the window hides itself with DialogResult
        ' OK.
        scanForm.ShowForOwner(w, New BELRITECPCMed.GenericDriveScanner(dir, w.Engine), False)
        scanForm.OK_Button.PerformClick()
        Assert.True(PumpUntil(Function() Not scanForm.Visible))
        Assert.Equal(DialogResult.OK, scanForm.DialogResult)
        Assert.Equal(1, Detected(Path.Combine(dir, "eicar.com")))
    End Sub

    <Fact>
    Public Sub DriveScanPausesResumesAndStops()
        Dim dir = EngineTests.TestFolder(), scanForm As New DriveScanForm(), juice = w.Engine.DriveScanJuice
        ' DriveScanJuice is set to 2000 for the duration of this test, and the Finally block
        ' restores the saved value.
        w.Engine.DriveScanJuice = 2000
        Try
            scanForm.ShowForOwner(w, New BELRITECPCMed.GenericDriveScanner(dir, w.Engine), False)
            scanForm.ScanButton.PerformClick()
            scanForm.PauseResumeButton.PerformClick()
            ' The pause button's text swaps between Resume and Pause, showing the action the next
            ' click will take.
            Assert.Equal("Resume", scanForm.PauseResumeButton.Text)
            scanForm.PauseResumeButton.PerformClick()
            Assert.Equal("Pause", scanForm.PauseResumeButton.Text)
            ' A second Scan click stops the running scan.
            scanForm.ScanButton.PerformClick()
            Assert.True(scanForm.OK_Button.Enabled)
            ' The scan is finished once no drive is left in the engine's list of drives being
            ' scanned.
            Assert.True(PumpUntil(Function() w.Engine.OnDemandDrivesBeingScannedList.Count = 0))
            ' Shown as a dialog that starts its scan, the window is scanning while it shows.
            Dim dialog As New DriveScanForm(), scanning = False
            ' ShowDialogForOwner blocks until the dialog closes. BeginInvoke queues the check to
            ' run in the dialog's modal loop after Shown returns. A ScanButton Tag of "Pause"
            ' counts as scanning, and Cancel then closes the dialog.
            AddHandler dialog.Shown, Sub() dialog.BeginInvoke(Sub()
                                                                  scanning = "Pause".Equals(dialog.ScanButton.Tag)
                                                                  dialog.Cancel_Button.PerformClick()
                                                              End Sub)
            dialog.ShowDialogForOwner(w, New BELRITECPCMed.GenericDriveScanner(dir, w.Engine), True)
            Assert.True(scanning)
            Assert.True(PumpUntil(Function() w.Engine.OnDemandDrivesBeingScannedList.Count = 0))
        Finally
            w.Engine.DriveScanJuice = juice
            scanForm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ProcessListShowsModulesAndMemoryAndMemoryScanFinishes()
        w.TabControl1.SelectedTab = w.TabPage4
        w.RefreshProcessList()
        ' The row for the test process is found by the Process object held in each row's Tag.
        Dim me_ = w.ListView1.Items.Cast(Of ListViewItem).First(Function(i) CType(i.Tag, Process).Id = Process.GetCurrentProcess().Id)
        me_.Selected = True
        Assert.True(PumpUntil(Function() w.HexViewTextBox.Text <> ""))
        ' For a live process, the hex view fills with exactly 2048 characters.
        Assert.Equal(2048, w.HexViewTextBox.Text.Length)
        ' The modules on disk are listed with their paths and hashes (Mono gives no file versions).
        Assert.True(w.ListView2.Items.Cast(Of ListViewItem).Count(Function(i) i.SubItems.Count > 9) > 1)
        ' An ended process shows why its memory can't be read, and the failure to list its modules is logged.
        Dim ended = Process.Start("true"), logged = AppContext.Instance.Entries.Count
        ended.WaitForExit()
        me_.Selected = False
        w.ListView1.Items.Add("true").Tag = ended
        w.ListView1.Items(w.ListView1.Items.Count - 1).Selected = True
        ' Selecting the ended process's row updates the hex view without pumping, so its length is
        ' checked at once.
        Assert.NotEqual(2048, w.HexViewTextBox.Text.Length)
        Assert.True(AppContext.Instance.Entries.ToArray().Skip(logged).Any(Function(e) "2061".Equals(e.Last())))

        w.TabControl1.SelectedTab = w.TabPage1
        ' Only Tab 1's memory scan button starts the scan. The wait allows up to 120 seconds for
        ' the tag to read "Cancel Scan", with the button's text back to "Scan memory".
        w.ThreatAboutButton.PerformClick()
        Assert.True(PumpUntil(Function() "Cancel Scan".Equals(w.ThreatAboutButton.Tag), 120))
        Assert.Equal("Scan memory", w.ThreatAboutButton.Text)
    End Sub

    <Fact>
    Public Sub ScanModeMenusSetTheEngineAndTheBarsShowIt()
        w.ConstraintsToolStripMenuItem.PerformClick()
        Assert.Equal(BELRITECPCMed.ScanMode.QUICK_MODE, w.Engine.ScanMode)
        ' The quick mode shows as a full bar of 100.
        Assert.Equal(100, w.ScanModeProgressBar.Value)
        w.SearchToolStripMenuItem.PerformClick()
        ' This drive mode shows the bar at 80 and the label text "20".
        Assert.Equal("80 20", w.DriveModeProgressBar.Value & " " & w.DriveModeLabel.Text)
        w.ResumeToolStripMenuItem1.PerformClick()
        Assert.Equal(BELRITECPCMed.OnDemandScanModeType.Protected, w.Engine.OnDemandScanMode)
        ' Only the chosen on-demand mode stays ticked, and it is saved.
        Assert.False(w.StopToolStripMenuItem1.Checked Or w.CleanToolStripMenuItem1.Checked)
        ' The chosen on-demand mode is written to the saved settings as well as set on the engine.
        Assert.Equal(BELRITECPCMed.OnDemandScanModeType.Protected, BELRITEC.AntiVirus.My.MySettings.Default.OnDemandScanMode)
        ' Clicking the ticked mode leaves it ticked and the mode as it was.
        w.ResumeToolStripMenuItem1.PerformClick()
        Assert.Equal(BELRITECPCMed.OnDemandScanModeType.Protected, w.Engine.OnDemandScanMode)
        Assert.True(w.ResumeToolStripMenuItem1.Checked)
    End Sub

    <Fact>
    Public Sub ProgressBarFollowsTheEngineAndClampsAtItsEnd()
        ' With the range set to 0 to 10, a step of 4 shows 4. A step of 25 lands on the maximum,
        ' 10, rather than going past it, which ProgressBar.Value would refuse with an exception.
        w.Engine.SetProgressBar(0, 10)
        w.Engine.UpdateProgress(4)
        Assert.Equal("10 4", w.refresher.Maximum & " " & w.refresher.Value)
        w.Engine.UpdateProgress(25)
        Assert.Equal(10, w.refresher.Value)
    End Sub

    <Fact>
    Public Sub FinishedScanSavesHistoryThatTheReportBrowserShows()
        Dim dir = EngineTests.TestFolder()
        ' ScanFile is given a folder path here. The newest file in the report folder, by last
        ' write time, is taken as the history this scan saved.
        w.Engine.ScanFile(dir)
        Dim history = New DirectoryInfo(AppContext.Instance.ReportFolder).GetFiles().OrderBy(Function(f) f.LastWriteTime).Last()
        w.TabControl1.SelectedTab = w.TabPage15
        w.HistoryButton.PerformClick()
        Dim browser = Application.OpenForms.OfType(Of ReportBrowserForm)().Last()
        ' Selecting the report whose Tag is that file's full path loads its rows into the browser.
        ' The browser should hold as many rows as the detection list, with EICAR as the threat
        ' name in the last row.
        browser.FileNameListView.Items.Cast(Of ListViewItem).Single(Function(i) i.Tag.ToString() = history.FullName).Selected = True
        Assert.Equal(w.ListView6.Items.Count, browser.ReportListView.Items.Count)
        Assert.Equal("EICAR-Test-File", browser.ReportListView.Items(browser.ReportListView.Items.Count - 1).SubItems(4).Text)
        browser.Close()
    End Sub
End Class
