Imports System.IO
Imports System.Windows.Forms
Imports BELRITEC.AntiVirus
Imports Xunit

''' <summary>One licensed window for the detection and quarantine jobs, its engine's quarantine in a folder of its own.</summary>
Public Class QuarantineWindow
    Implements IDisposable
    ''' <summary>
    ''' The window shared by every test in the class. xUnit builds the fixture once before the
    ''' class's first test and disposes it after the last, so each test sees list rows, checkbox
    ''' states and engine settings left by the tests before it.
    ''' </summary>
    Friend ReadOnly Form As MainForm

    ''' <summary>
    ''' The licence status lives on the shared AppContext singleton. It is set to 1 before the form
    ''' is built, so the form starts licensed.
    ''' </summary>
    Public Sub New()
        AppContext.Instance.LicenceStatus = 1
        ' Counts the startup-done entries in a snapshot of the log taken with ToArray. The test
        ' waits for the count to rise above the value read before the form exists, because windows
        ' made earlier in the same process may already have logged the same message.
        Dim started = Function() AppContext.Instance.Entries.ToArray().Count(Function(e) "LoadMainAfterWizardIfReqired done".Equals(e(0)))
        Dim before = started()
        Form = New MainForm()
        Form.Show()
        ' The wait ends either when a new entry appears or after 15 seconds, with no error on
        ' timeout. The list is then cleared and the folders swapped, after the startup step that
        ' logs this entry.
        QuarantineJobsTests.Pump(Function() started() > before)
        ' The list read at start is the default folder's, which other windows fill; this folder's starts empty.
        Form.ListView3.Items.Clear()
        ' Each folder has a new GUID name. This keeps the quarantined copies, the saved list and
        ' the monitored folder of this window apart from those of other windows.
        Form.Engine.QuarantineFolder = QuarantineJobsTests.NewFolder()
        Form.Engine.MonitoredFolders = {QuarantineJobsTests.NewFolder()}
        Form.Show()
    End Sub

    ''' <summary>
    ''' Puts the shared licence status back to 0 for later fixtures. Drive monitoring is stopped
    ''' before the form closes, and the tray icon is hidden so it does not stay behind after the
    ''' form is disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        AppContext.Instance.LicenceStatus = 0
        Form.Engine.StopDriveMonitoring()
        Form.Close()
        Form.MainIcon.Visible = False
        Form.Dispose()
    End Sub
End Class

