' Declares the controls, components and private state of the main window, one part of a partial
' class whose event handlers and layout setup live in its other parts. Controls and the scanner,
' timer and TwitterClient objects are declared Friend WithEvents, so any Sub in the class with a
' Handles clause naming one of them is attached when the field is assigned and detached when it is
' replaced or set to Nothing. Fields declared with Dim are Private to the class and start at their
' type's default value until other code assigns them.
Imports BELRITECPCMed
Imports Schedule

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These tab fields are only references; which TabPage sits inside TabControl1 or
    ''' TabControlSetting, and in what order, is decided where the controls are created and added,
    ''' not by the numbers in their names.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Fields prefixed lbl are labels the code updates at run time, while the numbered LabelN
    ''' fields keep their designer names; renaming any of them means also renaming every Handles
    ''' clause and every use elsewhere in the class.
    ''' </summary>
    Friend WithEvents lblActiveThreats As System.Windows.Forms.Label
    Friend WithEvents lblTotalThreatsCleaned As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfScans As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFilesScanned As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblLastScan As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnViewThreats As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnClean As System.Windows.Forms.Button
    Friend WithEvents cmdActivate As System.Windows.Forms.Button
    Friend WithEvents lblSerialNo As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblLicensee As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox rather than a Label, so its text can be selected and copied, and can be multiline
    ''' if set so where it is configured.
    ''' </summary>
    Friend WithEvents txtSecurityStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdPurchaseNow As System.Windows.Forms.Button
    ''' <summary>
    ''' On a BackgroundWorker, the DoWork handler runs on a thread-pool thread and must not touch
    ''' controls. ProgressChanged and RunWorkerCompleted are raised through the synchronization
    ''' context of the thread that called RunWorkerAsync, which is the UI thread when it is called
    ''' from form code. Calling RunWorkerAsync while IsBusy is True throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents bwScan As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwClean As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Shows an icon beside a control once SetError is given non-empty text; passing an empty
    ''' string clears it.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblDetected As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The five ColumnHeader fields that follow define this list's columns in the order they are
    ''' added. A ListViewItem's first text fills column 0 and each SubItem fills the next column, so
    ''' an item with two sub-items leaves the last two columns blank.
    ''' </summary>
    Friend WithEvents FileListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnHideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK when a folder is chosen, and SelectedPath then holds it;
    ''' on Cancel, SelectedPath keeps its earlier value.
    ''' </summary>
    Friend WithEvents QuarantineFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnMemScan As System.Windows.Forms.Button
    Friend WithEvents lblScanQueueCount As System.Windows.Forms.Label
    Friend WithEvents PauseFileScanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumeFileScanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnScanPauseResume As System.Windows.Forms.Button
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents ScannedFileListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Typed as a Panel despite its name, so it has no Items collection, and the ToolStripMenuItem
    ''' fields are not reached through it.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.Panel
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplicationExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents AddedFileListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents ScanQueListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents btnListExceptions As System.Windows.Forms.Button
    Friend WithEvents ExceptionsListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnListScanFileQue As System.Windows.Forms.Button
    Friend WithEvents lblDatabaseDate As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblDatabaseVersion As System.Windows.Forms.Label
    Friend WithEvents lblLastFileScanned As System.Windows.Forms.Label
    Friend WithEvents lblDrive As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents QuarantineListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents UpdateMainDBGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ProgressBar's Value must lie between Minimum and Maximum, 0 and 100 unless changed.
    ''' Setting 150 on a default bar throws ArgumentOutOfRangeException, so percentages computed
    ''' from counts need clamping first.
    ''' </summary>
    Friend WithEvents MainProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents UpdateMainDBButton As System.Windows.Forms.Button
    Friend WithEvents MainDBUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UpdateDailyDBGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DailyDBUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UpdateDailyDBButton As System.Windows.Forms.Button
    Friend WithEvents DailyProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents DailyUpdatelabel As System.Windows.Forms.Label
    Friend WithEvents UpdateVirusDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblClickOnceVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRestoreAll As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button
    Friend WithEvents MainUpdatelabel As System.Windows.Forms.Label
    Friend WithEvents RunSystemFileCheckerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopRealtimeOnAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartRealtimeOnAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowScanReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutBELRITECAntiVirusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ForceDailyUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RebootScanEngineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLastScanDuration As System.Windows.Forms.Label
    Friend WithEvents LastScanFileCount As System.Windows.Forms.Label
    Friend WithEvents bntNos As System.Windows.Forms.Button
    Friend WithEvents btnSuperCharge As System.Windows.Forms.Button
    Friend WithEvents btnTurbo As System.Windows.Forms.Button
    Friend WithEvents bntGetItFree As System.Windows.Forms.Button
    Friend WithEvents TabControlSetting As System.Windows.Forms.TabControl
    Friend WithEvents TabPageScheduler As System.Windows.Forms.TabPage
    Friend WithEvents ShellContexMenuCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents QuarantineFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ExcludeFromScanFilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents btnRealtimeOnAccessStart As System.Windows.Forms.Button
    Friend WithEvents btnRealtimeOnAccessStop As System.Windows.Forms.Button
    Friend WithEvents btnRealtimeScanResume As System.Windows.Forms.Button
    Friend WithEvents btnRealtimeScanPause As System.Windows.Forms.Button
    Friend WithEvents lblQuarantie As System.Windows.Forms.Label
    Friend WithEvents QuarantieButton As System.Windows.Forms.Button
    Friend WithEvents ScanThrottleLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the drive throttle bar, Value outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException, and a new bar's range is 0 to 10.
    ''' </summary>
    Friend WithEvents ScanThrottleTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents ComboBoxDefinitionUpdates As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefinitionUpdater As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCompleteSystemScanTime As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxCompleteSystemScanPeriod As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Value cannot be set earlier than MinDate or later than MaxDate; either throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpCompleteSystemScanStartingFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStartingFrom As System.Windows.Forms.Label
    Friend WithEvents VisitBELRITECAntiVirusGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblScanDuration As System.Windows.Forms.Label
    Friend WithEvents DownloadBELRITECAntiVirusFreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ForcedStopAVEngineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForceStartScanEngineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabelRemoteAssistance As System.Windows.Forms.LinkLabel
    Friend WithEvents VerifyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerticalProgressBar2 As VerticalProgressBar.VerticalProgressBar
    ''' <summary>
    ''' A third worker alongside bwScan and bwClean, following the same threading rules.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LogScanFileOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DriveScanThrottleLabel As System.Windows.Forms.Label
    Friend WithEvents lblScanFilesScanned As System.Windows.Forms.Label
    Friend WithEvents lblDriveThrottleValue As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the shared suffix, only this field is a ToolStripTextBox;
    ''' TitleNotifyToolStripTextBox on the next line is a ToolStripMenuItem, so it has no
    ''' text-editing members.
    ''' </summary>
    Friend WithEvents StatusNotifyToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TitleNotifyToolStripTextBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanFileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpdateVirusDefinitionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReducedModeLabel As System.Windows.Forms.Label
    Friend WithEvents ReducedModePanel As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TwitterPicture As System.Windows.Forms.PictureBox
    Friend WithEvents TwitterLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents VerticalProgressBar1 As VerticalProgressBar.VerticalProgressBar
    Friend WithEvents LabelNetIPAddress As System.Windows.Forms.Label
    Friend WithEvents ScanAFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A Windows.Forms.Timer raises Tick on the UI thread through the message loop, so its handler
    ''' may touch controls, but a slow handler blocks the window. Tick fires only while Enabled is
    ''' True, every Interval milliseconds, 100 by default.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AppUpdater1 As Global.BELRITEC.AppUpdater.AppUpdater
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents DriveScanThrottleTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents ReattemptDefDownloadOnFailureCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents InfiniteDownloadAttemptsCheckBoxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents downloadAttemptsLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a Decimal kept within Minimum..Maximum, 0 to 100 by default; code needing a whole
    ''' count converts it, so CInt on 5D gives 5.
    ''' </summary>
    Friend WithEvents DownloadAttemptsNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents VerifyDefinitionsOnDownloadCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' WithEvents here means assigning a new ServerScanner moves every Handles-bound handler to the
    ''' new instance and drops it from the old one, so handlers never fire for two scanners at once.
    ''' </summary>
    Friend WithEvents myScanner As ServerScanner
    ''' <summary>
    ''' Each Thread field is Nothing until assigned. A Thread object can be started only once;
    ''' calling Start on it again raises ThreadStateException, so each new run needs a new Thread
    ''' object stored in the field.
    ''' </summary>
    Dim mainScanThread As Threading.Thread
    Dim updateDBThread As Threading.Thread
    Dim dailyUpdateDBThread As Threading.Thread
    Dim quarantineThread As Threading.Thread
    ''' <summary>
    ''' Nothing until set, so string methods such as Length called on it before the first assignment
    ''' raise NullReferenceException.
    ''' </summary>
    Dim currentScanType As String
    ''' <summary>
    ''' Subtracting this from a later DateTime gives a TimeSpan, the type lastScanDuration holds.
    ''' For example, a start of 10:00:00 and an end of 10:02:30 give 00:02:30.
    ''' Its hidden field _scanStartTime is the scan start that PrepareScan sets.
    ''' </summary>
    Private Property scanStartTime As DateTime
    ''' <summary>
    ''' Nothing until an instance is assigned; no Helper is created in this declaration.
    ''' </summary>
    Dim myHelper As Helper
    ''' <summary>
    ''' The scan count, the result and the license strings below are Nothing until assigned. Joining
    ''' them with &amp; treats Nothing as empty text, so a label built that way shows a blank rather
    ''' than failing.
    ''' </summary>
    Dim scanResult As String
    Dim numberOfScans As String
    ''' <summary>
    ''' Starts at DateTime.MinValue, not at a zero length of time, unlike lastScanDuration.
    ''' </summary>
    Dim scanDuration As DateTime
    ''' <summary>
    ''' Typed as DateTime, so it starts at DateTime.MinValue rather than at a number, and holding a
    ''' count in it needs conversions.
    ''' </summary>
    Dim totalNumberOfFilesInDrive As DateTime
    ''' <summary>
    ''' ScheduleTimer comes from the imported Schedule namespace. Being WithEvents, handlers bound
    ''' with Handles TickTimer follow whichever instance is assigned here.
    ''' </summary>
    Friend WithEvents TickTimer As ScheduleTimer
    ''' <summary>
    ''' Starts at TimeSpan.Zero, so formatting it before any scan has finished gives 00:00:00.
    ''' </summary>
    Dim lastScanDuration As TimeSpan
    Friend WithEvents twit As TwitterClient
    Dim licenseName As String
    Dim licenseCode As String
    Dim orderID As String
    Dim serialNumber As String
    Dim licensee As String
    Dim quarantinePath As String
    ''' <summary>
    ''' Held as a plain string; how it is split into patterns is decided where it is read, not here.
    ''' </summary>
    Dim excludeFilter As String
    ''' <summary>
    ''' These schedule values are kept as text. Compared with = under VB's default Option Compare
    ''' Binary, "Daily" and "daily" differ, so they must match the combo box entries exactly.
    ''' </summary>
    Dim definitionUpdatePeriod As String
    Dim systemScanPeriod As String
    Dim systemScanTime As String
    Dim systemScanStartingFrom As String
    Dim databaseVersion As String
    Dim databaseDate As String
    Dim lastFileScanned As String
    Dim lastScanDate As String
    Dim ipAddress As String
    Dim updateStatus As String
    ''' <summary>
    ''' Defaults to False, so the form runs in full mode until code sets this to True.
    ''' </summary>
    Dim isReducedMode As Boolean

End Class
