' Holds the main window's command and event handlers: quarantine list actions, monitoring and
' update status, scan mode and schedule settings, diagnostics and progress displays. Each of the
' three quarantine buttons starts a background thread running MarkSelectedItemsAsThreat,
' MarkAllAsThreat or DeleteAllItems. Those methods return early when OnWindowThread returns True,
' walk lvQDetections under _listLock, post a label update and call saveQuarantineListState.
' Handlers such as OnMonitoringStarted, OnUpdateStarted and OnUpdateFinished switch matching
' controls and push timestamped messages through Engine.NewMessage. PrepareScan records
' _scanStartTime, which UpdateElapsedLabel later subtracts from Now, so it must run before a
' scan's labels are refreshed.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Management
Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.Globalization
Imports BELRITECPCMed

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks the selected detections as threats.  
    ''' Used in the File Manager.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()>
    Public Sub MarkSelectedItemsAsThreat()
        ' The rest of the method runs only when OnWindowThread returns False; when it returns True
        ' the method exits at once without touching the list, the label or the saved state.
        If OnWindowThread(AddressOf MarkSelectedItemsAsThreat) Then Return
        ' DeleteAllItems and MarkAllAsThreat take the same _listLock, so marking and deleting
        ' never walk lvQDetections at the same time.
        SyncLock _listLock
            For Each itemDetection As ListViewItem In lvQDetections.Items
                ' Marks the following Try as a constrained execution region, which the
                ' PrePrepareMethod attribute prepares ahead of time; it is called once per item.
                System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions()
                Try
                    ' Only checked rows are copied; an exception from CopyDetection for one row is
                    ' logged at Information level and the loop moves to the next row.
                    If itemDetection.Checked Then
                        CopyDetection(itemDetection)
                    End If
                Catch ex As Exception
                    ' log error
                    AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
                End Try
            Next
        End SyncLock
        ' A worker thread starts this method, which goes on on the window's thread; the label
        ' update is posted with BeginInvoke. It is posted after the lock is released and does not wait for
        ' the label to change.
        quarantineLabel.BeginInvoke(_activityLabelCallback, New Object() {_quarantinedCountText & EncodedStrings.DecodeString(-393479660) & AppContext.Services().GetString(EncodedStrings.DecodeString(-393510054))})
        ' Pumps pending window messages so the posted label update can be drawn before the
        ' quarantine list is saved.
        Application.DoEvents()

        ' save the quarantine list
        saveQuarantineListState()
    End Sub

    ''' <summary>
    ''' Sets the text of the title label to the value of strText.
    ''' </summary>
    ''' <param name="strText">The new title</param>
    ''' <remarks>Used to set the title of the Main Form from outside.</remarks>
    Public Sub SetFormTitle(ByVal strText As String)
        ' There is no thread switch here, so a caller on another thread must marshal to the
        ' window's thread before calling.
        TitleLabel.Text = strText
    End Sub

    ''' <summary>
    ''' Sets the text on the Activity Label.
    ''' </summary>
    ''' <param name="strText">The text to display</param>
    ''' <remarks>Used to read the progress of the form.</remarks>
    Public Sub SetActivityLabel(ByVal strText As String)
        ' The same rule as SetFormTitle holds: callers must already be on the window's thread.
        quarantineLabel.Text = strText
    End Sub

    ''' <summary>
    ''' Deletes all the detections from the list.
    ''' Used in the File Manager
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteAllItems()
        If OnWindowThread(AddressOf DeleteAllItems) Then Return
        SyncLock _listLock
            ' Enumerates a copy of the items, so the loop still works if deleteListItem removes
            ' rows from lvQDetections.Items; enumerating the live collection while it changes
            ' would throw InvalidOperationException.
            For Each itemDetection As ListViewItem In New ArrayList(lvQDetections.Items)
                deleteListItem(itemDetection)
            Next
        End SyncLock
        ' _afterDeleteDelegate is posted to the window's message queue and not waited for.
        Me.BeginInvoke(_afterDeleteDelegate)
        Application.DoEvents()

        ' save the quarantine list
        saveQuarantineListState()
        ' Checked after saving; only a list that ended empty triggers _emptyListDelegate, which is
        ' invoked asynchronously with no callback and no state.
        If lvQDetections.Items.Count = 0 Then
            _emptyListDelegate.BeginInvoke(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Marks all the detections as threats.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MarkAllAsThreat()
        If OnWindowThread(AddressOf MarkAllAsThreat) Then Return
        ' As in MarkSelectedItemsAsThreat, one failing item is logged and the loop goes on.
        SyncLock _listLock
            ' Unlike MarkSelectedItemsAsThreat, every row is copied whatever its check box shows.
            For Each itemDetection As ListViewItem In lvQDetections.Items
                Try
                    CopyDetection(itemDetection)
                Catch ex As Exception
                    ' Failures here are logged at Error level, where the selected-items path logs
                    ' at Information.
                    AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Error, EncodedStrings.DecodeString(-393505657))
                End Try
            Next
        End SyncLock
        quarantineLabel.BeginInvoke(_activityLabelCallback, New Object() {_quarantinedCountText & EncodedStrings.DecodeString(-393507244) & AppContext.Services().GetString(EncodedStrings.DecodeString(-393510054))})
        Application.DoEvents()

        ' save the quarantine list
        saveQuarantineListState()
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteAll.Click
        Try
            ' Runs the delete on a new thread so the click returns at once, and IsBackground lets
            ' the process exit without waiting for it. Only failures to create or start the thread
            ' are caught here; exceptions inside DeleteAllItems are raised on the other thread.
            Dim worker As New Thread(AddressOf DeleteAllItems)
            worker.IsBackground = True
            worker.Start()
        Catch ex As Exception
            AppContext.Services().Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub btnMarkSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMarkSelected.Click
        Try
            ' Same pattern as btnDeleteAll_Click, for the checked rows only.
            Dim worker As New Thread(AddressOf MarkSelectedItemsAsThreat)
            worker.IsBackground = True
            worker.Start()
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub btnMarkAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMarkAll.Click
        Try
            ' Same pattern, marking every row.
            Dim worker As New Thread(AddressOf MarkAllAsThreat)
            worker.IsBackground = True
            worker.Start()
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' Launches the help file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The first string names the file or program to open and the second is passed as its
            ' arguments; a failure to start it is logged, not shown to the user.
            System.Diagnostics.Process.Start(EncodedStrings.DecodeString(-393483235), EncodedStrings.DecodeString(-393483249))
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub LogScanTime()
        ' The timestamp line goes in front of the existing log text, so the newest entry is at the
        ' top; the date format and the culture come from encoded strings.
        LogTextBox.Text = EncodedStrings.DecodeString(-393482768) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))) & EncodedStrings.DecodeString(-393508916) & LogTextBox.Text
    End Sub

    Private Sub OnMonitoringStarted()
        ' A message is posted first, then Start is disabled and Stop enabled, so only the valid
        ' action can be clicked.
        Engine.NewMessage(EncodedStrings.DecodeString(-393482809) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
        StartMonitorButton.Enabled = False
        StopMonitorButton.Enabled = True
        btnDMStopMe.Visible = True
        StartMonitorMenuItem.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub OnMonitoringMessage()
        Engine.NewMessage(EncodedStrings.DecodeString(-393482837) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
        Application.DoEvents()
    End Sub

    Private Sub OnMonitoringStopped()
        ' Mirror of OnMonitoringStarted: each control goes back to the opposite state.
        Engine.NewMessage(EncodedStrings.DecodeString(-393482894) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
        StartMonitorButton.Enabled = True
        StopMonitorButton.Enabled = False
        btnDMStopMe.Visible = False
        StartMonitorMenuItem.Visible = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Stops the drive monitoring process
    ''' </summary>
    ''' <remarks>Stops the watchers</remarks>
    Private Sub btnDMStopMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the monitoring buttons are switched here. StartMonitorButton and StopMonitorButton are changed
        ' by OnMonitoringStopped.
        Engine.StopDriveMonitoring()

        ' enable/disable buttons
        btnDMStopMe.Visible = False
        StartMonitorMenuItem.Visible = True
    End Sub

    ''' <summary>
    ''' Starts the drive monitoring process.
    ''' </summary>
    ''' <remarks>Starts the watcher(s)</remarks>
    Private Sub btnDMStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the monitoring buttons are switched here. StartMonitorButton and StopMonitorButton are changed
        ' by OnMonitoringStarted.
        Engine.StartDriveMonitoring()

        ' enable/disable buttons
        btnDMStopMe.Visible = True
        StartMonitorMenuItem.Visible = False
    End Sub

    ''' <summary>
    ''' Launches the drive watcher window.
    ''' </summary>
    ''' <param name="sender">The win32 form object.</param>
    ''' <param name="e">The event point</param>
    ''' <remarks></remarks>
    Private Sub btnDriveWatcher_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' ShowDriveWatcher already logs its own exceptions, so this outer handler only sees
            ' failures that escape it.
            ShowDriveWatcher()
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub ShowDriveWatcher()
        Try
            ' Show with an owner keeps the window modeless but owned by this form, so it stays
            ' above it and is minimized and closed with it.
            AppContext.Forms().DriveWatcher().Show(Me)
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' Displays the updates form and all its content.
    ''' </summary>
    ''' <param name="sender">The form object which invokes this procedure</param>
    ''' <param name="e">Holds the event state</param>
    ''' <remarks></remarks>
    Private Sub btnUpdates_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Passes the engine's current signature count to the updates form.
            AppContext.Forms().Updates().ShowSignatureCount(Engine.SignatureCount)
        Catch ex As Exception
            AppContext.Services().Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub OnUpdateCheck()
        ' Same message pattern as the monitoring handlers: a prefix plus Now in the shared format
        ' and culture.
        Engine.NewMessage(EncodedStrings.DecodeString(-393482938) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Creates an SHA512 of the program executable.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDiagnostics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DiagnosticsToolStripMenuItem.Click
        ' The report name joins ReportFolder, a prefix, the default text of Now after three
        ' substitutions or removals, and a suffix; the timestamp makes each run's file name
        ' differ.
        LogFileName = ReportFolder & EncodedStrings.DecodeString(-393509683) & Now.ToString().Replace(EncodedStrings.DecodeString(-393479511), EncodedStrings.DecodeString(-393479535)).Replace(EncodedStrings.DecodeString(-393479527), EncodedStrings.DecodeString(-393479535)).Replace(EncodedStrings.DecodeString(-393510363), String.Empty) & EncodedStrings.DecodeString(-393479551)
        ' Saves the results list to that file before any check runs.
        _appHelper.saveListViewData(ResultsListView, LogFileName)
        ' Each check result is placed above the existing log text, so the database verification
        ' line ends up above the file hash line.
        LogTextBox.Text = EncodedStrings.DecodeString(-393482976) & FileExistsWithValidHash(EncodedStrings.DecodeString(-393482991)).ToString() & EncodedStrings.DecodeString(-393508916) & LogTextBox.Text
        LogTextBox.Text = EncodedStrings.DecodeString(-393483007) & Engine.VerifyDownloadedDB(EncodedStrings.DecodeString(-393482991)).ToString() & EncodedStrings.DecodeString(-393508916) & LogTextBox.Text
        SetStatusText(EncodedStrings.DecodeString(-393482502))
        ' Reads the whole file under the startup path into memory with one Read call; the array
        ' bound CInt(fs.Length) - 1 gives exactly fs.Length bytes, e.g. a 2048-byte file fills
        ' indices 0 to 2047.
        Dim fs As New FileStream(Application.StartupPath & EncodedStrings.DecodeString(-393507582), FileMode.Open, FileAccess.Read)
        If fs IsNot Nothing Then
            Dim bytes As Byte() = New Byte(CInt(fs.Length) - 1) {}
            fs.Read(bytes, 0, bytes.Length)
            fs.Close()
            Dim hashHelper As New BELRITECPCMed.Helper()
            ' The SHA-512 hash is posted as a message and also copied to the clipboard.
            Engine.NewMessage(hashHelper.GetSHA512Hash(bytes))
            Clipboard.SetDataObject(hashHelper.GetSHA512Hash(bytes))
        End If
        Dim result As Activation.ActivationResult = Nothing
        ' Both activation steps run every time, and each shows a message box on success and on
        ' failure; when Initialize succeeds, the result's own name is shown.
        result = Activation.Initialize()
        If result <> Activation.ActivationResult.ADP_SUCCESS Then
            MsgBox(EncodedStrings.DecodeString(-393482540))
        Else
            MsgBox(result.ToString() & EncodedStrings.DecodeString(-393482579))
        End If
        ' Authorization uses the code returned by GetMachineCode and counts as passed only on
        ' ADP_AUTHORIZED.
        result = Activation.Authorize(Activation.GetMachineCode())
        If result <> Activation.ActivationResult.ADP_AUTHORIZED Then
            MsgBox(EncodedStrings.DecodeString(-393482631))
        Else
            MsgBox(EncodedStrings.DecodeString(-393482668))
        End If
    End Sub

    Private Sub OnDatabaseReloaded(ByVal message As String)
        ResetUpdatePanel()
        ' Unlike the other handlers, this uses the default, culture-dependent text of Now.
        Engine.NewMessage(EncodedStrings.DecodeString(-393482682) & Now.ToString())
    End Sub

    Private Sub RunAtStartupCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Logs the new checked state before the startup entry is changed.
        AppContext.Services().Log(EncodedStrings.DecodeString(-393482734), RunAtStartupCheckBox.Checked)
        If RunAtStartupCheckBox.Checked Then
            ' The command text comes from a format string with the executable path as its
            ' argument.
            Dim command As String = String.Format(EncodedStrings.DecodeString(-393482741), Application.ExecutablePath)
            StartupRegistry.SetEntry(EncodedStrings.DecodeString(-393482245), EncodedStrings.DecodeString(-393482269), EncodedStrings.DecodeString(-393482291), command)
        Else
            ' The two-argument overload is called, with no command.
            StartupRegistry.SetEntry(EncodedStrings.DecodeString(-393482245), EncodedStrings.DecodeString(-393482269))
        End If
    End Sub

    ''' <summary>
    ''' Updates the malware definitions.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoUpdatesHere(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The reboot happens only when UpdateDBFile returns True. An exception from the
            ' update or the reboot is logged.
            If Engine.UpdateDBFile(EncodedStrings.DecodeString(-393482991)) Then
                Engine.Reboot()
            End If
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Error, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the computer.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Reboot(ByVal sender As Object, ByVal e As EventArgs) Handles Button16.Click
        Try
            Engine.Reboot()
        Catch ex As Exception
            AppContext.Services().Log(ex.ToString, EncodedStrings.DecodeString(-393505632), Diagnostics.EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub OnUpdateStarting(ByVal message As String)
        Engine.NewMessage(EncodedStrings.DecodeString(-393482348) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
        Application.DoEvents()
    End Sub

    Private Sub PrepareScan()
        _scanStartTime = Now
        ' The bar's maximum is twice the drive count plus two, e.g. 3 drives give a range of 0 to
        ' 8, and the first step is shown at once.
        Engine.SetProgressBar(0, DriveInfo.GetDrives().Length * 2 + 2)
        Engine.UpdateProgress(1)
        ' The Tag marks the button's new state; Text is set twice and the button ends up showing
        ' _confirmText.
        StartStopScanButton.Tag = EncodedStrings.DecodeString(-393479516)
        StartStopScanButton.Text = EncodedStrings.DecodeString(-393482374)
        StartStopScanButton.Text = _confirmText
        btnPauseScan.Enabled = True
        ' Clears the results of the previous scan.
        ResultsListView.Items.Clear()
    End Sub

    Public Sub StartMarquee()
        MarqueeProgressBar.Step = 30
        MarqueeProgressBar.Style = ProgressBarStyle.Marquee
        ' Starts from _progressValue, which StopMarquee resets to 0.
        MarqueeProgressBar.Value = _progressValue
        MarqueeProgressBar.MarqueeAnimationSpeed = 50
        MarqueeProgressBar.Visible = True
        Application.DoEvents()
    End Sub

    Public Sub PauseMarquee()
        ' A speed of 0 halts the animation without hiding the bar or changing its style.
        MarqueeProgressBar.MarqueeAnimationSpeed = 0
        Application.DoEvents()
    End Sub

    Public Sub ResumeMarquee()
        ' Restores the same speed that StartMarquee sets.
        MarqueeProgressBar.MarqueeAnimationSpeed = 50
        Application.DoEvents()
    End Sub

    Public Sub StopMarquee()
        MarqueeProgressBar.Step = 30
        ' Returns to Blocks style and hides the bar, ready for the next StartMarquee.
        MarqueeProgressBar.Style = ProgressBarStyle.Blocks
        _progressValue = 0
        MarqueeProgressBar.Value = 0
        MarqueeProgressBar.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Shown modally with this form as owner, so the main window is blocked until the dialog
        ' closes; it is disposed then.
        Using dialog As New OptionsDialog(Engine)
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The body is empty, so any event wired to it has no effect.
    ''' </summary>
    Private Sub onEmptyEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub onFormResize(ByVal sender As Object, ByVal e As EventArgs)
        ' Keeps the window at least 800 by 640; setting Width or Height here raises Resize again,
        ' but that second pass finds the size within limits and changes nothing.
        If Me.Width < 800 Then
            Me.Width = 800
        End If
        If Me.Height < 640 Then
            Me.Height = 640
        End If
    End Sub

    Private Sub onToggleMenuItems(ByVal sender As Object, ByVal e As EventArgs)
        ' After this the hide command is offered and the show command is not.
        menuItemShow.Visible = False
        menuItemHide.Visible = True
    End Sub

    Private Sub carefulSystemAnalysisMode(ByVal sender As Object, ByVal e As EventArgs) Handles SearchToolStripMenuItem.Click
        ' Each scan mode handler takes the same steps: set the mode, show Maximum minus the juice
        ' value on each bar (e.g. a maximum of 100 and ScanJuice of 30 give 70), write the drive
        ' value as text and speak a message. A result outside a bar's range makes the Value
        ' assignment throw ArgumentOutOfRangeException.
        Engine.ScanMode = ScanMode.CAREFUL_MODE
        ProgressBarMain.Value = ProgressBarMain.Maximum - Engine.ScanJuice
        DriveScanProgressBar.Value = DriveScanProgressBar.Maximum - Engine.DriveScanJuice
        ' The numeric value is converted to text implicitly.
        lblDrivePercent.Text = Engine.DriveScanJuice
        Engine.Speak(EncodedStrings.DecodeString(-393482390))
    End Sub

    Private Sub thoroughSystemAnalysisMode(ByVal sender As Object, ByVal e As EventArgs) Handles ConfigureToolStripMenuItem1.Click
        ' Same steps as carefulSystemAnalysisMode, for thorough mode.
        Engine.ScanMode = ScanMode.THOROUGH_MODE
        ProgressBarMain.Value = ProgressBarMain.Maximum - Engine.ScanJuice
        DriveScanProgressBar.Value = DriveScanProgressBar.Maximum - Engine.DriveScanJuice
        lblDrivePercent.Text = Engine.DriveScanJuice
        Engine.Speak(EncodedStrings.DecodeString(-393482422))
    End Sub

    Private Sub normalSystemAnalysisMode(ByVal sender As Object, ByVal e As EventArgs) Handles AddConstraintToolStripMenuItem1.Click
        ' Same steps, for normal mode.
        Engine.ScanMode = ScanMode.NORMAL_MODE
        ProgressBarMain.Value = ProgressBarMain.Maximum - Engine.ScanJuice
        DriveScanProgressBar.Value = DriveScanProgressBar.Maximum - Engine.DriveScanJuice
        lblDrivePercent.Text = Engine.DriveScanJuice
        Engine.Speak(EncodedStrings.DecodeString(-393482461))
    End Sub

    Private Sub quickSystemAnalysisMode(ByVal sender As Object, ByVal e As EventArgs) Handles ConstraintsToolStripMenuItem.Click
        ' Same steps, for quick mode.
        Engine.ScanMode = ScanMode.QUICK_MODE
        ProgressBarMain.Value = ProgressBarMain.Maximum - Engine.ScanJuice
        DriveScanProgressBar.Value = DriveScanProgressBar.Maximum - Engine.DriveScanJuice
        lblDrivePercent.Text = Engine.DriveScanJuice
        Engine.Speak(EncodedStrings.DecodeString(-393482468))
    End Sub

    Private Sub passiveSystemAnalysisMode(ByVal sender As Object, ByVal e As EventArgs) Handles NotificationToolStripMenuItem.Click
        ' Same steps, for passive mode.
        Engine.ScanMode = ScanMode.PASSIVE_MODE
        ProgressBarMain.Value = ProgressBarMain.Maximum - Engine.ScanJuice
        DriveScanProgressBar.Value = DriveScanProgressBar.Maximum - Engine.DriveScanJuice
        lblDrivePercent.Text = Engine.DriveScanJuice
        Engine.Speak(EncodedStrings.DecodeString(-393484044))

    End Sub

    Private Sub btnWebsite_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opened through the shell with no exception handling, so a failure reaches the caller of
        ' the click event.
        System.Diagnostics.Process.Start(EncodedStrings.DecodeString(-393484087))
    End Sub

    Private Sub btnSupport_Click(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start(EncodedStrings.DecodeString(-393484149))
    End Sub

    Private Sub DefinitionUpdatesComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' CInt needs the selected item to be numeric; the setting is saved before ApplySchedule
        ' runs.
        AppSettings.Instance().DefinitionUpdates = CInt(DefinitionUpdatesComboBox.SelectedItem)
        AppSettings.Instance().Save()
        ApplySchedule()
    End Sub

    Private Sub CompleteScanPeriodCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FoundHereCombo.SelectedIndexChanged
        ' For the one interval value that needs a start date, the picker and its label are shown;
        ' for the others they are hidden and the picker's current value is stored as the start
        ' date.
        If cmbCompleteScanInterval.SelectedItem = EncodedStrings.DecodeString(-393484490) Then
            dateCompleteSystemScanStartingFrom.Visible = True
            StartDateLabel.Visible = True
        Else
            dateCompleteSystemScanStartingFrom.Visible = False
            StartDateLabel.Visible = False
            AppSettings.Instance().CompleteSystemScanStartingFrom = dateCompleteSystemScanStartingFrom.Value
        End If
        ' The interval itself is stored in every case, then saved and applied.
        AppSettings.Instance().CompleteSystemScanPeriod = CStr(cmbCompleteScanInterval.SelectedItem)
        AppSettings.Instance().Save()
        ApplySchedule()
    End Sub

    Private Sub CompleteScanTimeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Stores the selected time as text; a null SelectedItem would throw here.
        AppSettings.Instance().CompleteSystemScanTime = cmbTimeOfDay.SelectedItem.ToString()
        AppSettings.Instance().Save()
        ApplySchedule()
    End Sub

    Private Sub onScheduledEvent(ByVal sender As Object, ByVal e As Schedule.ScheduledEventArgs) Handles seScheduleTimer.Elapsed, seUpdateTimer.Elapsed
        ' Logs the event time and arguments for both timers.
        Engine.NewMessage(EncodedStrings.DecodeString(-393484212) & CStr(e.EventTime) & EncodedStrings.DecodeString(-393484225) & e.ToString())
        ' In VB both statements after Then belong to the Then part. For the schedule timer,
        ' PrepareScan runs synchronously on the window's thread through Invoke, so the progress
        ' bar and start time are set before StartScan begins on this thread; any other sender goes
        ' to onRefreshRequested.
        If sender Is seScheduleTimer Then Invoke(New MethodInvoker(AddressOf PrepareScan)) : Engine.StartScan() Else onRefreshRequested(sender, e)
    End Sub

    Private Sub onScheduleError(ByVal sender As Object, ByVal e As Schedule.ExceptionEventArgs) Handles seScheduleTimer.Error, seUpdateTimer.Error
        ' Errors from either timer are only reported as messages, not rethrown.
        Engine.NewMessage(EncodedStrings.DecodeString(-393484212) & CStr(e.EventTime) & EncodedStrings.DecodeString(-393507244) & e.Error.ToString())
    End Sub

    Private Sub btnOnlineHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start(EncodedStrings.DecodeString(-393484256))
    End Sub

    Private Sub btnStopEngine_Click(ByVal sender As Object, ByVal e As EventArgs)
        Engine.StopEngine()
    End Sub

    Private Sub btnStartEngine_Click(ByVal sender As Object, ByVal e As EventArgs)
        Engine.StartEngine()
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()>
    Public Sub RefreshScanLabels()
        Try
            ' Does nothing unless Engine exists and a scan is running. BeginInvoke lets this be
            ' called from a non-UI thread.
            If Engine IsNot Nothing AndAlso Engine.doingScan Then
                ' Both updates are posted to the window's queue, and neither call waits for the
                ' label to change.
                ElapsedTimeLabel.BeginInvoke(_elapsedLabelCallback)
                FileCountLabel.BeginInvoke(_fileCountLabelCallback)
                Application.DoEvents()
            End If
        Catch ex As Exception
            AppContext.Services().Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()>
    Private Sub UpdateElapsedLabel()
        ' Elapsed time is Now minus the _scanStartTime set by PrepareScan, e.g. a start at
        ' 10:00:00 read at 10:02:30 passes a TimeSpan of 2 minutes 30 seconds to TimeSpanInWords.
        ElapsedTimeLabel.Text = _elapsedTimeText & EncodedStrings.DecodeString(-393479660) & BELRITECPCMed.Helper.TimeSpanInWords(Now - _scanStartTime)
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()>
    Private Sub UpdateFileCountLabel()
        ' Shows the scanned count and the total with a separator between them, e.g. 120 of 500
        ' files.
        FileCountLabel.Text = _filesScannedText & EncodedStrings.DecodeString(-393479660) & CStr(Engine.ScanFileCount) & EncodedStrings.DecodeString(-393483830) & CStr(Engine.ScanFileTotal)
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()>
    Private Sub UpdateScanRateLabel()
        ' Shows the engine's per-minute scan rate in the header label.
        HeaderLabel.Text = EncodedStrings.DecodeString(-393483856) & CStr(Engine.ScanRatePerMinute)
    End Sub

    Private Sub AppendScanLog(ByVal message As String, ByVal details As String)
        ' Pumps messages before and after the write so the window stays responsive while scan
        ' messages arrive.
        Application.DoEvents()
        ' _logScanMessages is set only from LogScanMessagesMenuItem's checked state, so that menu item decides
        ' whether scan messages are logged. New text is placed above the older log.
        If _logScanMessages Then
            LogTextBox.Text = message & EncodedStrings.DecodeString(-393508916) & details & LogTextBox.Text
        End If
        Application.DoEvents()
    End Sub

    Private Sub LogScanMessagesMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' This is the only writer of the flag that AppendScanLog reads.
        _logScanMessages = LogScanMessagesMenuItem.Checked
    End Sub

    Private Sub OnUpdateFinished(ByVal message As String)
        ' Mirror of OnUpdateStarted; StopButton's Tag and Text get the same string.
        UpdateBusyPictureBox.Visible = False
        UpdateBusyLabel.Visible = False
        StartButton.Enabled = True
        StopButton.Enabled = False
        StopButton.Tag = EncodedStrings.DecodeString(-393508107)
        StopButton.Text = EncodedStrings.DecodeString(-393508107)
        ' The message is spoken and also put at the top of the update log.
        Engine.Speak(message)
        UpdateLogTextBox.Text = message & EncodedStrings.DecodeString(-393508916) & UpdateLogTextBox.Text
        Application.DoEvents()
    End Sub

    Private Sub OnUpdateStarted()
        ' Start is disabled and Stop enabled, so only stopping is offered while the update runs,
        ' and the busy indicator is shown.
        StartButton.Enabled = False
        StopButton.Enabled = True
        UpdateBusyPictureBox.Visible = True
        UpdateBusyLabel.Visible = True
        Application.DoEvents()
    End Sub
End Class