Public Class QuarantineJobsTests
    Implements IClassFixture(Of QuarantineWindow)
    Private ReadOnly Form As MainForm

    Public Sub New(window As QuarantineWindow)
        Form = window.Form
    End Sub

    ''' <summary>
    ''' Runs DoEvents in a tight loop on the test thread, so timers, queued BeginInvoke calls and
    ''' engine events posted to the window get handled. It returns quietly on timeout, so the
    ''' assertion that follows reports the failure.
    ''' </summary>
    Friend Shared Sub Pump(done As Func(Of Boolean))
        Dim until = Now.AddSeconds(15)
        While Not done() AndAlso Now < until
            Application.DoEvents()
        End While
    End Sub

    Friend Shared Function NewFolder() As String
        ' Creates a folder under the test output directory, named with 32 hex digits ("N" format),
        ' and returns its full path. Nothing deletes it later.
        Return Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>
    ''' Each call writes the EICAR test text to eicar.com in a fresh folder. Every infected file
    ''' therefore has its own path, which is what Row uses to tell the rows apart.
    ''' </summary>
    Private Shared Function Infected() As String
        Dim file = Path.Combine(NewFolder(), "eicar.com")
        IO.File.WriteAllText(file, EngineTests.Eicar)
        Return file
    End Function

    ''' <summary>Quarantines a new infected file with the setting on; returns its row in the quarantine list.</summary>
    Private Function Quarantined() As ListViewItem
        ' The setting is switched on again on every call, because other tests in this class switch
        ' CheckBox4 off.
        Form.CheckBox4.Checked = True
        Dim file = Infected()
        Form.Engine.ScanFile(file)
        ' The row can appear after ScanFile returns, so the test pumps until it does. If it never
        ' appears, the method returns Nothing and the caller fails when it reads the row.
        Pump(Function() Row(file) IsNot Nothing)
        Return Row(file)
    End Function

    Private Function Row(original As String) As ListViewItem
        ' Column 3 holds the original path and column 1 the quarantined copy, as the assertions
        ' below check. Rows with fewer than four columns are skipped, and the first match wins.
        Return Form.ListView3.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.SubItems.Count > 3 AndAlso i.SubItems(3).Text = original)
    End Function

    ''' <summary>
    ''' Button.PerformClick does nothing unless the button can be selected, and a button on a hidden
    ''' tab page cannot be. So the button's tab is brought to the front first.
    ''' </summary>
    Private Sub Click(page As TabPage, button As Button)
        Form.TabControl1.SelectedTab = page
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub QuarantineSettingMovesADetectionIntoTheListAndSavesTheList()
        Dim item = Quarantined()
        Assert.True(Form.Engine.QuarantineInfection)
        Assert.Equal("EICAR-Test-File", item.Text)
        Assert.False(File.Exists(item.SubItems(3).Text))
        Assert.True(File.Exists(item.SubItems(1).Text))
        ' The saved list's path is the quarantine folder joined directly, with no separator added
        ' here, to the name getlv returns.
        Dim saved = Form.Engine.QuarantineFolder & BELRITECPCMed.getlv(-1588582506)
        ' An IOException while the file is missing or still being written only means "not yet", so
        ' the wait keeps going.
        Pump(Function()
                 Try
                     Return File.ReadAllText(saved).Contains(item.SubItems(3).Text)
                 Catch ex As IOException ' not written yet, or the window is still writing it
                     Return False
                 End Try
             End Function)
        Assert.True(File.ReadAllText(saved).Contains(item.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub RestoreAndDeleteSelectedThenAllUpdateListFilesAndCounters()
        ' The list starts empty, so the final wait for zero rows depends only on the rows this
        ' test adds.
        Form.ListView3.Items.Clear()
        Dim restored = Quarantined(), deleted = Quarantined()
        restored.Checked = True
        ' Label2 is blanked so the wait below ends only when the restore job writes to it again.
        Form.Label2.Text = ""
        Click(Form.TabPage2, Form.ChangeRulerButton)
        Pump(Function() Form.Label2.Text <> "")
        Form.Engine.StopDriveMonitoring()
        Assert.True(File.Exists(restored.SubItems(3).Text))
        Assert.Null(Row(restored.SubItems(3).Text))
        deleted.Checked = True
        ' The checked row is deleted. The wait ends once TabPage2 is no longer visible, and
        ' Label68 should then end with a count of 1.
        Click(Form.TabPage2, Form.updateOnlineButton)
        Pump(Function() Not Form.TabPage2.Visible)
        Assert.Null(Row(deleted.SubItems(3).Text))
        Assert.False(File.Exists(deleted.SubItems(1).Text))
        Assert.EndsWith("1", Form.Label68.Text)
        Dim one = Quarantined(), two = Quarantined()
        ' This button restores every row, so both original paths must exist again.
        Click(Form.TabPage2, Form.newConstraintButton)
        Pump(Function() File.Exists(one.SubItems(3).Text) AndAlso File.Exists(two.SubItems(3).Text))
        Form.Engine.StopDriveMonitoring()
        Assert.True(File.Exists(one.SubItems(3).Text) AndAlso File.Exists(two.SubItems(3).Text))
        Dim three = Quarantined()
        ' This button deletes every row: the list empties and the quarantined copy is removed.
        Click(Form.TabPage2, Form.updateThreatButton)
        Pump(Function() Form.ListView3.Items.Count = 0)
        Assert.Empty(Form.ListView3.Items)
        Assert.False(File.Exists(three.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub RestoreAllKeepsAFileThatIsBackAtItsPath()
        Form.ListView3.Items.Clear()
        Dim item = Quarantined()
        ' A new file is put at the original path before restore-all runs. The wait ends when any
        ' log entry mentions that path. The file's content must survive, and the very same row
        ' object must stay in the list.
        File.WriteAllText(item.SubItems(3).Text, "new file")
        Click(Form.TabPage2, Form.newConstraintButton)
        Pump(Function() AppContext.Instance.Entries.ToArray().Any(Function(e) String.Join("", e).Contains(item.SubItems(3).Text)))
        Form.Engine.StopDriveMonitoring()
        Assert.Equal("new file", File.ReadAllText(item.SubItems(3).Text))
        Assert.Same(item, Row(item.SubItems(3).Text))
    End Sub

    ' Open containing folder, whose command is hidden, is not shown.
    <Fact>
    Public Sub QuarantineMenuCopiesTheOriginalPathAndHidesOpenFolder()
        Dim item = Quarantined()
        ' The context menu acts on the selected row, and its copy command places column 3, the
        ' original path, on the clipboard.
        item.Selected = True
        Form._copyMenuItem.PerformClick()
        Assert.Equal(item.SubItems(3).Text, Clipboard.GetText())
        Assert.False(Form._openContainingFolderMenuItem.Available)
    End Sub

    <Fact>
    Public Sub CleanSendsTheUnlicensedToTheLicenceTabAndQuarantinesForTheLicensed()
        Form.CheckBox4.Checked = False
        Dim file = Infected()
        Form.Engine.ScanFile(file)
        ' Only the click runs unlicensed. The Finally block sets the licence back to 1 even if the
        ' click throws, so the shared status is never left at 0.
        AppContext.Instance.LicenceStatus = 0
        Try
            Click(Form.TabPage3, Form.btCleanUp)
        Finally
            AppContext.Instance.LicenceStatus = 1
        End Try
        ' Unlicensed, the click moves to TabPage6 and leaves the file in place. The licensed click
        ' that follows quarantines it, even though CheckBox4 is off.
        Assert.Same(Form.TabPage6, Form.TabControl1.SelectedTab)
        Assert.True(IO.File.Exists(file))
        Click(Form.TabPage3, Form.btCleanUp)
        Assert.False(IO.File.Exists(file))
        Assert.NotNull(Row(file))
    End Sub

    <Fact>
    Public Sub MarkCheckedAndAllCopyDetectionsToQuarantineListAndDeleteAllRemovesThem()
        Form.ListView6.Items.Clear()
        Dim files = {Infected(), Infected()}
        For Each file In files
            ' Detection rows are built by hand in the column order the window uses: file name,
            ' path, local time, UTC time, threat name.
            Form.ListView6.Items.Add(Path.GetFileName(file)).SubItems.AddRange({file, Now.ToString(), Now.ToUniversalTime().ToString(), "Threat-" & file})
        Next
        Dim before = Form.ListView3.Items.Count
        Form.ListView6.Items(0).Checked = True
        Form.Label2.Text = ""
        Click(Form.TabPage3, Form.btnMarkSelected)
        ' Only the first row is checked, so exactly one quarantine row is added. Its text is the
        ' threat name, and columns 1 and 3 both hold the detected path.
        Pump(Function() Form.ListView3.Items.Count = before + 1 AndAlso Form.Label2.Text <> "")
        Assert.Equal({"Threat-" & files(0), files(0), files(0)}, {Form.ListView3.Items(before).Text, Form.ListView3.Items(before).SubItems(1).Text, Form.ListView3.Items(before).SubItems(3).Text})
        ' The quarantine count is posted to its label.
        Assert.StartsWith(EncodedStrings.DecodeString(-393479660), Form.Label2.Text)
        Click(Form.TabPage3, Form.btnMarkAll)
        ' Mark all adds both detections, the checked one included, so the count grows from
        ' before+1 to before+3.
        Pump(Function() Form.ListView3.Items.Count = before + 3)
        Assert.Equal(before + 3, Form.ListView3.Items.Count)
        Form.TextBox2.Text = "log before Delete all"
        Click(Form.TabPage3, Form.btnDeleteAll)
        ' Delete all empties the detection list and deletes both files. The wait also needs the
        ' title label to start with the same decoded text that Label2 showed.
        Pump(Function() Form.ListView6.Items.Count = 0 AndAlso Form.PcCountDateLabel.Text.StartsWith(EncodedStrings.DecodeString(-393479660)))
        Assert.Empty(Form.ListView6.Items)
        ' The count goes to the title label; the log (and the process list) are not cleared and refilled.
        Assert.StartsWith(EncodedStrings.DecodeString(-393479660), Form.PcCountDateLabel.Text)
        Assert.True(Form.TextBox2.Text.Contains("log before Delete all"), Form.TextBox2.Text)
        Assert.False(File.Exists(files(0)) OrElse File.Exists(files(1)))
    End Sub

    ' The tray's Delete quarantined files empties the quarantine; the link deletes the checked detections' files.
    <Fact>
    Public Sub TrayDeletesTheQuarantineAndTheLinkDeletesCheckedDetections()
        Dim item = Quarantined()
        ' The tray command removes the quarantined copy and its row, checked here through the
        ' row's original path.
        Form.PurgeDataToolStripMenuItem.PerformClick()
        Pump(Function() Row(item.SubItems(3).Text) Is Nothing)
        Assert.False(File.Exists(item.SubItems(1).Text))
        ' With the setting off, the three scans below only list detections and leave the files
        ' where they are for the link to delete.
        Form.CheckBox4.Checked = False
        Form.ListView6.Items.Clear()
        Dim files = {Infected(), Infected(), Infected()}
        For Each file In files
            Form.Engine.ScanFile(file)
        Next
        Form.ListView6.Items(0).Checked = True
        Form.ListView6.Items(1).Checked = True
        ' LinkLabel has no PerformClick, so its protected OnLinkClicked is called by reflection
        ' with the control's first link. This raises LinkClicked as a real click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form.clearThreat, {New LinkLabelLinkClickedEventArgs(Form.clearThreat.Links(0))})
        ' Only the two checked detections lose their files, and only the unchecked third row stays
        ' listed.
        Assert.Equal({False, False, True}, files.Select(Function(f) File.Exists(f)).ToArray())
        Assert.Equal(files(2), Form.ListView6.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub ChosenQuarantineFolderIsShownAndUsedByTheNextQuarantine()
        ' The folder dialog is modal, so this WinForms timer fires inside the dialog's own message
        ' loop. It sets the chosen path and closes the last open form, which is the dialog. It
        ' stops itself after the first tick.
        Dim chosen = NewFolder(), timer As New Timer With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Form.FolderBrowserDialog1.SelectedPath = chosen
                                   Application.OpenForms.Cast(Of Form).Last().Close()
                               End Sub
        timer.Start()
        ' The inner tab holding Button8 is selected first, so that the button can be clicked.
        Form.TabControl2.SelectedTab = Form.TabPage11
        Click(Form.TabPage8, Form.Button8)
        Assert.Equal(chosen, Form.TextBox3.Text)
        ' The next quarantine puts its copy, column 1, under the chosen folder.
        Assert.StartsWith(chosen, Quarantined().SubItems(1).Text)
    End Sub
End Class
