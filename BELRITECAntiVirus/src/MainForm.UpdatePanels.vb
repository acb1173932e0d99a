' Drives the main window's update, protection and scan-mode panels: engine progress events and
' button clicks arrive here, and each handler sets control visibility, button states and progress
' bars, then prepends text to a log box so the newest entry sits on top. There are two parallel
' groups. One serves the bytecode database (pbMainDBDownload, UpdateLogTextBox); the other serves
' the daily and web-safe databases (pgUpdateLast, tbxDailyDBMessages). Each group has show, reset
' and status methods that leave its check button and update button in opposite enabled states.
' Methods that may run off the form's thread queue their work through BeginInvoke callbacks, while
' the rest touch controls directly and call Application.DoEvents so changes paint during long
' work. The scan-mode menu items are kept mutually exclusive, and the chosen mode is saved to
' AppSettings only when it changes.
Imports System.Globalization
Imports System.Security.Principal
Imports System.Threading
Imports BELRITECPCMed

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

#End Region

#Region "Subs"
    ''' <summary>
    ''' Forwards a download percentage to ProgressCallback through BeginInvoke, so it may be called
    ''' from a worker thread; the callback runs later on pbDBDownload's thread. Values of zero or
    ''' below are sent as 5, so 0 or -3 show 5 while 42 shows 42.
    ''' </summary>
    Private Sub ReportProgress(ByVal progressPercent As Integer)
        Try
            If AppContext.GetCurrent().GetLevel() <> ScanState.Standard Then
                If progressPercent > 0 Then
                    DirectCast(pbDBDownload, Control).BeginInvoke(ProgressCallback, progressPercent)
                Else
                    DirectCast(pbDBDownload, Control).BeginInvoke(ProgressCallback, 5)
                End If
            Else
                If progressPercent > 0 Then
                    DirectCast(pbDBDownload, Control).BeginInvoke(ProgressCallback, progressPercent)
                Else
                    DirectCast(pbDBDownload, Control).BeginInvoke(ProgressCallback, 5)
                End If
            End If
        Catch ex As Exception
            ' Failures, such as BeginInvoke's InvalidOperationException when the control has no
            ' handle yet, are written to the event log at Information level and are not rethrown.
            AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' This is a direct assignment, so it must run on the form's thread. A value outside the bar's
    ''' Minimum..Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub UpdateProgressBar(ByVal progressPercent As Integer)
        ' update 
        pbDBDownload.Value = progressPercent
    End Sub

    Private Sub OnProgressReset(ByVal progressPercent As Integer)
        ' don't do anything
    End Sub

    Private Sub ReturnToStart()
        MainTabControl.SelectedIndex = 0
    End Sub

#End Region

