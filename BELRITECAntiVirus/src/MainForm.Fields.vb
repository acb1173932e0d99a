Imports BELRITECPCMed
Imports System.Text

Partial Friend NotInheritable Class MainForm
    Inherits Form

#Region "Member Variables"

    ''' <summary>
    ''' Starts empty rather than Nothing, so string operations on it cannot fail before a scan path
    ''' is assigned.
    ''' </summary>
    Private _activeScanPath As String = String.Empty
    ''' <summary>
    ''' SaveLog passes ResultsListView and the generated history file name to this helper's
    ''' saveListViewData; the form creates one helper and reuses it for every save.
    ''' </summary>
    Private _appHelper As New Helper
    ''' <summary>
    ''' SaveLog creates this folder before every save and then writes each history file into it as
    ''' "\History - &lt;time&gt;.xml". The path is joined by plain concatenation, so any separator
    ''' between the base directory and the decoded part must come from those two strings themselves.
    ''' </summary>
    Private ReportFolder As String = AppDomain.CurrentDomain.BaseDirectory + EncodedStrings.DecodeString(-393505350)
    ''' <summary>
    ''' WithEvents wires any Handles seScheduleTimer methods to this instance. Assigning a new timer
    ''' to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents seScheduleTimer As New Schedule.ScheduleTimer
    ''' <summary>
    ''' Every resource text is looked up once, while the form is being constructed. So AppContext
    ''' must be usable before any MainForm is created, and a language change only shows in a new
    ''' form.
    ''' </summary>
    Private _scanPrefix As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508443))
    Private _headerText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508462))
    ''' <summary>
    ''' ShowScanSummary writes this prefix, one space and Engine.Duration into lblScanDuration,
    ''' replacing the fixed "Scan Duration:" text it set one line earlier.
    ''' </summary>
    Private ElapsedPrefix As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508480))
    Private _filesScannedText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508495))
    Private _elapsedTimeText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508497))
    ''' <summary>
    ''' SpeakFileScanned puts this prefix and one space before the file name or the drive list, and
    ''' uses the same combined text for both the status label and the spoken message.
    ''' </summary>
    Private SpeechPrefix As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508516))
    Private _activeThreatText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508531))
    Private _detectedFileText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508569))
    Private _errorText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508588))
    Private _confirmText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508604))
    Private _cancelText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508107))
    Private _busyButtonText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508103))
    ''' <summary>
    ''' This uses the same resource key as _elapsedTimeText, so the two fields always hold identical
    ''' text.
    ''' </summary>
    Private _retryText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508497))
    Private _quarantinedCountText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393510054))
    Private _counterPrefix As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508116))
    Private _lastScanTimeText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508136))
    Private _baseTitle As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393509581))
    Private _deletedCountText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508170))
    ''' <summary>
    ''' The ScanModeWarning initializer and any later appends share this one builder, so ToString
    ''' returns everything appended so far, not only the most recent text.
    ''' </summary>
    Private _logBuilder As New StringBuilder
    ''' <summary>
    ''' Field initializers run in declaration order, so _logBuilder must stay declared above this
    ''' line. The builder still holds this formatted text afterwards, so anything appended to it
    ''' later follows it.
    ''' </summary>
    Private ScanModeWarning As String = _logBuilder.AppendFormat(AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508180)) & "", AppContext.GetInstance().GetProductName()).ToString()
    Private _progressSpeechText As String = AppContext.GetInstance().GetResourceManager().GetString(EncodedStrings.DecodeString(-393508234))
    Private _rowLimit As Integer = 25
    Private _isBusy As Boolean = False
    Private _pendingItems As New List(Of DriveScanForm)
    Private _isClosing As Boolean = False
    Private _scanLock As Object = New Object
    Private _hideLock As Object = New Object
    ''' <summary>
    ''' The flag starts False, so outside quick scan mode SpeakFileScanned says nothing until
    ''' MarkSpeakPending has run at least once.
    ''' </summary>
    Private SpeakPending As Boolean = False
    Private _stateSync As Object = New Object
    ''' <summary>
    ''' Each callback delegate is created once per form and bound to this instance. Background work
    ''' can then hand it back to the window without building a new delegate per call.
    ''' </summary>
    Private _dragDropHandler As New DragDropCallback(AddressOf OnDragDropForwarded)
    ''' <summary>
    ''' Engine.ProgressInit already reaches InitProgress through its Handles clause, so this
    ''' delegate gives a second route to the same method, bound to this form.
    ''' </summary>
    Private _initializeHandler As New InitializeCallback(AddressOf InitProgress)
    ''' <summary>
    ''' BeginStatusUpdate queues this delegate once for every Engine.OnItemProgress event. Each
    ''' queued call then runs on the window thread in the order it was queued, and each call adds 1
    ''' to the progress value it passes to Engine.UpdateProgress.
    ''' </summary>
    Private _speakFileScannedCallback As New SpeakFileScannedCallback(AddressOf SpeakFileScanned)
    ''' <summary>
    ''' SpeakFileScanned queues this delegate through BeginInvoke on lblScanStatusAlert, so
    ''' SetStatusText runs later on the label's thread while the speech call goes ahead without
    ''' waiting.
    ''' </summary>
    Private _statusTextCallback As New StatusTextCallback(AddressOf SetStatusText)
    Private _announceScanStatusCallback As New AnnounceScanStatusCallback(AddressOf AnnounceScanStatus)
    Private _shieldVisibleCallback As New ShieldVisibleCallback(AddressOf SetShieldVisible)
    Private _hostInfoTextCallback As New HostInfoTextCallback(AddressOf SetHostInfoText)
    Private _titleWithVersionCallback As New TitleWithVersionCallback(AddressOf SetTitleWithVersion)
    Private _loadLogoCallback As New LoadLogoCallback(AddressOf LoadLogoImage)
    Private _updateStatusCallback As New UpdateStatusCallback(AddressOf ShowUpdateStatus)
    Private _downloadStatusCallback As New DownloadStatusCallback(AddressOf ShowDownloadStatus)
    Private _webUpdateStatusCallback As New WebUpdateStatusCallback(AddressOf ShowWebUpdateStatus)
    Private _webDownloadStatusCallback As New WebDownloadStatusCallback(AddressOf ShowWebDownloadStatus)
    Private _reportProgressCallback As New ReportProgressCallback(AddressOf ReportProgress)
    Private _progressState As Object = New Object
    ''' <summary>
    ''' PlayEndSound and PlayErrorSound build a new SoundPlayer on every call and return while the
    ''' sound is still playing.
    ''' </summary>
    Private _endSoundCallback As New EndSoundCallback(AddressOf PlayEndSound)
    Private _errorSoundCallback As New ErrorSoundCallback(AddressOf PlayErrorSound)
    ''' <summary>
    ''' Invoking this delegate makes the next SpeakFileScanned call outside quick scan mode announce
    ''' the drive list once.
    ''' </summary>
    Private _markSpeakPendingCallback As New MarkSpeakPendingCallback(AddressOf MarkSpeakPending)
    Private _reportStartedCallback As New ReportStartedCallback(AddressOf ReportStarted)
    Private _databaseUpdatesCallback As New DatabaseUpdatesCallback(AddressOf runAllDatabaseUpdates)
    Private _afterDeleteDelegate As New AfterDeleteDelegate(AddressOf updateStatusLabels)
    Private _emptyListDelegate As New EmptyListDelegate(AddressOf hideStatusPanel)
    Private _listLock As Object = New Object
    Private _formTitleCallback As New FormTitleCallback(AddressOf SetFormTitle)
    Private _activityLabelCallback As New ActivityLabelCallback(AddressOf SetActivityLabel)
    Private _pauseHandler As New PauseCallback(AddressOf PauseTheScan)
    Private _exitCallback As New ExitCallback(AddressOf ExitApplication)
    Private _elapsedLabelCallback As New ElapsedLabelCallback(AddressOf UpdateElapsedLabel)
    Private _fileCountLabelCallback As New FileCountLabelCallback(AddressOf UpdateFileCountLabel)
    Private _scanRateLabelCallback As New ScanRateLabelCallback(AddressOf UpdateScanRateLabel)
    ''' <summary>
    ''' Like the other decoded values here, this string is decoded once, while the form is being
    ''' constructed, and is not read again from its source.
    ''' </summary>
    Private _supportUrl As String = EncodedStrings.DecodeString(-393508247)
    Private _homeUrl As String = EncodedStrings.DecodeString(-393508297)
    Private _deleteLock As Object = New Object
    Private _scanStatusCallback As New ScanStatusCallback(AddressOf ShowScanStatus)
    Private ProgressCallback As New ProgressHandler(AddressOf UpdateProgressBar)
    Private StatusCallback As New DetailHandler(AddressOf SetStatusLabel)
    Private _trayTextCallback As New TrayTextCallback(AddressOf UpdateTrayText)
    Private HelpUrl As String = EncodedStrings.DecodeString(-393507853)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Field initializers have already run when this body starts, so InitializeComponent can use
    ''' the texts, delegates and timer above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' JoinControls runs after InitializeComponent, so anything that InitializeComponent
        ' creates already exists when JoinControls is called.
        JoinControls()
    End Sub

#End Region

End Class
