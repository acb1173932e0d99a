Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports BELRITECPCMed

Partial Friend NotInheritable Class MainForm
  Inherits System.Windows.Forms.Form

  'Update GUI with percent done
  Private Sub OnDownloadProgressForMain(ByVal sender As Object, ByVal e As DownloadEventArgs)

    ' Each control update below has its own Try, so one failing assignment still lets the later
    ' labels and tray text update. For example, a progress bar can reject its value, and the
    ' remaining updates still run. The outer Try catches only what escapes those blocks, such as a
    ' failure in DoEvents.
    Try
      Try
        UpdateBusyPictureBox.Visible = True
        UpdateBusyLabel.Visible = True
      Catch ex As Exception
        AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
      End Try

      Try
        ' A ProgressBar throws when Value falls outside Minimum..Maximum, so a PercentDone beyond
        ' the bar's range is logged here and the bar keeps its previous value.
        toolstripAddonProgressBar.Value = e.PercentDone
      Catch ex As Exception
        AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
      End Try

      Try
        ' The label joins the percent, a decoded separator, the total size and a decoded suffix.
        ' With PercentDone 40 and TotalFileSize 2048 it shows "40", the separator, "2048", then
        ' the suffix. The notification line is prepended, so the newest progress sits at the top
        ' of the box.
        labelAddonProgress.Text = e.PercentDone.ToString & EncodedStrings.DecodeString(-393483858) & e.TotalFileSize.ToString & EncodedStrings.DecodeString(-393483886)
        tbNotificationArea.Text = EncodedStrings.DecodeString(-393483895) & e.PercentDone.ToString & EncodedStrings.DecodeString(-393483929) & e.CurrentFileSize & tbNotificationArea.Text
      Catch ex As Exception
        AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
      End Try

      Try
        ' The tray text is rebuilt on each event rather than prepended, so it holds only the
        ' latest percentage.
        TrayStatusTextBox.Text = EncodedStrings.DecodeString(-393483941) & e.PercentDone.ToString & EncodedStrings.DecodeString(-393483996)
      Catch ex As Exception
        AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
      End Try
      ' DoEvents lets the form repaint while the download reports progress. It also dispatches
      ' queued input, so other handlers can run before this one returns.
      Application.DoEvents()

    Catch ex As Exception
      AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try

  End Sub

  ''' <summary>
  ''' Puts the download side into its busy state by showing the progress panel and busy indicators
  ''' and locking the report help button. ResetDriveScanUi and OnScanFinished hide the same panel
  ''' and indicators again.
  ''' </summary>
  Private Sub ShowScanControls()
    buttonAddOnReportHelp.Enabled = False
    ButtonBar2Updates.Enabled = True
    scanProgressPanel.Visible = True
    DownloadBusyPictureBox.Visible = True
    DownloadBusyLabel.Visible = True
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Returns the add-on group to idle, speaks the message, then prepends it to the add-on box with
  ''' a decoded separator after it, so the box reads newest first.
  ''' </summary>
  Private Sub AnnounceScanStatus(ByVal message As String)
    DownloadBusyPictureBox.Visible = False
    DownloadBusyLabel.Visible = False
    buttonAddOnReportHelp.Enabled = True
    ButtonBarAddOnUpdates.Enabled = False
    ' Tag and Text receive the same decoded string that the other reset methods store. Code
    ' reading Tag therefore sees the same marker whichever path reset the button.
    ButtonBarAddOnUpdates.Tag = EncodedStrings.DecodeString(-393508107)
    ButtonBarAddOnUpdates.Text = EncodedStrings.DecodeString(-393508107)
    Engine.Speak(message)
    tbAddOnNotificationArea.Text = message & EncodedStrings.DecodeString(-393508916) & tbAddOnNotificationArea.Text
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Unlike OnDownloadProgressForMain, one Try covers the whole update. If the bar rejects
  ''' PercentDone, the label, notification box and tray text are all skipped for that event.
  ''' </summary>
  Private Sub OnDownloadProgressForPanel(ByVal sender As Object, ByVal e As DownloadEventArgs)

    Try
      DownloadBusyPictureBox.Visible = True
      DownloadBusyLabel.Visible = True
      addOnDownloadProgressBar.Value = e.PercentDone
      labelAddOnDownloadProgress.Text = e.PercentDone.ToString & EncodedStrings.DecodeString(-393483858) & e.TotalFileSize.ToString & EncodedStrings.DecodeString(-393483886)
      tbAddOnNotificationArea.Text = EncodedStrings.DecodeString(-393483895) & e.PercentDone.ToString & EncodedStrings.DecodeString(-393483929) & e.CurrentFileSize & tbAddOnNotificationArea.Text

      ' Uses its own decoded prefix but the same suffix as the main handler's tray text.
      TrayStatusTextBox.Text = EncodedStrings.DecodeString(-393483988) & e.PercentDone.ToString & EncodedStrings.DecodeString(-393483996)
      Application.DoEvents()
    Catch ex As Exception
      AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try

  End Sub

  ''' <summary>
  ''' Returns the update group to idle the same way ResetScanUi does, except that the progress bar
  ''' is left at its current value.
  ''' </summary>
  Private Sub OnScanStopped(ByVal sender As Object, ByVal e As EventArgs)
    Try
      UpdateBusyPictureBox.Visible = False
      UpdateBusyLabel.Visible = False
      buttonDiagnosticReportHelp.Enabled = True
      ButtonBar2Updates.Enabled = False
      ButtonBar2Updates.Tag = EncodedStrings.DecodeString(-393508107)
      ButtonBar2Updates.Text = EncodedStrings.DecodeString(-393508107)
      ' The balloon appears only while the form is hidden, so a visible window gets no popup.
      If Me.Visible = False Then
        TrayIcon.ShowBalloonTip(10, Application.ProductName.ToString & EncodedStrings.DecodeString(-393483530), EncodedStrings.DecodeString(-393483552), ToolTipIcon.Info)
      End If
      Application.DoEvents()
    Catch ex As Exception
      AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try
  End Sub

  ''' <summary>
  ''' Returns the download group to idle and hides the progress panel, matching ResetDriveScanUi. It
  ''' adds a tray balloon when the form is hidden and a spoken message.
  ''' </summary>
  Private Sub OnScanFinished(ByVal sender As Object, ByVal e As EventArgs)
    Try
      DownloadBusyPictureBox.Visible = False
      DownloadBusyLabel.Visible = False
      buttonAddOnReportHelp.Enabled = True
      ButtonBarAddOnUpdates.Enabled = False
      ButtonBarAddOnUpdates.Tag = EncodedStrings.DecodeString(-393508107)
      ButtonBarAddOnUpdates.Text = EncodedStrings.DecodeString(-393508107)
      If Me.Visible = False Then
        TrayIcon.ShowBalloonTip(10, Application.ProductName.ToString & EncodedStrings.DecodeString(-393483596), EncodedStrings.DecodeString(-393483602), ToolTipIcon.Info)
      End If
      scanProgressPanel.Visible = False
      Application.DoEvents()
      ' Speech runs after DoEvents, so the reset controls have repainted first. The spoken text
      ' uses the same decoded string as the balloon body.
      Engine.Speak(EncodedStrings.DecodeString(-393483602))
    Catch ex As Exception
      AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try
  End Sub

  ''' <summary>
  ''' target is compared against four decoded keys. A target that matches none updates no box, but
  ''' the message is still spoken. Here the separator goes before the message, the reverse of
  ''' AnnounceScanStatus.
  ''' </summary>
  Private Sub AppendToLogBox(ByVal target As String, ByVal message As String)
    Select Case target
      Case EncodedStrings.DecodeString(-393484728)
        tbNotificationArea.Text = EncodedStrings.DecodeString(-393508916) & message & tbNotificationArea.Text
      Case EncodedStrings.DecodeString(-393483659)
        tbAddOnNotificationArea.Text = EncodedStrings.DecodeString(-393508916) & message & tbAddOnNotificationArea.Text
      Case EncodedStrings.DecodeString(-393483654)
        tbDriveScanNotificationArea.Text = EncodedStrings.DecodeString(-393508916) & message & tbDriveScanNotificationArea.Text
      Case EncodedStrings.DecodeString(-393483669)
        tbxDailyDBMessages.Text = EncodedStrings.DecodeString(-393508916) & message & tbxDailyDBMessages.Text
    End Select
    Engine.Speak(message)
  End Sub

  Private Sub ApplyBusyButton()
    ' Tag keeps the decoded marker while the visible Text ends up as _busyButtonText, because the
    ' second Text assignment replaces the first. The start/stop button is disabled while this
    ' state holds.
    btnPauseScan.Tag = EncodedStrings.DecodeString(-393508103)
    btnPauseScan.Text = EncodedStrings.DecodeString(-393508103)
    btnPauseScan.Text = _busyButtonText
    StartStopScanButton.Enabled = False
  End Sub

  ''' <summary>
  ''' Reverses ApplyBusyButton. Tag gets the marker the reset methods use, Text ends as _cancelText,
  ''' and the start/stop button is enabled again.
  ''' </summary>
  Private Sub RestoreReadyButton()
    btnPauseScan.Tag = EncodedStrings.DecodeString(-393508107)
    btnPauseScan.Text = EncodedStrings.DecodeString(-393508107)
    btnPauseScan.Text = _cancelText
    StartStopScanButton.Enabled = True
  End Sub

  Private Sub LogScanStart()
    ' The time is formatted with a fixed decoded pattern and a specific culture, so the logged
    ' stamp does not vary with the user's regional settings.
    Engine.NewMessage(EncodedStrings.DecodeString(-393483683) & Now.ToString(EncodedStrings.DecodeString(-393479610), CultureInfo.CreateSpecificCulture(EncodedStrings.DecodeString(-393503184))))
    ' Stop is enabled and start disabled, so start cannot be clicked again until something
    ' re-enables it.
    btnStopScan.Enabled = True
    btnStartScan.Enabled = False
    Application.DoEvents()
  End Sub

  Private Sub OnDriveJuiceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TrackBar2.ValueChanged
    ' The track bar is inverted: a higher position gives a lower DriveScanJuice. If
    ' DriveScanJuiceMin were 10 and the bar stood at 3, the value would be 7.
    Engine.DriveScanJuice = Engine.DriveScanJuiceMin - DriveScanJuiceTrackBar.Value
    DriveScanJuiceLabel.Text = CStr(Engine.DriveScanJuice)
    ' Settings are saved on every ValueChanged, so dragging the thumb across several ticks writes
    ' the settings once per tick.
    AppSettings.Current().DriveScanJuice = Engine.DriveScanJuice
    AppSettings.Current().Save()
  End Sub

  ''' <summary>
  ''' Reports one finished item in the update group. The name is prepended to tbNotificationArea and
  ''' spoken with a decoded prefix, then the group is returned to idle as ResetScanUi does, without
  ''' resetting the progress bar.
  ''' </summary>
  Private Sub AnnounceFileScanned(ByVal addOnName As String)
    UpdateBusyPictureBox.Visible = False
    UpdateBusyLabel.Visible = False
    tbNotificationArea.Text = EncodedStrings.DecodeString(-393483741) & addOnName & tbNotificationArea.Text
    Engine.Speak(EncodedStrings.DecodeString(-393483283) & addOnName)
    buttonDiagnosticReportHelp.Enabled = True
    ButtonBar2Updates.Enabled = False
    ButtonBar2Updates.Tag = EncodedStrings.DecodeString(-393508107)
    ButtonBar2Updates.Text = EncodedStrings.DecodeString(-393508107)
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Same pattern as AnnounceFileScanned for the add-on group. It writes to tbAddOnNotificationArea
  ''' and resets ButtonBarAddOnUpdates, but leaves scanProgressPanel as it is.
  ''' </summary>
  Private Sub AnnounceDriveScanned(ByVal addOnName As String)
    DownloadBusyPictureBox.Visible = False
    DownloadBusyLabel.Visible = False
    tbAddOnNotificationArea.Text = EncodedStrings.DecodeString(-393483351) & addOnName & tbAddOnNotificationArea.Text
    Engine.Speak(EncodedStrings.DecodeString(-393483436) & addOnName)
    buttonAddOnReportHelp.Enabled = True
    ButtonBarAddOnUpdates.Enabled = False
    ButtonBarAddOnUpdates.Tag = EncodedStrings.DecodeString(-393508107)
    ButtonBarAddOnUpdates.Text = EncodedStrings.DecodeString(-393508107)
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Full idle reset for the download group. It matches OnScanFinished without the balloon and
  ''' speech, and also hides the scanProgressPanel that ShowScanControls made visible.
  ''' </summary>
  Private Sub ResetDriveScanUi()
    DownloadBusyPictureBox.Visible = False
    DownloadBusyLabel.Visible = False
    buttonAddOnReportHelp.Enabled = True
    ButtonBarAddOnUpdates.Enabled = False
    ButtonBarAddOnUpdates.Tag = EncodedStrings.DecodeString(-393508107)
    ButtonBarAddOnUpdates.Text = EncodedStrings.DecodeString(-393508107)
    scanProgressPanel.Visible = False
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Full idle reset for the update group. Unlike OnScanStopped, it also zeroes
  ''' toolstripAddonProgressBar, so the next download starts from an empty bar.
  ''' </summary>
  Private Sub ResetScanUi()
    UpdateBusyPictureBox.Visible = False
    UpdateBusyLabel.Visible = False
    buttonDiagnosticReportHelp.Enabled = True
    ButtonBar2Updates.Enabled = False
    ButtonBar2Updates.Tag = EncodedStrings.DecodeString(-393508107)
    ButtonBar2Updates.Text = EncodedStrings.DecodeString(-393508107)
    toolstripAddonProgressBar.Value = 0
    Application.DoEvents()
  End Sub

  Private Sub OnFormClosingCancel(ByVal sender As Object, ByVal e As CancelEventArgs)

  End Sub

  ''' <summary>
  ''' Show is needed when the form was hidden to the tray. WindowState is restored separately
  ''' because a visible form can still be minimized. Afterwards the tray menu offers Hide instead of
  ''' Show.
  ''' </summary>
  Private Sub OnTrayIconDoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles MainIcon.DoubleClick
    If Me.Visible = False Then
      Me.Show()
    End If

    If Me.WindowState = FormWindowState.Minimized Then
      Me.WindowState = FormWindowState.Normal
    End If

    menuItemHide.Visible = True
    menuItemShow.Visible = False
  End Sub

  Private Sub OnScanFileLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles clearFound.LinkClicked
    onScanFileClick(sender, e)
  End Sub

  Private Sub OnDeleteCheckedLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles clearThreat.LinkClicked
    deleteCheckedItems()
  End Sub

  Private Sub OnRefreshLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles clearDefinitions.LinkClicked
    onRefreshRequested(sender, e)
  End Sub

  Private Sub OnFourthLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
  End Sub

  Private Sub OnUpdateStatusLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    updateStatusLabels()
  End Sub

  Private Sub OnRefreshMenuClicked(ByVal sender As Object, ByVal e As EventArgs)
    onRefreshRequested(sender, e)
  End Sub

  Private Sub OnCheckUpdateMenuClicked(ByVal sender As Object, ByVal e As EventArgs)
    onCheckUpdateClick(sender, e)
  End Sub

  Private Sub OnShowHistoryTab(ByVal sender As Object, ByVal e As EventArgs)
    MainTabControl.SelectedTab = FourthTabPage
  End Sub

  Public Sub OpenHomepage()
    Try
      ' Process.Start on an address hands it to the shell's default handler. A failure is logged
      ' with the message text only, not with the exception object the other handlers pass.
      System.Diagnostics.Process.Start(_supportUrl)
    Catch ex As Exception
      AppContext.GetLogger().LogError(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try
  End Sub

  Public Sub OpenSupportPage() Handles LinkSend.LinkClicked
    Try
      ' Same handling as OpenHomepage, but this method opens the address held in _homeUrl.
      System.Diagnostics.Process.Start(_homeUrl)
    Catch ex As Exception
      AppContext.GetLogger().LogError(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try
  End Sub

  Private Sub OnHomepageLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    OpenHomepage()
  End Sub

  Private Sub OnHomepageMenuClicked(ByVal sender As Object, ByVal e As EventArgs)
    OpenHomepage()
  End Sub

  Private Sub OnRefreshAndReload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
    ' Runs every time the form gains focus, so the tray text is rebuilt after the window returns
    ' from the background.
    Me.Refresh()
    UpdateTrayText()
  End Sub

  Private Sub OnDragDropForwarded(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
    OnFileDropped(sender, e)
  End Sub

  Private Sub OnLoadForwarded(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    OnFormLoad(sender, e)
  End Sub

  Private Sub OnHoverShowHandCursor(ByVal sender As Object, ByVal e As EventArgs)
    labelNotifyIcon.Cursor = Cursors.Hand
  End Sub

  Private Sub OnSupportLinkClicked(ByVal sender As Object, ByVal e As EventArgs)
    btnSupport_Click(sender, e)
  End Sub

  Private Sub OnFormClosingCollect(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

    OnFormClosing(sender, e)
    ' The collection is forced after OnFormClosing returns, whether or not that handler cancelled
    ' the close.
    GC.Collect()

  End Sub

  Private Sub OnCancelForwarded(ByVal sender As Object, ByVal e As EventArgs)


  End Sub

  Private Sub OnPauseResumeScanChanged(ByVal sender As Object, ByVal e As EventArgs)
    ' Both the pause/resume change and its link handler call the timer tick handler directly.
    onTimerTick(sender, e)
  End Sub

  Private Sub OnOptionTwoChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnOptionThreeChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnOptionFourChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnMemoryScanChanged(ByVal sender As Object, ByVal e As EventArgs)
    onMemoryScanClick(sender, e)
  End Sub

  Private Sub OnOptionSixChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnOptionSevenChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnOptionEightChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnStartDeleteChanged(ByVal sender As Object, ByVal e As EventArgs)
    onStartDeleteClick(sender, e)
  End Sub

  Private Sub OnStartScanClicked(ByVal sender As Object, ByVal e As EventArgs)
    btScan_Click()
  End Sub

  Private Sub OnScanJuiceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles trackBar1.ValueChanged
    Engine.ScanJuice = Engine.ScanJuiceMin - ScanJuiceTrackBar.Value * 2
    ScanJuiceLabel.Text = CStr(Engine.ScanJuice)
    AppSettings.Current().ScanJuice = Engine.ScanJuice
    AppSettings.Current().Save()
  End Sub

  Private Sub OnQuarantineSwitchClicked(ByVal sender As Object, ByVal e As EventArgs)
    onQuarantineInfectionChanged(sender, e)
  End Sub

  Private Sub OnBrowseQuarantineClicked(ByVal sender As Object, ByVal e As EventArgs)
    browseQuarantineFolder(sender, e)
  End Sub

  Private Sub OnPauseProtectionClicked(ByVal sender As Object, ByVal e As EventArgs)
    onPauseButtonClick(sender, e)
  End Sub

  Private Sub OnResumeProtectionClicked(ByVal sender As Object, ByVal e As EventArgs)
    onResumeButtonClick(sender, e)
  End Sub

  Private Sub OnStopDriveMonitoringClicked(ByVal sender As Object, ByVal e As EventArgs)
    onStopDriveMonitorClick(sender, e)
  End Sub

  Private Sub OnStartDriveMonitoringClicked(ByVal sender As Object, ByVal e As EventArgs)
    onStartDriveMonitorClick(sender, e)
  End Sub

  Private Sub OnQuarantineClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnRestoreClicked(ByVal sender As Object, ByVal e As EventArgs)
    RestoreSelectedQuarantineFiles(sender, e)
  End Sub

  Private Sub OnDailyDBUpdateClicked(ByVal sender As Object, ByVal e As EventArgs)
    onDailyUpdateClick(sender, e)
  End Sub

  Private Sub OnMainDBUpdateClicked(ByVal sender As Object, ByVal e As EventArgs)
    onMainUpdateClick(sender, e)
  End Sub

  Private Sub OnDetailsClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnExportClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnAppUpdateLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    onUpdateLinkClicked(sender, e)
  End Sub

  Private Sub OnPauseResumeScanLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    onTimerTick(sender, e)
  End Sub

  Private Sub OnAboutLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
  End Sub

  Private Sub OnSettingsClicked(ByVal sender As Object, ByVal e As EventArgs)
    btnOptions_Click(sender, e)
  End Sub

  Private Sub OnHomeClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnPauseProtectionMenuClicked(ByVal sender As Object, ByVal e As EventArgs)
    onPauseMenuClick(sender, e)
  End Sub

  Private Sub OnResumeProtectionMenuClicked(ByVal sender As Object, ByVal e As EventArgs)
    onResumeMenuClick(sender, e)
  End Sub

  Private Sub OnWhitelistClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnBlacklistClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnPreviewClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnResizeEnded(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
  End Sub

  Private Sub OnDragOverForwarded(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragOver
    ' DragOver is routed to OnFileDragEnter, so that handler runs on every mouse move during a
    ' drag, not only on entry.
    OnFileDragEnter(sender, e)
  End Sub

  Private Sub OnHelpMenuClicked(ByVal sender As Object, ByVal e As EventArgs)
    btnHelp_Click(sender, e)
  End Sub

  Private Sub OnReportClicked(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryButton.Click
    ' Each click creates a new report window owned by this form. It is modeless, so several can be
    ' open at once, and owned forms minimize and close with their owner.
    Call New ReportBrowserForm().Show(Me)
  End Sub

  Private Sub OnFeedbackClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Private Sub OnUpdateCheckClicked(ByVal sender As Object, ByVal e As EventArgs)
    onCheckUpdateClick(sender, e)
  End Sub

  Private Sub OnScanDateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker1.ValueChanged

    ' ToShortDateString followed by CDate drops the time of day, so the stored start is midnight
    ' of the chosen date. Both conversions use the current culture. ApplySchedule runs after Save,
    ' so it sees the new date.
    AppSettings.Current().CompleteSystemScanStartingFrom = CDate(dateCompleteSystemScanStartingFrom.Value.ToShortDateString)
    AppSettings.Current().Save()
    ApplySchedule()

  End Sub

  Private Sub OnOpenWebsiteClicked(ByVal sender As Object, ByVal e As EventArgs) Handles LinkWebsite.LinkClicked
    Try
      System.Diagnostics.Process.Start(EncodedStrings.DecodeString(-393483503))
    Catch ex As Exception
      AppContext.GetLogger().LogError(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
    End Try
  End Sub

  Private Sub NotifyDatabaseState(ByVal remainingCount As Long, ByVal whichDatabase As Database)

    ' With remainingCount 5 and Database.[False], the first message is posted. With -1, the second
    ' message is posted for any database. Values 0 to 3, or above 3 with another database, post
    ' nothing.
    If (remainingCount > 3) AndAlso whichDatabase = Database.[False] Then
      Engine.NewMessage(EncodedStrings.DecodeString(-393538305))
    ElseIf remainingCount < 0 Then
      Engine.NewMessage(EncodedStrings.DecodeString(-393538384))
    End If
  End Sub

  Private Sub OnRescanClicked(ByVal sender As Object, ByVal e As EventArgs)
    ' The button stays disabled while the label repaints and DoEvents runs. A click dispatched
    ' during that time reaches a disabled button and has no effect.
    RescanToolStripButton.Enabled = False
    lblScanStatusAlert.Refresh()
    Application.DoEvents()
    RescanToolStripButton.Enabled = True
  End Sub

  Private Sub OnResizeRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
    ' Resize fires repeatedly during a drag-resize, so this full repaint and message pump run many
    ' times per resize.
    Me.Refresh()
    Application.DoEvents()
  End Sub

  Private Sub OnLoadFormClicked(ByVal sender As Object, ByVal e As EventArgs)
  End Sub

  Public Function FileExistsWithValidHash(ByVal fileName As String) As Boolean

    Dim retVal As Boolean = False

    Try
      ' BaseDirectory is the folder the application runs from, and the file name is joined to it
      ' with a decoded separator. Any exception here leaves the result False and is not logged.
      Dim appDirectory As String = AppDomain.CurrentDomain.BaseDirectory.ToString

      retVal = IsFileHashValid(appDirectory & EncodedStrings.DecodeString(-393538449) & fileName)

    Catch fileX As Exception

    End Try
    Return retVal

  End Function

  Public Function IsFileHashValid(ByVal fileName As String) As Boolean

    Dim hashValuesArray As String()
    Dim retVal As Boolean = False

    Try

      Try
        ' The first line is split on colons, and its sixth field, index 5, is compared below with
        ' the computed hash. If reading fails, the error is logged and the array stays Nothing.
        ' The comparison then throws, is logged in the inner catch, and leaves the result False.
        Using hashReader As New StreamReader(fileName)
          hashValuesArray = hashReader.ReadLine.Split(":"c)
        End Using
      Catch hashReadX As Exception
        AppContext.GetLogger().LogError(hashReadX, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Error, EncodedStrings.DecodeString(-393505657))
      End Try

      Dim actualMD5 As String
      ' The file is opened a second time for the checksum, read-only, and the hash covers
      ' everything from byte 512 to the end. If the file is missing, the open throws and the outer
      ' catch returns False without logging.
      Using dbFileStream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
        Try

          ' VB array bounds are upper indices, so Length - 513 gives Length - 512 elements. A
          ' 1,536-byte file gets a 1,024-byte buffer filled from offset 512 to the end. A file of
          ' exactly 512 bytes gives an empty buffer. A shorter file makes the bound invalid, and
          ' the exception is logged.
          Dim fileBytes(CInt(dbFileStream.Length - 513)) As Byte
          dbFileStream.Seek(512, System.IO.SeekOrigin.Begin)
          dbFileStream.Read(fileBytes, 0, CInt(dbFileStream.Length - 512))
          dbFileStream.Close()

          actualMD5 = _appHelper.GetMD5Hash(fileBytes)
          ' A first line with fewer than six fields throws here and is logged like any other
          ' failure, so the method returns False instead of raising.
          If actualMD5 = hashValuesArray(5) Then
            retVal = True
          End If

        Catch fileHashChecksumX1 As Exception
          AppContext.GetLogger().LogError(fileHashChecksumX1, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Error, EncodedStrings.DecodeString(-393505657))
        End Try
      End Using

    Catch fileX As Exception

    End Try
    ' Only a matching hash returns True; every failure path, whether logged or silent, returns
    ' False.
    Return retVal

  End Function
End Class
