' Names the code files give the window's controls, joined to them in JoinControls.
Partial Class MainForm

    ''' <summary>
    ''' None of these fields has a control of its own. JoinControls points each one at a control the
    ''' window already has, and several names often share one control. Text, Tag or Enabled set
    ''' through one name is what every other name for that control shows.
    ''' </summary>
    Friend UpdateButton, WebUpdateButton, ButtonBarAddOnUpdates, ButtonBar2Updates, StartStopScanButton, BrowseButton, btnPauseScan As System.Windows.Forms.Button
    Friend btnProgUpdate, CheckUpdateButton, CheckWebUpdateButton, btnDBUpdate, buttonAddOnReportHelp, btnStartScan, StartMonitorButton, StopMonitorButton As System.Windows.Forms.Button
    Friend btnDMStopMe, StopButton, buttonDiagnosticReportHelp, LaunchButton, PreviousButton, btnResumeUpdate, btnPauseUpdate, btnUpdate As System.Windows.Forms.Button
    Friend btnStartMonitor, btnStopMonitor, ResumeProtectionButton, PauseProtectionButton, Endpoint_Restore, iepopup, iepopoff, StartButton As System.Windows.Forms.Button
    Friend btScan, ApplyButton, CloseButton, OkButton, ViewButton, RegisterButton, btnDailyUpdate As System.Windows.Forms.Button
    Friend btnStopScan, StartScanButton, StopScanButton, btScanCaption As System.Windows.Forms.Button
    Friend ConserveMemoryCheckBox, quarantineCheckbox, chkReattemptOnFailureToDownload, chkQuarantineInfectedFile, chkAutoRetryUntilDownloadedSuccessfully, chkVerifyAutoDownload, RunAtStartupCheckBox As System.Windows.Forms.CheckBox
    Friend PreFilterCheckBox, chkCheckandDownloadContinuously, chkRetryDownloadOnFailure, chkOnlyScanUnsignedFiles, chkPrioritiseOnAccess, chkEnableVoice, chkDirectInjection As System.Windows.Forms.CheckBox
    Friend chkFastScan, chkEnableProcessMon, chkQuickScanDefault, chkCustomScanDefault, chkCompleteScanDefault, chkDefaultConserveMemory, chkPreFilterFiles As System.Windows.Forms.CheckBox
    Friend cboLanguage, cmbCompleteScanInterval, cmbUpdateInterval, cmbTimeOfDay As System.Windows.Forms.ComboBox
    Friend scrCompleteStartAt, dateCompleteSystemScanStartingFrom As System.Windows.Forms.DateTimePicker
    Friend ScanModeErrorProvider, MainErrorProvider As System.Windows.Forms.ErrorProvider
    Friend FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend CountLabel, LABEL_SCANTEXT, UpdateBusyLabel, DownloadBusyLabel, PathLabel, lblScanStatusAlert, lblItemCount As System.Windows.Forms.Label
    Friend ProtectionStatusLabel, lblTotalInfectionsCount, lblDrivePercent, InfoLabelThree, LABEL_FolderName As System.Windows.Forms.Label
    Friend lblQueueCount, TitleVersionLabel, DetailLabelTwo, GetLabel9, ScanDrivesTitleLabel, DrivePercentLabel, HeaderLabel As System.Windows.Forms.Label
    Friend ProxyStatusLabel, HostInfoLabel, ResultLabelOne, lblScanEndTime, lblScanFileCount, lblStatsFilesScanned, lblUpdatePaused As System.Windows.Forms.Label
    Friend lblStarting, DailyDBDownloadStatusLabel, lblEndpoint_Backup_Status, StartDateLabel, ElapsedTimeLabel, FileCountLabel, OfflineExpiresLabel As System.Windows.Forms.Label
    Friend ScanProgressLabel, DbAvailableLabel, SoldToLabel, ComputerNameLabel, ProxyLabel, FolderLabel, GlowLabel, lblVaultDir As System.Windows.Forms.Label
    Friend lblScanMemCount, lblLastScanTime, lblLastScanFilesScanned, DetailLabelOne, lblQDeleted, lblProgramUpdateBarStatus As System.Windows.Forms.Label
    Friend lblActualJuice, DriveScanJuiceLabel, ScanJuiceLabel, lblMainDBDownloadProgressBarStatus, labelNotifyIcon, lblExpandCrystalAVPro, labelAddonProgress, labelAddOnDownloadProgress As System.Windows.Forms.Label
    Friend GetLinkLabel62, ThirdLinkLabel, SixthLinkLabel, FifthLinkLabel, GetLinkLabel76, GetLinkLabel75, GetLinkLabel77, SecondLinkLabel As System.Windows.Forms.LinkLabel
    Friend SeventhLinkLabel, FirstLinkLabel, FourthLinkLabel, RegisterLinkLabel As System.Windows.Forms.LinkLabel
    Friend lvwQuarantine, ResultsListView, lvQDetections, lstFileEvents, lstMemoryProcess, lvwModulesList As System.Windows.Forms.ListView
    Friend lvwFileChangeList, lvwDetectionList, lvwScannedFilesList, lvwScanFileQueue, lvwErrors, ReportFilesListView As System.Windows.Forms.ListView
    Friend lstResults As System.Windows.Forms.ListView
    Friend TrayIcon As System.Windows.Forms.NotifyIcon
    Friend nudAttemptDownloads As System.Windows.Forms.NumericUpDown
    Friend dlgOpenFile, SourceFileChooser As System.Windows.Forms.OpenFileDialog
    Friend scanProgressPanel, pnlCabinet, ScanPanel, DriveScanPanel, DriveOptionsPanel, ThemePanel, StartupPanel As System.Windows.Forms.Panel
    Friend ControlCenterPanel, ResultsGroup As System.Windows.Forms.Panel
    Friend InfoPictureBox, UpdateBusyPictureBox, DownloadBusyPictureBox, WarningPictureBox, ShieldPictureBox, BrandPictureBox, pbEndpoint_Backup_Status, ProxyPictureBox As System.Windows.Forms.PictureBox
    Friend LogoPictureBox As System.Windows.Forms.PictureBox
    Friend ScanProgressBar, MarqueeProgressBar, ProgressBarMain, DriveScanProgressBar, PROGRESSBAR_1, pbDBDownload As System.Windows.Forms.ProgressBar
    Friend toolstripAddonProgressBar, EngineUpdateProgressBar, pgUpdateLast, pbCPU, pbRAM, pbMainDBDownload, pbProgramU As System.Windows.Forms.ProgressBar
    Friend addOnDownloadProgressBar As System.Windows.Forms.ProgressBar
    Friend tabProgramUpdatesControls, tcMainTabs, tcSettingsTabs, pnlRealTimeProtection As System.Windows.Forms.TabControl
    Friend FourthTabPage, tpDiagnostics, tabProgram, tabUpdates, tpVersion, LogTabPage, tabRegistration As System.Windows.Forms.TabPage
    Friend tbpReports As System.Windows.Forms.TabPage
    Friend LogTextBox, tbxMainDBMessages, tbxProgramUpdateMessages, tbAddOnNotificationArea, tbxDailyDBMessages, UpdateLogTextBox, tbNotificationArea As System.Windows.Forms.TextBox
    Friend QuarantineFolderTextBox, txtExclude, tbDriveScanNotificationArea, PathTextBox, DescriptionTextBox, AuthorTextBox, txtHexViewer, ExcludeFileFilter As System.Windows.Forms.TextBox
    Friend txtExcludeFiles As System.Windows.Forms.TextBox
    Friend StatusTimer As System.Windows.Forms.Timer
    Friend RescanToolStripButton As System.Windows.Forms.ToolStripButton
    Friend StopScanningToolStripMenuItem, StartScanningToolStripMenuItem, Menu_ON_DEMAND_OPTION_PRO, Menu_ON_DEMAND_OPTION_MAX, StartMonitorMenuItem, Menu_ON_DEMAND_OPTION_STD, PauseProtectionMenuItem, PauseScanningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend ResumeScanningToolStripMenuItem, RunAtStartupToolStripMenuItem, GetMenuItem33, VersionMenuItem, LogTrafficToolStripMenuItem, LogScanMessagesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend menuItemHide, menuItemShow As System.Windows.Forms.ToolStripMenuItem
    Friend TrayStatusTextBox As System.Windows.Forms.ToolStripTextBox
    Friend ScanJuice, trkBarScanSpeedValue, DriveScanJuiceTrackBar, ScanJuiceTrackBar As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' Both counters get their objects in JoinControls, from PerformanceCounter1 and
    ''' PerformanceCounter2.
    ''' </summary>
    Friend CPUCounter, RAMCounter As PerformanceCounter
    Friend autoUpdater As BELRITEC.AppUpdater.AppUpdater
    Friend Scanner As BELRITECPCMed.ScanEngine
    ''' <summary>
    ''' Read once, when the form object is built. ReadOnly keeps it from being replaced afterwards.
    ''' </summary>
    Private ReadOnly logger As AppContext = AppContext.Instance
    Private UseComputerName As Boolean

    ''' <summary>
    ''' The controls on the right must already exist when this runs. Each assignment copies the
    ''' reference held at that moment, so an alias set while its control is still Nothing stays
    ''' Nothing. Handlers declared on the window's own control names still fire for the same
    ''' objects, whichever alias other code uses.
    ''' </summary>
    Private Sub JoinControls()
        ' All three engine names get Engine here. Assigning a new engine later through one of them
        ' leaves the other two unchanged.
        myScanner = Engine : _serverScanner = Engine : Scanner = Engine
        ' mainTabControl and tcMainTabs are both TabControl1. The settings tabs, whose direct
        ' children applyCulture relocalizes, are TabControl2.
        tcMainTabs = TabControl1 : mainTabControl = TabControl1 : tcSettingsTabs = TabControl2
        FourthTabPage = TabPage6 : tabRegistration = TabPage6
        tpDiagnostics = TabPage5 : tpVersion = TabPage10 : LogTabPage = TabPage9
        ' ListView6 is the results list, the detection list and, further down, lstResults.
        ' finishScan's row count, deleteCheckedItems and both save methods therefore all work on
        ' this one list.
        lvQDetections = ListView6 : ResultsListView = ListView6 : lvwDetectionList = ListView6
        ' ListView3 is the list CopyDetection fills, under QuarantineListView. It is not the list
        ' deleteCheckedItems removes rows from.
        lvwQuarantine = ListView3 : QuarantineListView = ListView3 : lstMemoryProcess = ListView1
        processListView = ListView1 : lvwModulesList = ListView2 : processModuleListView = ListView2 : lvwScannedFilesList = ListView4
        ScannedFileListView = ListView4 : lvwFileChangeList = ListView5 : lstFileEvents = ListView5
        ReportFilesListView = ListView7 : lvwErrors = ListView10 : ExceptionsListView = ListView10
        btnListExceptions = Button38 : lvwScanFileQueue = ListView11 : ScanQueListView = ListView11
        btnListScanFileQue = Button15 : LogTextBox = TextBox2 : UpdateLogTextBox = TextBox6
        TrayIcon = MainIcon : TrayStatusTextBox = ToolStripTextBox1
        cmbCompleteScanInterval = FoundHereCombo : cmbTimeOfDay = ComboBox5 : cmbUpdateInterval = ComboBox2
        dateCompleteSystemScanStartingFrom = DateTimePicker1 : QuarantineFolderTextBox = TextBox3
        ' TextBox1 carries three names. onExcludeFilterChanged handles TextBox1.TextChanged but
        ' reads txtExcludeFiles, and that only gives the new text because both names point at this
        ' one box.
        txtExclude = TextBox1 : txtExcludeFiles = TextBox1 : ExcludeFileFilter = TextBox1 : trkBarScanSpeedValue = TrackBar1
        ScanJuiceTrackBar = TrackBar1 : ScanJuice = TrackBar1 : DriveScanJuiceTrackBar = TrackBar2
        ' CheckBox4 is what onQuarantineInfectionChanged reads as chkQuarantineInfectedFile.
        ' quarantineCheckbox is the same box.
        chkQuarantineInfectedFile = CheckBox4 : quarantineCheckbox = CheckBox4 : chkRetryDownloadOnFailure = CheckBox1
        ' Each retry option has two names: CheckBox1 for retry on failure and CheckBox2 for
        ' continuous download.
        chkReattemptOnFailureToDownload = CheckBox1 : chkCheckandDownloadContinuously = CheckBox2 : chkAutoRetryUntilDownloadedSuccessfully = CheckBox2
        chkVerifyAutoDownload = CheckBox3 : nudAttemptDownloads = NumericUpDown1
        ' ProgressBar2 is reset by onMainUpdateClick and filled by onStatsDownloadProgress, which
        ' assigns PercentDone straight to Value. Button19, named btnDBUpdate here, is the button
        ' whose click starts that main update.
        pbMainDBDownload = ProgressBar2 : btnDBUpdate = Button19
        lblMainDBDownloadProgressBarStatus = Label33
        ' Label33 was named lblMainDBDownloadProgressBarStatus on the line above. StatusLabel
        ' writes to the same label, so text set through either name replaces the other's.
        StatusLabel = Label33 : UpdateButton = Button39 : WebUpdateButton = Button40
        ' ComboBox2 is also cmbUpdateInterval, set further up.
        DailyDBDownloadStatusLabel = Label35 : tbxDailyDBMessages = SystemTempTextBox : DefinitionUpdatesComboBox = ComboBox2 : StartDateLabel = Label29
        ' Button21 is the daily update button, and its click handler enables it again through
        ' btnDailyUpdate.
        tbxMainDBMessages = TextBox12 : pgUpdateLast = ProgressBar1 : btnDailyUpdate = Button21
        ' One open-file dialog serves both names. onScanFileClick's clearing of FileName therefore
        ' also clears what dlgOpenFile would show.
        FolderDialog = FolderBrowserDialog1 : dlgOpenFile = OpenFileDialog1 : SourceFileChooser = OpenFileDialog1
        ' One ErrorProvider serves both names, so scan mode errors and other errors all show
        ' through the same provider.
        MainErrorProvider = ErrorProvider1 : ScanModeErrorProvider = ErrorProvider1 : CPUCounter = PerformanceCounter1
        ' appUpdater reaches the update checker both through autoUpdater and directly in
        ' onUpdateLinkClicked.
        RAMCounter = PerformanceCounter2 : StatusTimer = timerEmpty : autoUpdater = appUpdater
        lstResults = ListView6
        quarantineLabel = Label2 : lblQDeleted = Label68
        StartupPanel = MenuStrip1 : ControlCenterPanel = Panel7 : RegisterLinkLabel = LinkPaypal : AuthorTextBox = notificationTextBox
        PathTextBox = ifKeyTextBox : RegisterButton = Button20 : DescriptionTextBox = TextBox5 : restoreButton = ChangeRulerButton
        LaunchButton = Button14 : TitleVersionLabel = Label12 : InfoLabelThree = Label20 : DbAvailableLabel = Label21
        ComputerNameLabel = PcCountLabel : titleLabel = PcCountDateLabel : ProtectionStatusLabel = Label17 : HostInfoLabel = Label45
        ScanProgressBar = refresher : ShieldPictureBox = PictureBox3 : InfoPictureBox = PictureBox1
        ' rulerProfilePicture is named here as the update busy picture and below as the proxy and
        ' brand pictures. Hiding it or changing its image through any of the three names changes
        ' all of them.
        WarningPictureBox = PictureBox2 : DownloadBusyPictureBox = floatingContainerPicture : UpdateBusyPictureBox = rulerProfilePicture
        ScanJuiceLabel = _scanThrottleValueLabel : DriveScanJuiceLabel = _driveThrottleValueLabel : menuItemHide = ToolStripMenuItem5 : menuItemShow = ToolStripMenuItem1
        ' Here and on the next two lines, the underscored fields copy whatever
        ' ConserveMemoryCheckBox and the chk fields hold when the line runs. JoinControls does not
        ' set those fields itself, and the copies do not follow if they are set again later.
        cboLanguage = LanguageComboBox : RunAtStartupToolStripMenuItem = StartupToolStripMenuItem : _conserveMemoryCheckBox = ConserveMemoryCheckBox
        _scanOnlyUnsignedFilesCheckBox = chkOnlyScanUnsignedFiles : _prioritiseOnAccessCheckBox = chkPrioritiseOnAccess : _enableTalkToMeCheckBox = chkEnableVoice
        _enableDirectInjectionCheckBox = chkDirectInjection : _enableFastScanCheckBox = chkFastScan : _enableProcessMonitoringCheckBox = chkEnableProcessMon
        ProxyPictureBox = rulerProfilePicture : UpdateBusyLabel = threatView : DownloadBusyLabel = Label36 : CountLabel = Label43 : PathLabel = Label42
        ' bottomCredits is both ThirdLinkLabel and, on the next line, FifthLinkLabel.
        ProxyLabel = Label37 : FolderLabel = Label66 : HeaderLabel = Label67 : ProxyStatusLabel = Label41 : ThirdLinkLabel = bottomCredits
        FifthLinkLabel = bottomCredits : VersionMenuItem = ToolStripMenuItem3 : GetMenuItem33 = ToolStripMenuItem4 : PreviousButton = Button23
        ' With PreviousButton on the line above, Button23 answers to five names. Text or Enabled
        ' set last through any of them is what the button shows.
        ApplyButton = Button23 : CloseButton = Button23 : OkButton = Button23 : ViewButton = Button23
        chkPreFilterFiles = CheckBox5 : PreFilterCheckBox = CheckBox5 : BrandPictureBox = rulerProfilePicture : btScan = LoadSudoButton
        chkDefaultConserveMemory = ConserveMemoryCheckBox
        ' The pause, resume and drive monitor handlers attach to these controls by the window's
        ' own names and then toggle them through these aliases. Each handler therefore enables or
        ' disables the very controls it is attached to.
        StartMonitorButton = Button12 : StopMonitorButton = Button13 : PauseProtectionButton = Button2 : ResumeProtectionButton = Button7 : PauseProtectionMenuItem = StopToolStripMenuItem
        ResumeProtectionMenuItem = ResumeToolStripMenuItem : lblQueueCount = Label39
        ' Label20 is also InfoLabelThree, which finishScan fills with the count of completed
        ' scans. That count is what lblStatsFilesScanned shows.
        lblFilesScanned = Label9 : lblStatsFilesScanned = Label20
        ' The window has no place for a scan's own count or the memory scans' counts: they go to a label that is not shown.
        lblScanFileCount = New Label : lblLastScanFilesScanned = lblScanFileCount : lblScanMemCount = lblScanFileCount
        ' Nor for the default on-demand mode, which File > Scan mode ticks: its boxes are not shown.
        chkQuickScanDefault = New CheckBox : chkCustomScanDefault = chkQuickScanDefault : chkCompleteScanDefault = chkQuickScanDefault
        ' Label32 takes five names, so duration, end time and last-scan values overwrite one
        ' another. After a scan it shows finishScan's duration text. Label13 is also
        ' LABEL_SCANTEXT, set at the end of this method.
        lblScanDuration = Label32 : lblScanEndTime = Label32 : lblLastScanTime = Label32 : lblLastScanDuration = Label32 : lblItemCount = Label13
        ' ThreatAboutButton's click handler starts a memory scan, so btnStartScan starts one too.
        ' Button1, as btnPauseScan, holds the Tag that onTimerTick reads to choose pause or resume
        ' and that finishScan resets.
        lblScanStatusAlert = infoMessage : txtHexViewer = HexViewTextBox : btnPauseScan = Button1 : btnStartScan = ThreatAboutButton
        Menu_ON_DEMAND_OPTION_STD = StopToolStripMenuItem1 : Menu_ON_DEMAND_OPTION_PRO = ResumeToolStripMenuItem1 : Menu_ON_DEMAND_OPTION_MAX = CleanToolStripMenuItem1
        ProgressBarMain = ScanModeProgressBar : DriveScanProgressBar = DriveModeProgressBar : lblDrivePercent = DriveModeLabel
        ' Button6 is the start/stop button whose Tag and text finishScan resets after each scan.
        StartStopScanButton = Button6
        LABEL_SCANTEXT = Label13
    End Sub

    ' Marking a detection as a threat lists it in the quarantine list, where it stays at its path.
    Private Sub CopyDetection(ByVal item As ListViewItem)
        ' The new row's text is sub-item 4 of the detection, followed by sub-items 1, 2, 1 and 3,
        ' so sub-item 1 fills two columns. A detection row A, B, C, D, E becomes E, B, C, B, D. A
        ' row with fewer than five sub-items throws on the index.
        QuarantineListView.Items.Add(item.SubItems(4).Text).SubItems.AddRange({item.SubItems(1).Text, item.SubItems(2).Text, item.SubItems(1).Text, item.SubItems(3).Text})
    End Sub

    ' Mono draws no header over a list whose rows changed while its tab was hidden: the list is laid out again when shown.
    Private Sub OnListShown(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.VisibleChanged, ListView2.VisibleChanged,
            ListView3.VisibleChanged, ListView4.VisibleChanged, ListView5.VisibleChanged, ListView6.VisibleChanged, ListView10.VisibleChanged, ListView11.VisibleChanged
        ' The cast holds because only ListView events are attached to this handler.
        Dim list = DirectCast(sender, ListView)
        ' Only becoming visible triggers the relayout. The BeginUpdate and EndUpdate pair around
        ' nothing changes no rows.
        If list.Visible Then list.BeginUpdate() : list.EndUpdate()
    End Sub

    ' The brand colours stand in Stylish.resources beside the program, under hidden names.
    Private Shared Function ReadBackColor() As Color
        ' Each call builds a new resource manager and reads the file again. An object of another
        ' type stored under that name fails the cast.
        Return CType(Resources.ResourceManager.CreateFileBasedResourceManager(AppDomain.CurrentDomain.BaseDirectory, "", Nothing).GetObject(""), Color)
    End Function

    Private Shared Function ReadLinkColor() As Color
        ' The link colour comes from the same resource as the back colour, so the two are always
        ' equal, and each call reads the file again.
        Return ReadBackColor()
    End Function

End Class