#Region "Update database"

    ''' <summary>
    ''' Clears the bytecode progress and status, calls doBytecodeDBUpdate, then enables
    ''' UpdateButton. If the update call throws, UpdateButton keeps whatever state it had before.
    ''' </summary>
    Private Sub OnBytecodeUpdateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button39.Click
        Try
            ' Reset fields
            pbMainDBDownload.Value = 0
            StatusLabel.Text = String.Empty

            Engine.doBytecodeDBUpdate()
            ' now set items back
            DirectCast(UpdateButton, Control).Enabled = True
        Catch ex As Exception
            ' A SecurityException is shown to the user in SecurityPermissionDialog, owned by this
            ' form; every other exception is only logged.
            If (TypeOf ex Is Security.SecurityException) Then
                Dim dialog As SecurityPermissionDialog = New SecurityPermissionDialog()
                dialog.ShowDialog(DirectCast(ex, Security.SecurityException), Me)
            Else
                AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Puts the bytecode panel back to idle (progress icons hidden, check enabled, update
    ''' disabled), then passes the message to Engine.Speak and the log.
    ''' </summary>
    Private Sub ShowUpdateStatus(ByVal message As String)
        InfoPictureBox.Visible = False
        CountLabel.Visible = False
        DirectCast(CheckUpdateButton, Control).Enabled = True
        DirectCast(UpdateButton, Control).Enabled = False
        DirectCast(UpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(UpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        Engine.Speak(message)
        ' Prepending keeps the newest line first. The log grows with every call, since nothing
        ' here trims it.
        UpdateLogTextBox.Text = message + EncodedStrings.DecodeString(-393508916) + UpdateLogTextBox.Text
        ' DoEvents runs pending paint and input messages now, so the change shows during long
        ' work. It also means other handlers may run before this method returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The opposite of ResetUpdatePanel: check is disabled, update is enabled and the progress
    ''' icons are shown.
    ''' </summary>
    Private Sub ShowUpdatePanel()
        DirectCast(CheckUpdateButton, Control).Enabled = False
        DirectCast(UpdateButton, Control).Enabled = True

        ' Make the progress controls visible
        InfoPictureBox.Visible = True
        CountLabel.Visible = True

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Gives the same idle state as ShowUpdateStatus but without a message, and it also zeroes
    ''' pbMainDBDownload.
    ''' </summary>
    Private Sub ResetUpdatePanel()
        InfoPictureBox.Visible = False
        CountLabel.Visible = False
        DirectCast(CheckUpdateButton, Control).Enabled = True
        DirectCast(UpdateButton, Control).Enabled = False
        DirectCast(UpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(UpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        pbMainDBDownload.Value = 0
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it takes effect only once attached to an event with AddHandler.
    ''' </summary>
    Private Sub OnUpdateCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            InfoPictureBox.Visible = False
            CountLabel.Visible = False
            DirectCast(CheckUpdateButton, Control).Enabled = True
            DirectCast(UpdateButton, Control).Enabled = False
            DirectCast(UpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
            DirectCast(UpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
            ' The balloon is shown only while the form is not visible; a visible form gets no
            ' popup.
            If Not Me.Visible Then
                TrayIcon.ShowBalloonTip(10, Application.ProductName.ToString() + EncodedStrings.DecodeString(-393537602), EncodedStrings.DecodeString(-393537644), ToolTipIcon.Info)
            End If
            Application.DoEvents()
        Catch ex As Exception
            AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' Controls are set directly, so this handler relies on BytecodeDownloadProgress being raised
    ''' on the form's thread.
    ''' </summary>
    Private Sub OnDownloadProgress(ByVal sender As Object, ByVal e As DownloadEventArgs) Handles Engine.BytecodeDownloadProgress
        Try
            ' Make the progress controls visible
            InfoPictureBox.Visible = True
            CountLabel.Visible = True

            ' A PercentDone outside the bar's range throws ArgumentOutOfRangeException. The Catch
            ' below logs it, and the text updates after this line are skipped for that event.
            pbMainDBDownload.Value = e.PercentDone
            StatusLabel.Text = e.PercentDone.ToString() + EncodedStrings.DecodeString(-393483858) + e.TotalFileSize.ToString() + EncodedStrings.DecodeString(-393483886)

            ' Each progress event prepends one line, so the newest percentage is at the top of the
            ' log.
            UpdateLogTextBox.Text = EncodedStrings.DecodeString(-393483895) + e.PercentDone.ToString() + EncodedStrings.DecodeString(-393483929) + CStr(e.CurrentFileSize) + UpdateLogTextBox.Text
            TrayStatusTextBox.Text = EncodedStrings.DecodeString(-393537670) + e.PercentDone.ToString() + EncodedStrings.DecodeString(-393483996)
            Application.DoEvents()
        Catch ex As Exception
            AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' Hides the progress icons, logs and speaks the message with fixed prefixes, and returns both
    ''' buttons to idle.
    ''' </summary>
    Private Sub ShowDownloadStatus(ByVal message As String)
        ' Make the progress controls invisible
        InfoPictureBox.Visible = False
        CountLabel.Visible = False
        UpdateLogTextBox.Text = EncodedStrings.DecodeString(-393537723) + message + UpdateLogTextBox.Text
        Engine.Speak(EncodedStrings.DecodeString(-393537791) + message)
        DirectCast(CheckUpdateButton, Control).Enabled = True
        DirectCast(UpdateButton, Control).Enabled = False
        DirectCast(UpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(UpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Restores the idle button state without touching the log or the progress bar.
    ''' </summary>
    Private Sub ResetDownloadView()
        InfoPictureBox.Visible = False
        CountLabel.Visible = False
        DirectCast(CheckUpdateButton, Control).Enabled = True
        DirectCast(UpdateButton, Control).Enabled = False
        DirectCast(UpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(UpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        Application.DoEvents()
    End Sub

#End Region

#Region "Web update"

    ''' <summary>
    ''' The web-database counterpart of ShowUpdateStatus, working on WarningPictureBox, PathLabel
    ''' and tbxDailyDBMessages.
    ''' </summary>
    Private Sub ShowWebUpdateStatus(ByVal message As String)
        WarningPictureBox.Visible = False
        PathLabel.Visible = False
        DirectCast(CheckWebUpdateButton, Control).Enabled = True
        DirectCast(WebUpdateButton, Control).Enabled = False
        DirectCast(WebUpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(WebUpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        Engine.Speak(message)
        tbxDailyDBMessages.Text = message + EncodedStrings.DecodeString(-393508916) + tbxDailyDBMessages.Text
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Also shows ResultsGroup, which none of the reset methods in this file hide again.
    ''' </summary>
    Private Sub ShowWebUpdatePanel()
        DirectCast(CheckWebUpdateButton, Control).Enabled = False
        DirectCast(WebUpdateButton, Control).Enabled = True

        ' Make the progress controls visible
        ResultsGroup.Visible = True
        WarningPictureBox.Visible = True
        PathLabel.Visible = True

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Restores the idle web state and zeroes pgUpdateLast.
    ''' </summary>
    Private Sub ResetWebUpdatePanel()
        WarningPictureBox.Visible = False
        PathLabel.Visible = False
        DirectCast(CheckWebUpdateButton, Control).Enabled = True
        DirectCast(WebUpdateButton, Control).Enabled = False
        DirectCast(WebUpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(WebUpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        pgUpdateLast.Value = 0
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The web counterpart of OnUpdateCompleted; like it, this has no Handles clause and shows the
    ''' balloon only while the form is hidden.
    ''' </summary>
    Private Sub OnWebUpdateCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            WarningPictureBox.Visible = False
            PathLabel.Visible = False
            DirectCast(CheckWebUpdateButton, Control).Enabled = True
            DirectCast(WebUpdateButton, Control).Enabled = False
            DirectCast(WebUpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
            DirectCast(WebUpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
            If Not Me.Visible Then
                TrayIcon.ShowBalloonTip(10, Application.ProductName.ToString() + EncodedStrings.DecodeString(-393539392), EncodedStrings.DecodeString(-393539421), ToolTipIcon.Info)
            End If
            Application.DoEvents()
        Catch ex As Exception
            AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both DailyDownloadProgress and WebSafeDownloadProgress, so both downloads
    ''' share pgUpdateLast and tbxDailyDBMessages. If both ran at once, their percentages would
    ''' interleave on the same bar.
    ''' </summary>
    Private Sub OnWebDownloadProgress(ByVal sender As Object, ByVal e As DownloadEventArgs) Handles Engine.DailyDownloadProgress, Engine.WebSafeDownloadProgress
        Try
            ' Make the progress controls visible
            WarningPictureBox.Visible = True
            PathLabel.Visible = True

            ' An out-of-range PercentDone throws here and is logged by the Catch, so the text
            ' lines below are skipped for that event.
            pgUpdateLast.Value = e.PercentDone
            DailyDBDownloadStatusLabel.Text = e.PercentDone.ToString() + EncodedStrings.DecodeString(-393483858) + e.TotalFileSize.ToString() + EncodedStrings.DecodeString(-393483886)

            tbxDailyDBMessages.Text = EncodedStrings.DecodeString(-393483895) + e.PercentDone.ToString() + EncodedStrings.DecodeString(-393483929) + CStr(e.CurrentFileSize) + tbxDailyDBMessages.Text
            TrayStatusTextBox.Text = EncodedStrings.DecodeString(-393539466) + e.PercentDone.ToString() + EncodedStrings.DecodeString(-393483996)

            Application.DoEvents()
        Catch ex As Exception
            AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' The web counterpart of ShowDownloadStatus, using its own log prefixes.
    ''' </summary>
    Private Sub ShowWebDownloadStatus(ByVal message As String)
        ' Make the progress controls invisible
        WarningPictureBox.Visible = False
        PathLabel.Visible = False
        tbxDailyDBMessages.Text = EncodedStrings.DecodeString(-393539490) + message + tbxDailyDBMessages.Text
        Engine.Speak(EncodedStrings.DecodeString(-393539577) + message)
        DirectCast(CheckWebUpdateButton, Control).Enabled = True
        DirectCast(WebUpdateButton, Control).Enabled = False
        DirectCast(WebUpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(WebUpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Unlike ResetDownloadView, this leaves WarningPictureBox and PathLabel as they are.
    ''' </summary>
    Private Sub ResetWebDownloadView()
        DirectCast(CheckWebUpdateButton, Control).Enabled = True
        DirectCast(WebUpdateButton, Control).Enabled = False
        DirectCast(WebUpdateButton, Control).Tag = EncodedStrings.DecodeString(-393508107)
        DirectCast(WebUpdateButton, ButtonBase).Text = EncodedStrings.DecodeString(-393508107)
        Application.DoEvents()
    End Sub

#End Region

#Region "Safe call"

    ''' <summary>
    ''' The label and shield changes are queued with BeginInvoke and run later on the controls'
    ''' thread. The balloon tip, engine message and poller call run immediately, so they can happen
    ''' before the label changes.
    ''' </summary>
    Private Sub ApplyProtectionState(ByVal enabled As Boolean)
        If enabled Then
            ProtectionStatusLabel.BeginInvoke(StatusCallback, EncodedStrings.DecodeString(-393485170))
            ShieldPictureBox.BeginInvoke(_shieldVisibleCallback, True)
            TrayIcon.ShowBalloonTip(10, AppContext.GetCurrent().Info.ProductName, EncodedStrings.DecodeString(-393539134), ToolTipIcon.Info)
            ' The timestamp uses a fixed format string and a fixed culture, so the message text
            ' does not vary with the user's regional settings.
            Engine.NewMessage(EncodedStrings.DecodeString(-393485186) + Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
            UpdatePollerState()
        Else
            ProtectionStatusLabel.BeginInvoke(StatusCallback, EncodedStrings.DecodeString(-393485234))
            ShieldPictureBox.BeginInvoke(_shieldVisibleCallback, False)
            ' Turning protection off uses a warning balloon icon instead of the info icon used
            ' when turning it on.
            TrayIcon.ShowBalloonTip(10, AppContext.GetCurrent().Info.ProductName, EncodedStrings.DecodeString(-393539159), ToolTipIcon.Warning)
            Engine.NewMessage(EncodedStrings.DecodeString(-393539298) + Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
            StopPoller()
        End If
    End Sub

    ''' <summary>
    ''' A direct assignment, so it must run on the label's thread.
    ''' </summary>
    Private Sub SetStatusLabel(ByVal message As String)
        ProtectionStatusLabel.Text = message
    End Sub

    ''' <summary>
    ''' At the Standard level the poller is left untouched.
    ''' </summary>
    Private Sub StopPoller()
        If AppContext.GetCurrent().GetLevel() <> ScanState.Standard Then
            appUpdater.Poller.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing at the Standard level.
    ''' </summary>
    Private Sub UpdatePollerState()
        If AppContext.GetCurrent().GetLevel() <> ScanState.Standard Then
            If Helper.InternetConnectionExists() Then
                appUpdater.Poller.Stop()
            Else
                ' A failure to start the poller is reported as an engine message instead of being
                ' thrown to the caller.
                Try
                    appUpdater.Poller.Start()
                Catch ex As Exception
                    Engine.NewMessage(EncodedStrings.DecodeString(-393538836))
                End Try
            End If
        End If
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' The web-safe counterpart of OnBytecodeUpdateClick: it resets pgUpdateLast and its status
    ''' label, calls doWebSafeDBUpdate, then enables WebUpdateButton. Errors are routed the same
    ''' way.
    ''' </summary>
    Private Sub OnWebSafeUpdateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button40.Click
        Try
            ' Reset fields
            pgUpdateLast.Value = 0
            DailyDBDownloadStatusLabel.Text = String.Empty
            Engine.doWebSafeDBUpdate()
            DirectCast(WebUpdateButton, Control).Enabled = True
        Catch ex As Exception
            If (TypeOf ex Is Security.SecurityException) Then
                Dim dialog As SecurityPermissionDialog = New SecurityPermissionDialog()
                dialog.ShowDialog(DirectCast(ex, Security.SecurityException), Me)
            Else
                AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' MsgBox is modal, so the label below is updated only after the user dismisses the box. The
    ''' alert text follows Engine.doingScan at that moment: it is set while a scan runs and cleared
    ''' otherwise.
    ''' </summary>
    Private Sub ShowScanStatus(ByVal threats As UInt64)
        MsgBox(EncodedStrings.DecodeString(-393538893), MsgBoxStyle.OkOnly)

        If Engine.doingScan Then
            lblScanStatusAlert.Text = EncodedStrings.DecodeString(-393479483)
        Else
            lblScanStatusAlert.Text = String.Empty
        End If
        ' Refresh repaints the label at once instead of waiting for the next paint cycle.
        DirectCast(lblScanStatusAlert, Control).Refresh()
    End Sub

#End Region

#Region "AV Engine Management"

    ''' <summary>
    ''' Only a SecurityException reaches the user; any other engine error is written to the event
    ''' log.
    ''' </summary>
    Private Sub OnStopEngineClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            Engine.StopEngine()
        Catch ex As Exception
            If (TypeOf ex Is Security.SecurityException) Then
                Dim dialog As SecurityPermissionDialog = New SecurityPermissionDialog()
                dialog.ShowDialog(DirectCast(ex, Security.SecurityException), Me)
            Else
                AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try
    End Sub

    Private Sub OnStartEngineClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            Engine.StartEngine()
        Catch ex As Exception
            If (TypeOf ex Is Security.SecurityException) Then
                Dim dialog As SecurityPermissionDialog = New SecurityPermissionDialog()
                dialog.ShowDialog(DirectCast(ex, Security.SecurityException), Me)
            Else
                AppContext.GetCurrent().WriteEventLog(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Logs a timestamped message and disables the start button while enabling the stop button, so
    ''' only stop can be clicked while a scan runs.
    ''' </summary>
    Private Sub OnScanStarted()
        Engine.NewMessage(EncodedStrings.DecodeString(-393538902) + Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))

        DirectCast(StartScanButton, Control).Enabled = False
        DirectCast(StopScanButton, Control).Enabled = True
        Application.DoEvents()
    End Sub

    Private Sub OnClearLogClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearLogToolStripMenuItem.Click
        LogTextBox.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Refreshes the title, queues the tray text refresh and logs the given database name. The date
    ''' logged with it always comes from Engine.DailyVirusDBLocalDateTime, formatted with a fixed
    ''' format string, whichever database name is passed.
    ''' </summary>
    Private Sub LogDatabaseUpdate(ByVal databaseName As String, ByVal version As String, ByVal count As UInt64)
        SetTitleWithVersion()
        ' _trayTextCallback is queued on the form's thread and runs after this method returns.
        Me.BeginInvoke(_trayTextCallback)
        Engine.NewMessage(EncodedStrings.DecodeString(-393538960) + databaseName + EncodedStrings.DecodeString(-393538968) + Engine.DailyVirusDBLocalDateTime.ToString(EncodedStrings.DecodeString(-393510150)))
    End Sub

#Region "AV Version"

    ''' <summary>
    ''' Builds the tray tooltip from the product name, the application version and
    ''' Engine.VirusDBVersion.
    ''' </summary>
    Friend Sub UpdateTrayText()
        Try
            ' Any exception, such as a tooltip text the NotifyIcon rejects for its length, is
            ' swallowed and leaves the previous text in place.
            TrayIcon.Text = Application.ProductName + EncodedStrings.DecodeString(-393507244) + AppContext.GetCurrent().GetVersion() + EncodedStrings.DecodeString(-393539008) + Engine.VirusDBVersion
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Report"

    Private Sub OnCopyPathClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _copyMenuItem.Click
        ' The path comes from column index 3 of the first selected row. With no row selected,
        ' SelectedItems(0) throws.
        Clipboard.SetText(QuarantineListView.SelectedItems(0).SubItems(3).Text)
    End Sub

    Private Sub OnOpenFolderClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _openContainingFolderMenuItem.Click
        Dim filePath As String = QuarantineListView.SelectedItems(0).SubItems(3).Text
        ' Splitting on the directory separator and taking the last piece keeps only the file name;
        ' for example, C:\q\a.exe gives a.exe.
        Dim file As String = filePath.Split(System.IO.Path.DirectorySeparatorChar).Last()
        ' Only the file name, not the full path, is placed between the two fixed strings passed to
        ' Process.Start.
        Process.Start(EncodedStrings.DecodeString(-393539014) + file + EncodedStrings.DecodeString(-393504393))
    End Sub

#End Region

#Region "Role Based"
    ''' <summary>
    ''' Asks Thread.CurrentPrincipal, so the answer depends on the principal attached to the thread
    ''' rather than directly on the Windows account, as IsAdministrator does.
    ''' </summary>
    Friend Function IsInUserRole() As Boolean
        If (Thread.CurrentPrincipal.IsInRole(EncodedStrings.DecodeString(-393539069))) Then
            Return True
        End If
        Return False
    End Function

    Friend Function IsAdministrator() As Boolean
        ' Built from the current Windows identity. Under UAC, a non-elevated process of an
        ' administrator account gets False.
        Dim windowsUser As WindowsPrincipal = New WindowsPrincipal(WindowsIdentity.GetCurrent())
        If (windowsUser.IsInRole(WindowsBuiltInRole.Administrator)) Then
            Return True
        End If
        Return False
    End Function

    Friend Function IsInPowerUserRole() As Boolean
        ' Uses the same thread principal as IsInUserRole, so the same dependency applies.
        If (Thread.CurrentPrincipal.IsInRole(EncodedStrings.DecodeString(-393538586))) Then
            Return True
        End If
        Return False
    End Function

#End Region

#Region "Safe Calls"

    ''' <summary>
    ''' Shows the three endpoint status controls and switches iepopup off and iepopoff on;
    ''' HideScanPanel does the exact reverse.
    ''' </summary>
    Private Sub ShowScanPanel(ByVal percent As Integer)
        Endpoint_Restore.Visible = True
        lblEndpoint_Backup_Status.Visible = True
        pbEndpoint_Backup_Status.Visible = True
        DirectCast(iepopup, Control).Enabled = False
        DirectCast(iepopoff, Control).Enabled = True
    End Sub

    Private Sub HideScanPanel(ByVal percent As Integer)
        Endpoint_Restore.Visible = False
        lblEndpoint_Backup_Status.Visible = False
        pbEndpoint_Backup_Status.Visible = False
        DirectCast(iepopup, Control).Enabled = True
        DirectCast(iepopoff, Control).Enabled = False
    End Sub

#End Region

#Region "Button-Menu Clicks on AV Panels"

    ''' <summary>
    ''' Public, so callers outside the form can open HelpUrl; Process.Start hands it to the shell.
    ''' Failures log only ex.Message, so the stack trace is not recorded.
    ''' </summary>
    Public Sub OpenHelpLink()
        Try
            Process.Start(HelpUrl)
        Catch ex As Exception
            AppContext.GetCurrent().WriteEventLog(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub OnLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        OpenHelpLink()
    End Sub

    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenHelpLink()
    End Sub

    ''' <summary>
    ''' Has no Handles clause here; it changes only the cursor shown over HelpLinkLabel.
    ''' </summary>
    Private Sub OnLinkMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        HelpLinkLabel.Cursor = Cursors.Hand
    End Sub

    Private Sub OnStopSentinelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' There is no Try block, so an engine exception here is not caught in this method, unlike
        ' the engine start and stop buttons.
        Engine.StopINetSentinel()
    End Sub

    Private Sub OnStartSentinelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button17.Click
        Engine.StartINetSentinel()
    End Sub

#End Region

#Region "Right Click ScanBox Protected Mode"
    Private Sub OnDemandQuickChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem1.CheckedChanged
        ' The mode is only changed when the item becomes checked; unticking the current mode ticks it again.
        If Menu_ON_DEMAND_OPTION_STD.Checked Then
            ' SET ON-DEMAND SCAN MODE
            Engine.OnDemandScanMode = OnDemandScanModeType.Quick
            ' Engine.OnDemandScanMode is assigned before ApplyScanMode. That way, when
            ' ApplyScanMode unticks the other items, a CheckedChanged handler like these compares
            ' against the new mode and does not tick its item back.
            ApplyScanMode(OnDemandScanModeType.Quick)
        ElseIf Engine.OnDemandScanMode = OnDemandScanModeType.Quick Then
            Menu_ON_DEMAND_OPTION_STD.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Applies Protected mode, then warns when the application's level is below Protected by
    ''' placing ScanModeWarning on the menu's owner through ScanModeErrorProvider. The mode is
    ''' applied even when the warning is shown.
    ''' </summary>
    Private Sub OnDemandProtectedChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResumeToolStripMenuItem1.CheckedChanged
        If Menu_ON_DEMAND_OPTION_PRO.Checked Then
            Engine.OnDemandScanMode = OnDemandScanModeType.Protected
            ApplyScanMode(OnDemandScanModeType.Protected)
            ' This comparison relies on ScanState values being ordered, with a lower value meaning
            ' a lower level.
            If AppContext.GetCurrent().GetLevel() < ScanState.Protected Then
                ScanModeErrorProvider.SetError(Menu_ON_DEMAND_OPTION_PRO.Owner, ScanModeWarning)
            End If
        ElseIf Engine.OnDemandScanMode = OnDemandScanModeType.Protected Then
            Menu_ON_DEMAND_OPTION_PRO.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Works like the Protected handler but uses Maximum as both the mode and the level threshold.
    ''' </summary>
    Private Sub OnDemandMaximumChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CleanToolStripMenuItem1.CheckedChanged
        If Menu_ON_DEMAND_OPTION_MAX.Checked Then
            Engine.OnDemandScanMode = OnDemandScanModeType.Maximum
            ApplyScanMode(OnDemandScanModeType.Maximum)
            If AppContext.GetCurrent().GetLevel() < ScanState.Maximum Then
                ScanModeErrorProvider.SetError(Menu_ON_DEMAND_OPTION_MAX.Owner, ScanModeWarning)
            End If
        ElseIf Engine.OnDemandScanMode = OnDemandScanModeType.Maximum Then
            Menu_ON_DEMAND_OPTION_MAX.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Brings the three menu ticks in line with onDemandMode and persists it. For example, with
    ''' Maximum, STD and PRO are unticked, MAX is ticked if it is not already, and Save runs only if
    ''' the stored mode differed.
    ''' </summary>
    Private Sub ApplyScanMode(ByVal onDemandMode As OnDemandScanModeType)

        ' One on-demand mode is ticked at a time: the other two are unticked here, onDemandMode below.
        If onDemandMode <> OnDemandScanModeType.Quick Then Menu_ON_DEMAND_OPTION_STD.Checked = False
        If onDemandMode <> OnDemandScanModeType.Protected Then Menu_ON_DEMAND_OPTION_PRO.Checked = False
        If onDemandMode <> OnDemandScanModeType.Maximum Then Menu_ON_DEMAND_OPTION_MAX.Checked = False

        Select Case onDemandMode
            Case OnDemandScanModeType.Quick
                If Not Menu_ON_DEMAND_OPTION_STD.Checked Then
                    Menu_ON_DEMAND_OPTION_STD.Checked = True
                End If

            Case OnDemandScanModeType.Protected
                If Not Menu_ON_DEMAND_OPTION_PRO.Checked Then
                    Menu_ON_DEMAND_OPTION_PRO.Checked = True
                End If

            Case OnDemandScanModeType.Maximum
                If Not Menu_ON_DEMAND_OPTION_MAX.Checked Then
                    Menu_ON_DEMAND_OPTION_MAX.Checked = True
                End If

        End Select

        ' Set it in the Settings object
        ' Only set it if it's different from before
        If AppSettings.GetCurrent().OnDemandScanMode = onDemandMode Then
            Return
        Else
            ' Save runs right after the assignment, so each real mode change is written at once,
            ' and re-selecting the current mode causes no write.
            AppSettings.GetCurrent().OnDemandScanMode = onDemandMode
            AppSettings.GetCurrent().Save()
        End If

    End Sub

#End Region

End Class
