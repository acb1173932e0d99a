<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to a WithEvents field detaches the Handles-clause handlers from the
    ''' old object and attaches them to the new one. Setting the field to Nothing leaves no handlers
    ''' attached. The Windows Forms Designer rewrites these declarations whenever the form is edited
    ''' in it, so hand edits here can be lost.
    ''' </summary>
    Friend WithEvents _mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _overviewTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _protectionTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _toolsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _licenseTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _helpLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _supportLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _updateLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _bannerPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _homeLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' ProgressBar.Value must lie between Minimum and Maximum, which are 0 and 100 unless changed.
    ''' A value such as 101 or -1 throws ArgumentOutOfRangeException, so counts like _progressValue
    ''' must be clamped to that range before assignment.
    ''' </summary>
    Friend WithEvents _statusProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _activeThreatsLabel As System.Windows.Forms.Label
    Friend WithEvents _totalThreatsCleanedLabel As System.Windows.Forms.Label
    Friend WithEvents _numberOfScansLabel As System.Windows.Forms.Label
    Friend WithEvents _scanInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _filesScannedLabel As System.Windows.Forms.Label
    Friend WithEvents _durationLabel As System.Windows.Forms.Label
    Friend WithEvents _lastScanLabel As System.Windows.Forms.Label
    Friend WithEvents _titleLabel As System.Windows.Forms.Label
    Friend WithEvents _viewThreatsButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _securityStatusPanel As System.Windows.Forms.Panel
    Friend WithEvents _trademarkSymbolLabel As System.Windows.Forms.Label
    Friend WithEvents _productInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseKeyLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _serialNumberLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseeLabel As System.Windows.Forms.Label
    Friend WithEvents _orderIdCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents _orderIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _licenseNameCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _licenseeNameCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents _orderCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents _memoryProcessesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _purchaseMessageLabel As System.Windows.Forms.Label
    Friend WithEvents _purchaseMessageTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SetError with an empty string clears the error icon on that control.
    ''' </summary>
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _detectedTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _detectedLabel As System.Windows.Forms.Label
    Friend WithEvents _detectedListView As System.Windows.Forms.ListView
    Friend WithEvents _detectedColumnHeader1 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A NotifyIcon that is still visible when the process ends can linger in the notification area
    ''' until the pointer passes over it. Hiding or disposing it before exit removes it at once.
    ''' </summary>
    Friend WithEvents _virusNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents _detectedColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _notifyIconContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _hideMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _unhideMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ShowDialog on the folder and file dialogs needs a single-threaded apartment thread. A thread
    ''' started with New Thread defaults to MTA, and calling ShowDialog from it throws
    ''' ThreadStateException, so these dialogs belong on the UI thread.
    ''' </summary>
    Friend WithEvents _quarantineFolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents _scanQueueCountLabel As System.Windows.Forms.Label
    Friend WithEvents _pauseFileScanMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _resumeFileScanMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _fileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _applicationExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _historyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _scanFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents _databaseDateLabel As System.Windows.Forms.Label
    Friend WithEvents _databaseColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _databaseVersionLabel As System.Windows.Forms.Label
    Friend WithEvents _driveLabel As System.Windows.Forms.Label
    Friend WithEvents _quarantineTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _scanStatusCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents _threatNameColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _filePathColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _dateColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _actionColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _updateTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _updateVirusDMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _checkForUpdatesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _clickOnceVersionLabel As System.Windows.Forms.Label
    Friend WithEvents _versionLabel As System.Windows.Forms.Label
    Friend WithEvents _runSystemFileCheckerMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _stopRealtimeOnAccessMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _startRealtimeOnAccessMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _showScanReportsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _aboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _forceDailyUpdateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _rebootScanEngineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _lastScanDurationLabel As System.Windows.Forms.Label
    Friend WithEvents _lastScanFileCountLabel As System.Windows.Forms.Label
    Friend WithEvents _settingsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents _generalTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _schedulerTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _shellContextMenuCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _label16 As System.Windows.Forms.Label
    Friend WithEvents _label13 As System.Windows.Forms.Label
    Friend WithEvents _label9 As System.Windows.Forms.Label
    Friend WithEvents _groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents _groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents _quarantineLabel As System.Windows.Forms.Label
    Friend WithEvents _quarantineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _definitionUpdatesComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _definitionUpdaterLabel As System.Windows.Forms.Label
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _scanTimeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _scanPeriodComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _groupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Setting Value outside MinDate to MaxDate throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents _startingFromPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _startingFromLabel As System.Windows.Forms.Label
    Friend WithEvents _visitGroupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _label18 As System.Windows.Forms.Label
    Friend WithEvents _scanDurationLabel As System.Windows.Forms.Label
    Friend WithEvents _downloadFreeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _memoryProcessesSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents _processListView As System.Windows.Forms.ListView
    Friend WithEvents _processColumn8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processModuleListView As System.Windows.Forms.ListView
    Friend WithEvents _dllNameColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _moduleColumn3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _moduleColumn2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _dllPathColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _moduleColumn4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _moduleColumn5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _moduleColumn6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _moduleColumn7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _checkSumColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _chromosomeColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _chromosome2ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _processColumn20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _forcedStopAvEngineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _forceStartScanEngineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _remoteAssistanceLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _verifyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' For a counter computed from two samples, the first NextValue call returns 0, and a
    ''' meaningful figure needs a second read after a delay. PerformanceCounter holds system
    ''' resources that Dispose releases.
    ''' </summary>
    Friend WithEvents _performanceCounter1 As System.Diagnostics.PerformanceCounter
    Friend WithEvents _performanceCounter2 As System.Diagnostics.PerformanceCounter
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _logScanFileOutputMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _statusNotifyTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents _toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _titleNotifyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _fileMenuItemSecondary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _scanFileMenuItemSecondary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _historyLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _scanFileLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _updateVirusDefinitionsLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _aboutLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _updateVirusDefinitionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _updateCheckMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _reducedModeLabel As System.Windows.Forms.Label
    Friend WithEvents _reducedModePanel As System.Windows.Forms.Panel
    Friend WithEvents _label25 As System.Windows.Forms.Label
    Friend WithEvents _label24 As System.Windows.Forms.Label
    Friend WithEvents _twitterPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _twitterLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _netIpAddressLabel As System.Windows.Forms.Label
    Friend WithEvents _scanAFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _detectedColumn39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _detectedColumn18 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly. A slow handler freezes the window for as long as it runs.
    ''' </summary>
    Friend WithEvents _timer As System.Windows.Forms.Timer
    Friend WithEvents _appUpdater As BELRITEC.AppUpdater.AppUpdater
    Friend WithEvents _reattemptDefDownloadCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _infiniteDownloadAttemptsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _downloadAttemptsLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal bounded by Minimum and Maximum. Assigning a value outside
    ''' those bounds throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents _downloadAttemptsNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _verifyDefinitionsOnDownloadCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _definitionColumn40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _groupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents _refreshOnChangesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _windowsFirewallLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _facebookLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _facebookPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _quarantineListView As System.Windows.Forms.ListView
    Friend WithEvents _viewLicenseAgreementLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _quarantineContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openContainingFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _restoreFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyMalwareNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _detectedContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _openDetectedContainingFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyDetectedMalwareNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyDetectedFileNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _pleaseSupportTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _label26 As System.Windows.Forms.Label
    Friend WithEvents _parentControlLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _productSerialLabel As System.Windows.Forms.Label
    Friend WithEvents _belritecVerticalProgressBar2 As BELRITEC.AntiVirus.BELRITECVerticalProgressBar
    Friend WithEvents _belritecVerticalProgressBar1 As BELRITEC.AntiVirus.BELRITECVerticalProgressBar
    Friend WithEvents _currentScanProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _excludeFromScanFilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _logoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _scanFilesScannedLabel As System.Windows.Forms.Label
    Friend WithEvents _advertisementPanel As System.Windows.Forms.Panel
    Friend WithEvents _textBox3 As System.Windows.Forms.TextBox
    Friend WithEvents _tabControlUpdate As System.Windows.Forms.TabControl
    Friend WithEvents _virusDefUpdatesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _byteCodeTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _updateDailyDbGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _dailyUpdateLabel As System.Windows.Forms.Label
    Friend WithEvents _dailyDbUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _dailyProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _safeBrowserTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _updateMainDbGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _mainUpdateLabel As System.Windows.Forms.Label
    Friend WithEvents _mainDbUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _mainProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _updateBytecodeDbGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _byteCodeUpdateLabel As System.Windows.Forms.Label
    Friend WithEvents _bytecodeDbUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _bytecodeProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _updateSafeBrowserDbGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _safeBrowserUpdateLabel As System.Windows.Forms.Label
    Friend WithEvents _safeBrowserDbUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _safeBrowserProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _pictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents _pictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents _onlineStatusLabel As System.Windows.Forms.Label
    Friend WithEvents _onlineOfflinePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _webSafeDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _byteCodeDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _mainDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _dailyDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _byteCodeDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents _mainDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents _dailyDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents _webSafeDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents _scanTypeProgressBarLabel As BELRITEC.AntiVirus.BELRITECTransparentLabel
    Friend WithEvents _groupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents _tableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _securityStatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _label10 As System.Windows.Forms.Label
    Friend WithEvents _scanRateLabel As System.Windows.Forms.Label
    Friend WithEvents _toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _copyOriginalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _findOnlineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyrightLabel As System.Windows.Forms.Label
    Friend WithEvents _engineSettingsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _pistonsLabel As System.Windows.Forms.Label
    Friend WithEvents _throttleNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _gearLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting TrackBar.Value outside Minimum to Maximum throws ArgumentOutOfRangeException. The
    ''' same holds for _scanThrottleTrackBar and _driveScanThrottleTrackBar.
    ''' </summary>
    Friend WithEvents _trackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents _pistonSettingsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _pistonCoreAffinityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _pistonCoreAffinityLabel As System.Windows.Forms.Label
    Friend WithEvents _productNameLabel As BELRITEC.AntiVirus.gLabel
    Friend WithEvents _scanButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _cleanButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _activateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _purchaseButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _memScanButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _scanPauseResumeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _deleteButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _restoreAllButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _restoreButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _deleteAllButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _gameModeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _button2 As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _nosButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _superChargeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _turboButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _excludeListButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _realtimeOnAccessStartButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _realtimeOnAccessStopButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _realtimeScanResumeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _realtimeScanPauseButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _quarantineButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _refreshProcessListButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _processOnAccessStartButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _processOnAccessStopButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _reinitialiseServerButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _getItFreeButton As System.Windows.Forms.Button
    Friend WithEvents _hyperDriveButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _standardButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _advertGetItFreeButton As System.Windows.Forms.Button
    Friend WithEvents _pauseResumeDailyUpdateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _updateDailyDbButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _pauseResumeMainUpdateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _updateMainDbButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _pauseResumeBytecodeUpdateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _updateByteCodeDbButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _pauseResumeSafeBrowserUpdateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _updateSafeBrowserDbButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _avEngineStartButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _avEngineStopButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _lastFileScannedLabel As BELRITEC.AntiVirus.gLabel
    Friend WithEvents _webProxyIconLabel As System.Windows.Forms.Label
    Friend WithEvents _webProxyPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _brandBannerPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _linkedInPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _linkedInLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _onlineSecurePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _groupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents _niNetSentinelStartButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _niNetSentinelStopButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _scanThrottleValueLabel As System.Windows.Forms.Label
    Friend WithEvents _enableFastScanCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _enableDirectInjectionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _prioritiseOnAccessCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _scanOnlyUnsignedFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _enableTalkToMeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _enableProcessMonitoringCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _driveThrottleValueLabel As System.Windows.Forms.Label
    Friend WithEvents _driveScanThrottleTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents _driveScanThrottleLabel As System.Windows.Forms.Label
    Friend WithEvents _scanThrottleTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents _scanThrottleLabel As System.Windows.Forms.Label
    Friend WithEvents _quarantineFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _onDemandScanModeGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons with AutoCheck clear each other only among siblings in the same container.
    ''' Moving one to a different parent lets two be checked at once.
    ''' </summary>
    Friend WithEvents _parallelOnDemandRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _asynchronousOnDemandRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _normalOnDemandRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _enablePreFilterFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _conserveMemoryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _googleMalwareDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _googleDetectedMalwareDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _clearButton As BELRITEC.AntiVirus.GlassButton
    ''' <summary>
    ''' Items refer to images by index or by key. Inserting or reordering images changes which
    ''' picture an index-based item shows.
    ''' </summary>
    Friend WithEvents _imageList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' This object's events run their handlers on whichever thread raises them. If that is not the
    ''' UI thread, handlers that update controls must marshal through Invoke.
    ''' </summary>
    Friend WithEvents _serverScanner As ObraTra.ServerScanner

    ''' <summary>
    ''' New Thread objects are foreground threads by default. A scan, monitor or update thread that
    ''' is still running keeps the process alive after the window closes, unless IsBackground is set
    ''' or the thread ends. Code on these threads may not touch the form's controls directly and has
    ''' to go through Invoke or BeginInvoke.
    ''' </summary>
    Private ScanThread As System.Threading.Thread
    Private _monitorThread As System.Threading.Thread
    Private _updateThread As System.Threading.Thread
    ''' <summary>
    ''' Holds Date.MinValue until first assigned, and any display or elapsed-time check made before
    ''' that sees this value.
    ''' </summary>
    Private _lastScanTime As Date
    Private LogFileName As String
    Private _scanStartTime As Date
    Private _scanEndTime As Date
    Friend WithEvents _tickTimer As Schedule.ScheduleTimer
    Private _scanDuration As System.TimeSpan
    Private _isScanning As Boolean
    Private _isRealtimeEnabled As Boolean
    ''' <summary>
    ''' Shared fields hold one value for all instances of the form and keep it for the life of the
    ''' application domain. Closing a form does not reset them.
    ''' </summary>
    Private Shared _instanceCount As Integer
    ''' <summary>
    ''' UInteger spans 0 to 4,294,967,295. With Visual Basic's default integer overflow checks,
    ''' adding 1 at the top throws OverflowException instead of wrapping to 0.
    ''' </summary>
    Private Shared _updateCounter As UInteger
    Private _progressValue As Integer
    ''' <summary>
    ''' Until it is assigned, a Date holds Date.MinValue, so comparing it with Now makes the last
    ''' check look as old as possible.
    ''' </summary>
    Private Shared _lastUpdateCheck As Date
    ''' <summary>
    ''' This lock is Shared, so one instance serves every MainForm. Shared data such as
    ''' _lastUpdateCheck and _updateCounter cannot be guarded by a per-instance lock like _scanLock,
    ''' because each form would hold a different one.
    ''' </summary>
    Private Shared _sharedLock As Object

End Class
