' Handles the quarantine list, status log text, update download progress, scan scheduling choices
' and CPU/RAM gauges for the main window. Button handlers start background threads that call the
' parameterless delete and restore methods; each of those passes itself to OnWindowThread and
' returns at once when that call gives True, so the list work runs only in the call that gets
' False. Delete and restore walk a copy of lvwQuarantine.Items, adjust two counters kept in
' logger.AppSetting, refresh their labels and then persist the list through _listViewHelper. Log
' lines are prepended, so the newest entry always sits at the top of LogTextBox.
Imports System.ComponentModel
Imports BELRITECPCMed
Imports System.Threading
Imports System.IO
Imports Microsoft.Win32
Imports System.Management
Imports System.Xml.Serialization
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the quarantine list to a file in the quarantine folder; used by both save methods
    ''' below.
    ''' </summary>
    Private _listViewHelper As New BELRITECPCMed.Helper
    ''' <summary>
    ''' Set by StartTimer to the moment a timed run begins.
    ''' </summary>
    Private _timerStartTime As DateTime
    Private _noNewDBButtonText As String
    Private _newDBButtonText As String
    ''' <summary>
    ''' Mirrors the traffic-logging menu check; HandleMessage reads it and LogTraffic writes it.
    ''' </summary>
    Private _logTraffic As Boolean

    ''' <summary>
    ''' Writes the same list to the same file name as SaveQuarantineListView.
    ''' </summary>
    Public Sub SaveDetectedListView()
		_listViewHelper.saveListViewData(lvwQuarantine, Engine.GeneralSettings.QuarantineFolder & getlv(-1588582506))
	End Sub

    Public Sub SaveQuarantineListView()
		_listViewHelper.saveListViewData(lvwQuarantine, Engine.GeneralSettings.QuarantineFolder & getlv(-1588582506))
	End Sub

    ''' <summary>
    ''' Runs the work on a background thread so the click returns at once; IsBackground lets the
    ''' process exit without waiting for it.
    ''' </summary>
    Private Sub DeleteSelectedQuarantineFiles(ByVal sender As Object, ByVal e As EventArgs) Handles updateOnlineButton.Click
		Dim bgThread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.DeleteSelectedQuarantineFiles)
		bgThread.IsBackground = True
		bgThread.Start()
	End Sub

    Public Sub DeleteSelectedQuarantineFiles()
		If OnWindowThread(AddressOf DeleteSelectedQuarantineFiles) Then Return
		' The loop walks an ArrayList copy because removing items from lvwQuarantine.Items while
		' enumerating that collection would throw.
		For Each Item As ListViewItem In New ArrayList(lvwQuarantine.Items)
			If Item.Checked Then
				' Column 1 holds the path passed to the engine; the row is removed only when
				' DeleteFile reports success, so failed deletions stay listed and checked.
				If Engine.DeleteFile(Item.SubItems(1).Text) Then
					lvwQuarantine.Items.Remove(Item)
					' Each successful delete raises one counter and lowers the other by one;
					' restore lowers only the second.
					logger.AppSetting(getlv(-1588592198)) += 1
					logger.AppSetting(getlv(-1588592238)) -= 1
					' Lets the list repaint after each removal so progress is visible during long
					' runs.
					Application.DoEvents()
				End If
			End If
		Next
		lblQDeleted.Text = getlv(-1588582430) & logger.AppSetting(getlv(-1588592198))
		QuarantineLabel.Text = getlv(-1588582598) & logger.AppSetting(getlv(-1588592238))
		SaveQuarantineListView()
		' An empty list is hidden rather than shown blank.
		If lvwQuarantine.Items.Count = 0 Then lvwQuarantine.Visible = False
	End Sub

    Public Sub RestoreSelectedQuarantineFiles()
		If OnWindowThread(AddressOf RestoreSelectedQuarantineFiles) Then Return
		' Drive monitoring stays off for the whole loop; the per-item Try lets the loop reach
		' StartDriveMonitoring even when an item throws.
		Engine.StopDriveMonitoring()
		For Each Item As ListViewItem In New ArrayList(lvwQuarantine.Items)
            Try
                If Item.Checked Then
                    ' Restores only when nothing exists yet at the column 3 path; otherwise the
                    ' user is told and the row stays in the list.
                    If File.Exists(Item.SubItems(3).Text) = False Then
                        If Engine.RestoreFileFromQuarantine(Item.SubItems(3).Text, Item.SubItems(1).Text) Then
                            lvwQuarantine.Items.Remove(Item)
                            logger.AppSetting(getlv(-1588592238)) -= 1
                            Application.DoEvents()
                        End If
                    Else
                        MsgBox(getlv(-1588576544))
                    End If
                    Application.DoEvents()
                End If
            Catch ex As Exception
                ' The exception is logged and the loop moves on to the next checked item.
                logger.WriteLogEntry(ex.ToString, getlv(-1588590554), EventLogEntryType.Information, getlv(-1588590561))
            End Try
        Next
        Engine.StartDriveMonitoring()
        ' Only the remaining-count label changes; restoring does not touch the deleted count.
        QuarantineLabel.Text = getlv(-1588582598) & logger.AppSetting(getlv(-1588592238))
        Application.DoEvents()
		SaveQuarantineListView()
    End Sub

    Public Sub DeleteQuarantineFiles()
		If OnWindowThread(AddressOf DeleteQuarantineFiles) Then Return
		' Unlike the selected variant, every row is deleted whether checked or not.
		For Each Item As ListViewItem In New ArrayList(lvwQuarantine.Items)
			If Engine.DeleteFile(Item.SubItems(1).Text) Then
				lvwQuarantine.Items.Remove(Item)
				logger.AppSetting(getlv(-1588592198)) += 1
				logger.AppSetting(getlv(-1588592238)) -= 1
				Application.DoEvents()
			End If
		Next
		lblQDeleted.Text = getlv(-1588582430) & logger.AppSetting(getlv(-1588592198))
		QuarantineLabel.Text = getlv(-1588582598) & logger.AppSetting(getlv(-1588592238))
		Application.DoEvents()
		SaveQuarantineListView()
		If lvwQuarantine.Items.Count = 0 Then lvwQuarantine.Visible = False
	End Sub

    Public Sub RestoreQuarantineFiles()
		If OnWindowThread(AddressOf RestoreQuarantineFiles) Then Return
		Engine.StopDriveMonitoring()
		' Restores every row; rows whose target path already exists are logged with both paths
		' instead of prompting, so a full restore runs without dialogs.
		For Each Item As ListViewItem In New ArrayList(lvwQuarantine.Items)
			If File.Exists(Item.SubItems(3).Text) = False Then
				If Engine.RestoreFileFromQuarantine(Item.SubItems(3).Text, Item.SubItems(1).Text) Then
					lvwQuarantine.Items.Remove(Item)
					logger.AppSetting(getlv(-1588592238)) -= 1
					Application.DoEvents()
				End If
            Else
                logger.WriteLogEntry(getlv(-1588576750) & Item.SubItems(1).Text & getlv(-1588576650) & Item.SubItems(3).Text & getlv(-1588576686), getlv(-1588590554), EventLogEntryType.Information, getlv(-1588590561))
            End If
		Next
        Engine.StartDriveMonitoring()
        QuarantineLabel.Text = getlv(-1588582598) & logger.AppSetting(getlv(-1588592238))
        Application.DoEvents()
		SaveQuarantineListView()
	End Sub

    ''' <summary>
    ''' Both the button and the purge menu item start the full delete on a background thread.
    ''' </summary>
    Private Sub DeleteQuarantineFiles(ByVal sender As Object, ByVal e As EventArgs) Handles updateThreatButton.Click, PurgeDataToolStripMenuItem.Click
		Dim bgThread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.DeleteQuarantineFiles)
		bgThread.IsBackground = True
		bgThread.Start()
	End Sub

    Private Sub RestoreSelectedQuarantineFiles(ByVal sender As Object, ByVal e As EventArgs) Handles ChangeRulerButton.Click
		' The Try covers only creating and starting the thread; exceptions inside the restore run
		' are handled there.
		Try
			Dim bgThread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.RestoreSelectedQuarantineFiles)
			bgThread.IsBackground = True
			bgThread.Start()
		Catch ex As Exception
			logger.WriteLogEntry(ex.ToString, getlv(-1588590554), EventLogEntryType.Information, getlv(-1588590561))
		End Try
	End Sub

    Private Sub RestoreQuarantineFiles(ByVal sender As Object, ByVal e As EventArgs) Handles newConstraintButton.Click
		Dim bgThread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.RestoreQuarantineFiles)
		bgThread.IsBackground = True
		bgThread.Start()
	End Sub

    Private Sub Update_Drives(ByVal sender As Object, ByVal e As EventArgs)
		Try
			' Starts an external process with a looked-up file and arguments; a failed start is
			' logged, not shown.
			System.Diagnostics.Process.Start(getlv(-1588576333), getlv(-1588576347))
		Catch ex As Exception
			logger.WriteLogEntry(ex.ToString, getlv(-1588590554), EventLogEntryType.Information, getlv(-1588590561))
		End Try
	End Sub

    Private Sub updateLogHeader()
		' Each header line is the text, the current time and a separator put in front of the whole
		' existing log, so the log is rewritten in full each time.
		LogTextBox.Text = getlv(-1588576364) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
	End Sub

    ''' <summary>
    ''' Sets the scan menu items to the reverse of updateLogPause: pause disabled, resume enabled,
    ''' stop shown, start hidden.
    ''' </summary>
    Private Sub updateLogHeaderStop()
		LogTextBox.Text = getlv(-1588576259) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
		PauseScanningToolStripMenuItem.Enabled = False
		ResumeScanningToolStripMenuItem.Enabled = True
		StopScanningToolStripMenuItem.Visible = True
		StartScanningToolStripMenuItem.Visible = False
		Application.DoEvents()
	End Sub

    Private Sub updateLogStart()
		LogTextBox.Text = getlv(-1588576319) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
		Application.DoEvents()
	End Sub

    Private Sub updateLogPause()
		LogTextBox.Text = getlv(-1588576490) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
		PauseScanningToolStripMenuItem.Enabled = True
		ResumeScanningToolStripMenuItem.Enabled = False
		StopScanningToolStripMenuItem.Visible = False
		StartScanningToolStripMenuItem.Visible = True
		Application.DoEvents()
	End Sub

    ''' <summary>
    ''' Stops monitoring and swaps the menu so only the start item is visible; StartScanning does
    ''' the reverse.
    ''' </summary>
    Private Sub StopScanning(ByVal sender As Object, ByVal e As EventArgs)
		Engine.StopDriveMonitoring()
		StopScanningToolStripMenuItem.Visible = False
		StartScanningToolStripMenuItem.Visible = True
	End Sub

    Private Sub StartScanning(ByVal sender As Object, ByVal e As EventArgs)
		Engine.StartDriveMonitoring()
		StopScanningToolStripMenuItem.Visible = True
		StartScanningToolStripMenuItem.Visible = False
	End Sub

    Private Sub ShowRegistrationForm(ByVal sender As Object, ByVal e As EventArgs) Handles Button20.Click, Button14.Click, LinkPaypal.LinkClicked
		Try
			' The registration form is shown modeless with this form as owner; a failure is
			' logged.
			My.Forms.RegistrationForm.Show(Me)
		Catch ex As Exception
			logger.WriteLogEntry(ex.ToString, getlv(-1588590554), EventLogEntryType.Information, getlv(-1588590561))
		End Try
	End Sub

    Private Sub OpenOptionsClick(ByVal sender As Object, ByVal e As EventArgs) Handles ConfigureToolStripMenuItem.Click
		' Using disposes the options dialog after it closes.
		Using dialog As New OptionsDialog(Engine)
			dialog.ShowDialog()
		End Using
	End Sub

    Private Sub FormRestart(ByVal sender As Object, ByVal e As EventArgs)
		Engine.Reboot()
	End Sub

    Private Sub updateLogCheck()
		LogTextBox.Text = getlv(-1588576390) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
		Application.DoEvents()
	End Sub

    Private Sub UpdateDefinitionsMenu(ByVal sender As Object, ByVal e As EventArgs)
		' Two lines are written, from the form's and the engine's VerifyDownloadedDB with the same
		' argument; because each is prepended, the engine's result ends above the form's.
		LogTextBox.Text = getlv(-1588576419) & VerifyDownloadedDB(getlv(-1588576436)).ToString & getlv(-1588583154) & LogTextBox.Text
		LogTextBox.Text = getlv(-1588580164) & Engine.VerifyDownloadedDB(getlv(-1588576436)).ToString & getlv(-1588583154) & LogTextBox.Text
	End Sub

    Private Sub UpdateDB(ByVal LocalDBFile As String)
		' Refreshes the tray text before adding a timestamped line to the log.
		UpdateTrayText()
		LogTextBox.Text = getlv(-1588580201) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
	End Sub

    Private Sub RunAtStartupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartupToolStripMenuItem.Click
		' The checked state is saved first; a checked item writes a startup entry whose command is
		' built by inserting the executable path into a format string, and an unchecked one calls
		' the two-argument SetEntry overload.
		logger.AppSetting(getlv(-1588580104)) = RunAtStartupToolStripMenuItem.Checked
		If RunAtStartupToolStripMenuItem.Checked Then
			Dim cmd As String = String.Format(getlv(-1588580141), Application.ExecutablePath)
			StartupRegistry.SetEntry(getlv(-1588580157), getlv(-1588580149), getlv(-1588580331), cmd)
		Else
			StartupRegistry.SetEntry(getlv(-1588580157), getlv(-1588580149))
		End If
	End Sub

    Private Sub UpdateTheProgram(ByVal sender As Object, ByVal e As EventArgs)
		Try
			' Reboots only when UpdateDBFile returns True; failures are logged with the Error
			' entry type rather than Information.
			If Engine.UpdateDBFile(getlv(-1588576436)) Then Engine.Reboot()
		Catch ex As Exception
			logger.WriteLogEntry(ex.ToString, getlv(-1588590554), EventLogEntryType.Error, getlv(-1588590561))
		End Try
	End Sub

    Private Sub RestartTheProgram(ByVal sender As Object, ByVal e As EventArgs)
		Try
			Engine.Reboot()
		Catch ex As Exception
			logger.WriteLogEntry(ex.ToString, getlv(-1588590554), EventLogEntryType.Information, getlv(-1588590561))
			' Unlike the other handlers, the failure is also shown to the user in full.
			MsgBox(ex.ToString)
		End Try
	End Sub

    Private Sub UpdateDefinitions(ByVal LocalDBFile As String)
		LogTextBox.Text = getlv(-1588580230) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
		Application.DoEvents()
	End Sub

    Private Sub StartTimer()
		_timerStartTime = Now
		' The progress range runs from 0 to the drive count plus two, starting at 1; with three
		' drives that is 0 to 5, value 1.
		Engine.SetProgressBar(0, DriveInfo.GetDrives.Length + 2)
		Engine.UpdateProgress(1)
	End Sub

    Private Sub HelpClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim featuresDialog As New Features(Engine)
		' The features dialog is modal and owned by this form.
		featuresDialog.ShowDialog(Me)
	End Sub

    Private Sub HelpAbout(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbout.Click
        My.Forms.AboutBox.Show(Me)
    End Sub

    ''' <summary>
    ''' Clamps each dimension separately; a 650 by 700 window becomes 700 by 700.
    ''' </summary>
    Private Sub KeepMinimumWindowSize(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Width < 700 Then
            Me.Width = 700
        End If
        If Me.Height < 640 Then
            Me.Height = 640
        End If
	End Sub

    Private Sub CabinetMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Hides the tab view and shows the cabinet panel; ShowApplication ends in the same layout.
        tabProgram.Visible = False
        pnlCabinet.Visible = True
    End Sub

    Private Sub BarGauge1_AfterDraw(ByVal sender As Object, ByVal e As EventArgs)
        ' The three AfterDraw handlers set fixed bar values of 60, 75 and 99.
        VerticalProgressBar1.Value = 60
	End Sub

    Private Sub BarGauge1_AfterDraw2(ByVal sender As Object, ByVal e As EventArgs)
        VerticalProgressBar1.Value = 75
    End Sub

    Private Sub BarGauge1_AfterDraw3(ByVal sender As Object, ByVal e As EventArgs)
        VerticalProgressBar1.Value = 99
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs)

	End Sub

    Private Sub CheckForUpdates(ByVal sender As Object, ByVal e As EventArgs)
		' Opens a looked-up target through the shell.
		Process.Start(getlv(-1588580263))
	End Sub

    Private Sub VisitWebSite(ByVal sender As Object, ByVal e As EventArgs)
		Process.Start(getlv(-1588579962))
	End Sub

    Private Sub ScheduleDefinitionsUpdateInterval(ByVal sender As Object, ByVal e As EventArgs)
		' The selected interval is converted with CInt, saved, and LoadSchedulerSettings is then
		' called so the form reflects the stored values.
		AppSettings.Settings.DefinitionUpdates = CInt(cmbUpdateInterval.SelectedItem)
		AppSettings.Settings.Save()
		LoadSchedulerSettings()
	End Sub

    Private Sub ScheduleCompleteSystemScanInterval(ByVal sender As Object, ByVal e As EventArgs)
		' Selecting the matching period shows the start slider and its label; any other period
		' hides them and saves the slider's current value as the starting point.
		If cmbCompleteScanInterval.SelectedItem = getlv(-1588577964) Then
			scrCompleteStartAt.Visible = True
			lblStarting.Visible = True
		Else
			scrCompleteStartAt.Visible = False
			lblStarting.Visible = False
			AppSettings.Settings.CompleteSystemScanStartingFrom = scrCompleteStartAt.Value
		End If
		AppSettings.Settings.CompleteSystemScanPeriod = CStr(cmbCompleteScanInterval.SelectedItem)
		AppSettings.Settings.Save()
		LoadSchedulerSettings()
	End Sub

    Private Sub ScheduleCompleteSystemScanTime(ByVal sender As Object, ByVal e As EventArgs)
		' The time of day is stored as the selected item's text.
		AppSettings.Settings.CompleteSystemScanTime = cmbTimeOfDay.SelectedItem.ToString
		AppSettings.Settings.Save()
		LoadSchedulerSettings()
	End Sub

    Private Sub logMessages(ByVal sender As Object, ByVal e As Schedule.ScheduledEventArgs)
		' Scheduled events and scheduler exceptions both go to the engine as one line: prefix,
		' event time, a separator and the details.
		Engine.NewMessage(getlv(-1588579879) & e.EventTime & getlv(-1588579894) & e.ToString)
	End Sub

    Private Sub handleExceptions(ByVal sender As Object, ByVal e As Schedule.ExceptionEventArgs)
		Engine.NewMessage(getlv(-1588579879) & e.EventTime & getlv(-1588578091) & e.Error.ToString)
	End Sub

    Private Sub ManageServices(ByVal sender As Object, ByVal e As EventArgs)
		Process.Start(getlv(-1588580035))
	End Sub

    Private Sub StopTheEngine(ByVal sender As Object, ByVal e As EventArgs)
		Engine.StopEngine()
	End Sub

    Private Sub StartTheEngine(ByVal sender As Object, ByVal e As EventArgs)
		Engine.StartEngine()
	End Sub

    ''' <summary>
    ''' The loop has no exit and no pause, so it samples continuously until the process ends.
    ''' </summary>
    Private Sub Performance_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        While (1 = 1)
            updatePerformance()
        End While
	End Sub

    ''' <summary>
    ''' CInt rounds each counter reading, so 42.6 becomes 43; a zero reading leaves the bar
    ''' unchanged and any exception, such as a value outside the bar's range, is ignored.
    ''' </summary>
    Public Sub updatePerformance()
		Try
			Dim Value As Integer = CInt(CPUCounter.NextValue)
			If Value > 0 Then pbCPU.Value = Value
		Catch ex As Exception
		End Try

		Try
			Dim RamValue As Integer = CInt(RAMCounter.NextValue)
			If RamValue > 0 Then pbRAM.Value = RamValue
		Catch ex As Exception
		End Try
	End Sub

    Private Sub HandleMessage(ByVal txt As String, ByVal detailText As String)
		Application.DoEvents()
		' Messages are written only while traffic logging is checked; LogTraffic keeps _logTraffic in step
		' with that menu item.
		If _logTraffic Then LogTextBox.Text = txt & getlv(-1588583154) & detailText & LogTextBox.Text
		' DoEvents before and after lets the window process input around each log rewrite.
		Application.DoEvents()
	End Sub

    Private Sub LogTraffic(ByVal sender As Object, ByVal e As EventArgs)
		_logTraffic = LogTrafficToolStripMenuItem.Checked
	End Sub

    Private Sub NewUpdateMessage(ByVal txt As String) Handles Engine.MessageLogged
		' Every engine message re-enables the update button.
		btnDBUpdate.Enabled = True
		' Only the newest message is shown: a growing text slows every later one.
		tbxMainDBMessages.Text = txt
	End Sub

    Private Sub nStart()
		' Disables the update button until a message, a completed download or nResumeDBU enables
		' it again.
		btnDBUpdate.Enabled = False
	End Sub

    Private Sub OnMainDownloadProgress(ByVal sender As Object, ByVal e As BELRITECPCMed.DownloadEventArgs) Handles Engine.MainDownloadProgress
		' The percent drives the bar, the status label, a prepended message line and the tray text
		' in one pass.
		pbMainDBDownload.Value = e.PercentDone
		lblMainDBDownloadProgressBarStatus.Text = e.PercentDone.ToString & getlv(-1588580025) & e.TotalFileSize.ToString & getlv(-1588580021)
		tbxMainDBMessages.Text = getlv(-1588579680) & e.PercentDone.ToString & getlv(-1588579682) & e.CurrentFileSize & tbxMainDBMessages.Text
		TrayStatusTextBox.Text = getlv(-1588579598) & e.PercentDone.ToString & getlv(-1588579619)
		Application.DoEvents()
	End Sub

    Private Sub nStartProgU()
		' Disables the program update controls until NewMessageRev, ProgInstallFinished,
		' NewMessageProgU or nResumeProgU enables them again.
		tabProgramUpdatesControls.Enabled = False
	End Sub

    Private Sub NewMessageRev(ByVal txt As String)
		tabProgramUpdatesControls.Enabled = True
		tbxProgramUpdateMessages.Text = txt & getlv(-1588583154) & tbxProgramUpdateMessages.Text
	End Sub

    Private Sub ProgDownloadEvent(ByVal sender As Object, ByVal e As BELRITECPCMed.DownloadEventArgs)
		' Same layout as the main download progress, but for the program update controls and with
		' its own tray prefix.
		pbProgramU.Value = e.PercentDone
		lblProgramUpdateBarStatus.Text = e.PercentDone.ToString & getlv(-1588580025) & e.TotalFileSize.ToString & getlv(-1588580021)
		tbxProgramUpdateMessages.Text = getlv(-1588579680) & e.PercentDone.ToString & getlv(-1588579682) & e.CurrentFileSize & tbxProgramUpdateMessages.Text
		TrayStatusTextBox.Text = getlv(-1588579643) & e.PercentDone.ToString & getlv(-1588579619)
		Application.DoEvents()
	End Sub

    Private Sub DownloadFinished(ByVal sender As Object, ByVal e As EventArgs) Handles Engine.DownloadCompleted
		btnDBUpdate.Enabled = True
		' The balloon appears only while the window is hidden; the visible window needs no notice.
		If Me.Visible = False Then TrayIcon.ShowBalloonTip(10, Application.ProductName.ToString & getlv(-1588579793), getlv(-1588579815), ToolTipIcon.Info)
		Application.DoEvents()
	End Sub

    Private Sub ProgInstallFinished(ByVal sender As Object, ByVal e As EventArgs)
		tabProgramUpdatesControls.Enabled = True
		If Me.Visible = False Then TrayIcon.ShowBalloonTip(10, Application.ProductName.ToString & getlv(-1588579731), getlv(-1588579769), ToolTipIcon.Info)
		Application.DoEvents()
	End Sub

    Private Sub HandleMessage2(ByVal targetKey As String, ByVal messageText As String)
		' The key selects which message box receives the line; a key matching neither case is
		' dropped.
		Select Case targetKey
			Case getlv(-1588578218)
				tbxMainDBMessages.Text = getlv(-1588583154) & messageText & tbxMainDBMessages.Text
			Case getlv(-1588579412)
				tbxProgramUpdateMessages.Text = getlv(-1588583154) & messageText & tbxProgramUpdateMessages.Text
		End Select
	End Sub

    Private Sub NewDBFound()
		btnProgUpdate.Tag = getlv(-1588591779)
		btnProgUpdate.Text = getlv(-1588591779)
		' Text ends up as _newDBButtonText; only Tag keeps the looked-up value.
		btnProgUpdate.Text = _newDBButtonText
		' The updates tab is disabled while a new database is reported and enabled again by
		' NewDBNotFound.
		tabUpdates.Enabled = False
	End Sub

    Private Sub NewDBNotFound()
		btnProgUpdate.Tag = getlv(-1588591767)
		btnProgUpdate.Text = getlv(-1588591767)
		' Text ends up as _noNewDBButtonText; only Tag keeps the looked-up value.
		btnProgUpdate.Text = _noNewDBButtonText
		tabUpdates.Enabled = True
	End Sub

    Private Sub updateLogHeaderSTOPQ()
		LogTextBox.Text = getlv(-1588579437) & Now.ToString & getlv(-1588583154) & LogTextBox.Text
		Application.DoEvents()
	End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
		' The trackbar works in reverse: with a minimum of 100 and a trackbar value of 30 the scan
		' value is 70.
		Engine.DriveScanJuice = Engine.DriveScanJuiceMin - DriveScanJuiceTrackBar.Value
		lblActualJuice.Text = Engine.DriveScanJuice
	End Sub

    Private Sub NewMessageDBU(ByVal txt As String)
		' The line is prepended and the update button enabled again, the same as nResumeDBU.
		tbxMainDBMessages.Text = getlv(-1588579330) & txt & tbxMainDBMessages.Text
		btnDBUpdate.Enabled = True
		Application.DoEvents()
	End Sub

    Private Sub NewMessageProgU(ByVal txt As String)
		tbxProgramUpdateMessages.Text = getlv(-1588579330) & txt & tbxProgramUpdateMessages.Text
		tabProgramUpdatesControls.Enabled = True
		Application.DoEvents()
	End Sub

    Private Sub nResumeProgU()
		tabProgramUpdatesControls.Enabled = True
		Application.DoEvents()
	End Sub

    Private Sub nResumeDBU()
		btnDBUpdate.Enabled = True
		Application.DoEvents()
	End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As CancelEventArgs)

    End Sub

    Private Sub ShowApplication(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Visible = False Then
            ' Shows the window only if hidden and restores it only if minimized, then switches to
            ' the cabinet panel.
            Me.Show()
        End If

        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = Windows.Forms.FormWindowState.Normal
        End If
        pnlCabinet.Visible = True
        tabProgram.Visible = False
    End Sub


    Private Sub CleanAndQuarantine_Click(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' LinkLabelLinkClickedEventArgs derives from EventArgs, so the cast always succeeds and
        ' the link acts like the cleanup button.
        btCleanUp_Click(sender, CType(e, EventArgs))
    End Sub

    Private Sub RegistrationLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' Forwards the link click to the same handler as the registration buttons.
        ShowRegistrationForm(sender, e)
    End Sub
End Class
