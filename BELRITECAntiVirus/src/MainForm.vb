' Holds the main form's state: control references, worker thread references, scan timing and
' logging values, and counters shared by the class. Every control is declared WithEvents, so any
' method with a matching Handles clause receives that control's events. NotInheritable stops other
' classes from deriving from MainForm. The fields declared Shared hold one value for the whole
' class rather than one per form, which matters whenever more than one MainForm instance exists or
' several threads touch them.
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents _updateVirusDefinitionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _updateCheckMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _netIpAddressLabel As System.Windows.Forms.Label
    Friend WithEvents _scanAFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _detectedColumn39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _detectedColumn18 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread that owns the form, so a Tick
    ''' handler can update controls directly without marshalling through Invoke.
    ''' </summary>
    Friend WithEvents _timer As System.Windows.Forms.Timer
    Friend WithEvents _reattemptDefDownloadCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _infiniteDownloadAttemptsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _definitionColumn40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _refreshOnChangesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _windowsFirewallLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _facebookLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _facebookPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _viewLicenseAgreementLinkLabel As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' This menu is a separate component from the menu item fields, and it appears only where it is
    ''' set as the ContextMenuStrip of a control. Its items raise Click like any other
    ''' ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents _quarantineContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openContainingFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _restoreFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyMalwareNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _detectedContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _openDetectedContainingFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyDetectedMalwareNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyDetectedFileNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _pleaseSupportTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _parentControlLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _productSerialLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These fields have a type from the BELRITEC.AntiVirus namespace, so their members and events
    ''' come from that type rather than from the standard WinForms ProgressBar.
    ''' </summary>
    Friend WithEvents _belritecVerticalProgressBar2 As BELRITEC.AntiVirus.BELRITECVerticalProgressBar
    Friend WithEvents _belritecVerticalProgressBar1 As BELRITEC.AntiVirus.BELRITECVerticalProgressBar
    Friend WithEvents _currentScanProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _logoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _scanFilesScannedLabel As System.Windows.Forms.Label
    Friend WithEvents _advertisementPanel As System.Windows.Forms.Panel
    Friend WithEvents _tabControlUpdate As System.Windows.Forms.TabControl
    Friend WithEvents _virusDefUpdatesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _byteCodeTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _safeBrowserTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' GlassButton is a type from the BELRITEC.AntiVirus namespace. Because the field is
    ''' WithEvents, Handles clauses can bind to whatever events that type exposes.
    ''' </summary>
    Friend WithEvents _pauseResumeDailyUpdateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _pauseResumeMainUpdateButton As BELRITEC.AntiVirus.GlassButton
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
    Friend WithEvents _onDemandScanModeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _parallelOnDemandRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _asynchronousOnDemandRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _normalOnDemandRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _enablePreFilterFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _conserveMemoryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _googleMalwareDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _googleDetectedMalwareDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _clearButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents _imageList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Because this is WithEvents, handlers bind to whichever ServerScanner instance the field
    ''' holds at the time. Assigning a new instance moves the Handles bindings to it and detaches
    ''' them from the old one.
    ''' </summary>
    Friend WithEvents _serverScanner As BELRITECPCMed.ServerScanner

    ''' <summary>
    ''' Windows Forms controls must only be touched from the thread that created them, so code
    ''' running on this thread or the two below has to reach the form's controls through Invoke or
    ''' BeginInvoke.
    ''' </summary>
    Private EndSoundThread As System.Threading.Thread
    Private _monitorThread As System.Threading.Thread
    Private _updateThread As System.Threading.Thread
    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue, so code that compares this value or subtracts
    ''' it before a first scan sees that default.
    ''' </summary>
    Private _lastScanTime As Date
    Private LogFileName As String
    Private _scanEndTime As Date
    Private _scanDuration As System.TimeSpan
    ''' <summary>
    ''' Both flags start as False until something assigns them.
    ''' </summary>
    Private _logScanMessages As Boolean
    Private _isRealtimeEnabled As Boolean
    ''' <summary>
    ''' A Shared Integer keeps one count for the whole class, not one per form. Any increment or
    ''' decrement from more than one thread needs a lock or Interlocked to avoid lost updates.
    ''' </summary>
    Private Shared _instanceCount As Integer
    ''' <summary>
    ''' UInteger cannot go negative. Its range is 0 to 4,294,967,295, and with VB's default overflow
    ''' checking, going past either end raises OverflowException.
    ''' </summary>
    Private Shared _updateCounter As UInteger
    Private _progressValue As Integer
    ''' <summary>
    ''' This field is Shared, so every form instance reads and writes the same value. It holds
    ''' Date.MinValue until assigned.
    ''' </summary>
    Private Shared _lastUpdateCheck As Date
    ''' <summary>
    ''' Because this object is Shared, a SyncLock on it excludes every thread in every MainForm
    ''' instance, not only callers within one form. A SyncLock on Nothing throws, so the field must
    ''' be assigned before any lock is taken on it.
    ''' </summary>
    Private Shared _sharedLock As Object

End Class
