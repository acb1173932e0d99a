Imports System.Reflection
Imports System.Windows.Forms
Imports BELRITEC.AntiVirus
Imports AV = BELRITEC.AntiVirus
Imports Xunit

' One main window, made and shown as the program does, after a saved setting to read at start.
Public Class MainFormFixture
    Implements IDisposable
    ''' <summary>
    ''' The window shared by every test in SettingsJobsTests; it is built once, so each test sees
    ''' whatever settings and state earlier tests left on it.
    ''' </summary>
    Friend ReadOnly Form As MainForm
    ' The quarantine list as the program saves it for its default quarantine folder.
    Friend Shared ReadOnly QuarantineList As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Quarantine") & BELRITECPCMed.getlv(-1588582506)

    ''' <summary>
    ''' The saved settings and the quarantine list must be written before MainForm is constructed,
    ''' because the form reads both while it starts; the tests then check that the form loaded
    ''' exactly these values.
    ''' </summary>
    Public Sub New()
        AV.My.MySettings.Default.EnableDirectInjection = True
        AV.My.MySettings.Default.ScanJuice = 60
        AV.My.MySettings.Default.ExcludeFileFilter = "*.skip"
        AV.My.MySettings.Default.VerifyDefinitionsOnDownload = False
        AV.My.MySettings.Default.OnDemandScanMode = BELRITECPCMed.OnDemandScanModeType.Maximum
        AV.My.MySettings.Default.DefinitionUpdates = 45
        ' Save persists the values so they are read back at start-up rather than only held in
        ' memory.
        AV.My.MySettings.Default.Save()
        ' A throwaway ListView carries one row whose subitems land at indexes 1 to 3, so
        ' "/kept/file" is subitem 3 when the form reloads it.
        Dim saved As New ListView()
        saved.Items.Add("Kept-Threat").SubItems.AddRange({"q.quarantine", "now", "/kept/file"})
        Call New BELRITECPCMed.Helper().saveListViewData(saved, QuarantineList)
        ' Show runs the form's load path as a user start would, which is what reads the saved
        ' settings.
        Form = New MainForm()
        Form.Show()
        ' Waits until the application log holds an entry whose first field is the start-up
        ' completion text; Pump gives up after 10 seconds without failing, so a slow start
        ' surfaces later as failed assertions.
        SettingsJobsTests.Pump(Function() AV.AppContext.Instance.Entries.ToArray().Any(Function(e) "LoadMainAfterWizardIfReqired done".Equals(e(0))))
    End Sub

    ''' <summary>
    ''' Teardown hides the tray icon before disposing so none lingers, then Reset returns every
    ''' setting to its default so the fixture's values don't leak into other test classes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.MainIcon.Visible = False
        Form.Dispose()
        AV.My.MySettings.Default.Reset()
        IO.File.Delete(QuarantineList)
    End Sub
End Class

''' <summary>
''' Tests drive the form's controls directly from the test thread and pump its message queue where a
''' control's work finishes later.
''' </summary>
Public Class SettingsJobsTests
    Implements IClassFixture(Of MainFormFixture)
    Private ReadOnly f As MainForm

    Public Sub New(fixture As MainFormFixture)
        f = fixture.Form
    End Sub

    ''' <summary>
    ''' Runs Application.DoEvents in a busy loop until the condition holds or the deadline passes;
    ''' with no condition it always pumps for the full time, and it returns nothing, so callers must
    ''' assert afterwards.
    ''' </summary>
    Friend Shared Sub Pump(Optional until As Func(Of Boolean) = Nothing, Optional seconds As Integer = 10)
        Dim stopAt = Now.AddSeconds(seconds)
        Do
            ' DoEvents runs at least once even if the condition is already true, because the test
            ' is at the loop's end.
            Application.DoEvents()
        Loop Until (until IsNot Nothing AndAlso until()) OrElse Now > stopAt
    End Sub

    ''' <summary>
    ''' OnLinkClicked is protected, so reflection raises LinkClicked as a real click would, always
    ''' on the link's first Links entry; a label with no links would fail here.
    ''' </summary>
    Private Shared Sub ClickLink(link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>
    ''' Takes a snapshot with ToArray before reading the last entry, because the log can be added to
    ''' while it is read.
    ''' </summary>
    Private Shared Function LastEntry() As Object()
        Return AV.AppContext.Instance.Entries.ToArray().Last()
    End Function

    <Fact>
    Public Sub SettingsLoadAtStartAndAreSavedOnChange()
        ' And, not AndAlso, so both the checkbox and the engine flag are read; each must reflect
        ' the saved EnableDirectInjection.
        Assert.True(f.chkDirectInjection.Checked And f.Engine.DirectInjection)
        ' The exclude filter and the quarantine list saved before the start are back.
        Assert.Equal({"*.skip", "*.skip"}, {f.Engine.ExcludeFileFilter, f.TextBox1.Text})
        ' The quarantine list may fill in after Show returns, so the test waits for rows before
        ' looking up the saved one.
        Pump(Function() f.ListView3.Items.Count > 0)
        Assert.Equal("/kept/file", f.ListView3.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Kept-Threat").SubItems(3).Text)
        ' The saved ScanJuice of 60 must appear on this bar as 20, so the bar does not show the
        ' setting's raw value.
        Assert.Equal(20, f.trackBar1.Value)
        Assert.False(f.CheckBox3.Checked Or f.Engine.VerifyDefinitionsOnDownload)
        ' The scan-action menu shows Clean checked and Stop unchecked with these saved settings.
        Assert.True(f.CleanToolStripMenuItem1.Checked And Not f.StopToolStripMenuItem1.Checked)
        Assert.Equal(BELRITECPCMed.OnDemandScanModeType.Maximum, f.Engine.OnDemandScanMode)
        Assert.Equal("45", f.ComboBox2.Text)
        ' AutoScanUSBDevices was not set by the fixture, so this checks its default.
        Assert.True(AV.My.MySettings.Default.AutoScanUSBDevices)
        ' Each following change is made through a control, and the engine or the settings store
        ' must follow it at once.
        f.CheckBox3.Checked = True
        Assert.True(f.Engine.VerifyDefinitionsOnDownload)
        ' Off Windows the retry choice is logged under its name.
        f.CheckBox1.Checked = Not f.CheckBox1.Checked
        ' The log variable carries the checkbox's new state, checked both ways because the box is
        ' flipped from whatever it held.
        Assert.Equal(f.CheckBox1.Checked, AV.AppContext.Instance.GetVariableValue("ReattemptOnFailureToDownloadDefs"))
        f.chkFastScan.Checked = True
        f.TrackBar2.Value = 30
        f.trackBar1.Value = 10
        f.NumericUpDown1.Value = 7
        ' Reload rereads the stored settings, so the following checks prove the changes were saved
        ' and not only kept in memory.
        AV.My.MySettings.Default.Reload()
        Assert.True(f.Engine.FastScan And AV.My.MySettings.Default.EnableFastScan)
        ' TrackBar2 at 30 must give a drive juice of 70 and trackBar1 at 10 a scan juice of 80, in
        ' both the engine and the reloaded settings; DownloadAttempts comes back as 7.
        Assert.Equal({70, 70, 80, 80, 7}, {f.Engine.DriveScanJuice, AV.My.MySettings.Default.DriveScanJuice, f.Engine.ScanJuice, AV.My.MySettings.Default.ScanJuice, CInt(AV.My.MySettings.Default.DownloadAttempts)})
        Assert.Equal("80", f._scanThrottleValueLabel.Text)
    End Sub

    <Fact>
    Public Sub ConserveMemoryIsRefusedUnlicensedWithItsWarning()
        ' While unlicensed (status 0) the check is undone at once, so both the box and the engine
        ' stay off.
        f.ConserveMemoryCheckBox.Checked = True
        Assert.False(f.ConserveMemoryCheckBox.Checked Or f.Engine.ConserveMemory)
        ' Status 2 is treated as licensed for this option; the Finally restores status 0 and
        ' unchecks the box so later tests start unlicensed.
        AV.AppContext.Instance.LicenceStatus = 2
        Try
            f.ConserveMemoryCheckBox.Checked = True
            Assert.True(f.Engine.ConserveMemory)
        Finally
            AV.AppContext.Instance.LicenceStatus = 0
            f.ConserveMemoryCheckBox.Checked = False
        End Try
    End Sub

    <Fact>
    Public Sub RunAtStartupWritesAndDeletesTheEntry()
        ' Reopens the registry key on every call so each check reads the current state; a missing
        ' key yields Nothing through the null-conditional operator.
        Dim entry = Function() Microsoft.Win32.Registry.CurrentUser.OpenSubKey(BELRITECPCMed.getlv(-1588580157))?.GetValue(BELRITECPCMed.getlv(-1588580149))
        ' The menu item toggles, so one click writes the run-at-startup value and a second click
        ' removes it.
        f.StartupToolStripMenuItem.PerformClick()
        Assert.NotNull(entry())
        f.StartupToolStripMenuItem.PerformClick()
        Assert.Null(entry())
    End Sub

    <Fact>
    Public Sub LanguageShowsPersianArabicAndEnglishCaptions()
        ' Index 1 gives the Persian captions, 2 the Arabic and 0 English, the last restoring
        ' English for other tests.
        f.LanguageComboBox.SelectedIndex = 1
        Assert.Equal("راهنما", f.LinkLabel4.Text)
        f.LanguageComboBox.SelectedIndex = 2
        Assert.Equal("مساعدة", f.LinkLabel4.Text)
        f.LanguageComboBox.SelectedIndex = 0
        Assert.Equal("Help", f.LinkLabel4.Text)
    End Sub

    <Fact>
    Public Sub UnlicensedStartAndActivationIsRefused()
        ' Panel7 stays hidden while the licence status is 0.
        Assert.False(f.Panel7.Visible)
        f.TabControl1.SelectedTab = f.TabPage6
        Assert.True(f.LinkPaypal.Visible And f.Button14.Visible)
        ' Button20 opens the registration form, reached through the My.Forms default instance so
        ' the test can inspect its controls.
        f.Button20.PerformClick()
        Dim reg = AV.My.MyProject.Forms.RegistrationForm
        Try
            ' The code box stands beside the code's label.
            Assert.Equal(reg.Label2.Top \ 10, reg.LicenseCodeTextBox.Top \ 10)
            ' Setting Text doesn't run validation, so OnValidated is invoked through reflection to
            ' mark the code as invalid.
            reg.LicenseCodeTextBox.Text = "ABCD-1234"
            GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(reg.LicenseCodeTextBox, {EventArgs.Empty})
            Assert.Equal("Invalid Code", reg.ErrorProvider1.GetError(reg.LicenseCodeTextBox))
            ' With an invalid code the dialog stays open and the licence status remains 0.
            reg.OK_Button.PerformClick()
            Assert.True(reg.Visible)
            Assert.Equal(0, AV.AppContext.Instance.CurrentLicenseStatus())
        Finally
            reg.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTitleVersionEditionAndRegistration()
        ' Status 0 and 1 each open the About box; the edition label comes from different
        ' resources, and only status 1 adds the registration line with the machine ID.
        For Each status In {0, 1}
            AV.AppContext.Instance.LicenceStatus = status
            f.mnuAbout.PerformClick()
            Dim about = AV.My.MyProject.Forms.AboutBox
            Assert.Equal("About BELRITEC AntiVirus", about.Text)
            Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
            Assert.Equal(If(status = 0, AV.My.Resources.soloListas, AV.My.Resources.soloHistorial), about.Edition.Text)
            Assert.Equal(status = 1, about.TextBoxDescription.Text.Contains("Registro " & AV.AppContext.Instance.GetMachineID()))
            about.Close()
        Next
        ' Restores the unlicensed status for the tests that follow.
        AV.AppContext.Instance.LicenceStatus = 0
    End Sub

    <Fact>
    Public Sub TrayHidesAndShowsTheWindowAndShowsTheVersion()
        ' ToolStripMenuItem5 hides the window and itself; ToolStripMenuItem1 shows the window
        ' again, restores it to Normal and brings item 5 back, so Available tracks which of the
        ' two applies.
        f.ToolStripMenuItem5.PerformClick()
        Assert.False(f.Visible Or f.ToolStripMenuItem5.Available)
        f.ToolStripMenuItem1.PerformClick()
        Assert.True(f.Visible And f.ToolStripMenuItem5.Available)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        ' A double click on the icon shows the window too.
        f.ToolStripMenuItem5.PerformClick()
        ' NotifyIcon.OnDoubleClick is protected and called through reflection; afterwards the show
        ' item must be gone again.
        GetType(NotifyIcon).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.MainIcon, {EventArgs.Empty})
        Assert.True(f.Visible And f.ToolStripMenuItem5.Available And Not f.ToolStripMenuItem1.Available)
    End Sub

    ' Their addresses are hidden, so Process.Start fails and each link logs the failure.
    <Fact>
    Public Sub LinksWithHiddenAddressesLogTheirFailure()
        For Each link In {f.LinkLabel4, f.LinkWebsite, f.LinkSend}
            ' Each click must add exactly one log entry, whose second field is the same encoded
            ' failure text for all three links.
            Dim count = AV.AppContext.Instance.Entries.Count
            ClickLink(link)
            Assert.Equal(count + 1, AV.AppContext.Instance.Entries.Count)
            Assert.Equal(EncodedStrings.DecodeString(-393505632), LastEntry()(1))
        Next
    End Sub

    <Fact>
    Public Sub SoundsAndSpeechEndWithoutACrash()
        ' The looping sounds (PlayScanLoop, playSubSonarSound) would never end here, so only the others play.
        f.PlayStartSound() : f.PlayEndSound() : f.PlayErrorSound() : f.playSubDiveSound() : f.playBugleSound() : f.playBuzzerSound()
        ' Captures the last message the engine logs, to see how Speak reports itself when no
        ' speech is available.
        Dim said As String = Nothing
        AddHandler f.Engine.MessageLogged, Sub(m) said = m
        f.chkEnableVoice.Checked = True
        f.Engine.Speak("scan done")
        Assert.Equal("(speech unavailable) scan done", said)
        f.chkEnableVoice.Checked = False
    End Sub

    <Fact>
    Public Sub ToolsClearTheLogWriteToTheConsoleAndRunDiagnostics()
        ' Console output is redirected into a StringWriter, and the Finally restores it so a
        ' failure can't leave the test host writing into the writer.
        Dim out = New IO.StringWriter()
        Dim console = System.Console.Out
        System.Console.SetOut(out)
        Try
            f.ConsoleToolStripMenuItem.PerformClick()
            RemoteTextPrinter.PrintRemoteFile()
        Finally
            System.Console.SetOut(console)
        End Try
        Dim lines = out.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(EncodedStrings.DecodeString(-393485764), lines(0))
        Assert.True(lines.Length > 1, "the remote printer's error")
        f.TextBox2.Text = "old"
        ' Clear log must empty TextBox2 whatever it held.
        f.ClearLogToolStripMenuItem.PerformClick()
        Assert.Equal("", f.TextBox2.Text)
        ' The report and check file names are hidden, so the diagnostics end at the first of them.
        Assert.ThrowsAny(Of IO.IOException)(Sub() f.DiagnosticsToolStripMenuItem.PerformClick())
        ' With the report's folder and the checked file made under their stand-in names, they go on and report the file's SHA-512.
        Dim checked = Application.StartupPath & EncodedStrings.DecodeString(-393507582), said As New List(Of String), closer As New Timer With {.Interval = 200}
        ' GetDirectoryName drops the last part of the joined path, so only the report's folder is
        ' created and no file.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory & EncodedStrings.DecodeString(-393505350) & EncodedStrings.DecodeString(-393509683) & Now.ToString()))
        IO.File.WriteAllText(checked, "diagnostics")
        ' The hash is computed from the same bytes before the run, to match against the logged
        ' text.
        Dim sha512 = New BELRITECPCMed.Helper().GetSHA512Hash(IO.File.ReadAllBytes(checked))
        AddHandler f.Engine.MessageLogged, AddressOf said.Add
        ' The diagnostics show modal dialogs that block PerformClick; this UI-thread timer fires
        ' inside their message loop and closes every modal form every 200 ms.
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList().ForEach(Sub(w) w.Close())
        closer.Start()
        Try
            f.DiagnosticsToolStripMenuItem.PerformClick()
        Finally
            closer.Stop()
            RemoveHandler f.Engine.MessageLogged, AddressOf said.Add
            IO.File.Delete(checked)
        End Try
        ' Passes only if one logged message equals the SHA-512 text exactly, since List.Contains
        ' compares whole strings.
        Assert.True(said.Contains(sha512))
    End Sub
End Class

''' <summary>
''' A separate class, so each window it closes is its own and the shared fixture window stays open.
''' </summary>
Public Class ExitJobTests
    ' The Exit command and the session's end close the window that a close from elsewhere may not.
    <Fact>
    Public Sub ExitAndSessionEndCloseTheWindow()
        ' Both endings are run against a fresh window: the Exit menu item and a session-ending
        ' call with no sender or arguments.
        For Each ending In New Action(Of MainForm)() {Sub(w) w.StopSignToolStripMenuItem.PerformClick(), Sub(w) w.OnSessionEnding(Nothing, Nothing)}
            Dim f = New MainForm()
            f.Show()
            ' Two seconds of pumping lets the start-up work run before the window is closed.
            SettingsJobsTests.Pump(seconds:=2)
            f.MainIcon.Visible = False
            ending(f)
            ' Waits up to 10 seconds for disposal, which shows the window really closed instead of
            ' only hiding.
            SettingsJobsTests.Pump(Function() f.IsDisposed)
            Assert.True(f.IsDisposed)
        Next
    End Sub
End Class
