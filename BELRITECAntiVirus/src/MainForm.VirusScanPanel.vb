' Declares the controls of the virus scan panel and its options view as Friend WithEvents fields
' of MainForm: buttons, labels, menu items, a tab control with two pages, group boxes, text boxes,
' check boxes, combo boxes and a track bar. Nothing here creates, sizes or places these controls,
' so each field is Nothing until a control is assigned to it. Because every field is WithEvents,
' any MainForm handler that names a field in a Handles clause follows whichever control the field
' holds at the time.
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' Assigning a different Button to this field moves its Handles-bound handlers from the old
    ''' control to the new one, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents btnAntiVirusScan As System.Windows.Forms.Button
    Friend WithEvents progAntiVirusScan As System.Windows.Forms.ProgressBar
    Friend WithEvents lblAntiVirusScan As System.Windows.Forms.Label
    ''' <summary>
    ''' Menu items raise Click just as the buttons do, and a Handles-bound handler runs only while
    ''' this field holds the item that was clicked.
    ''' </summary>
    Friend WithEvents antivirusToolScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolQuickScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAntiVirusScanStart As System.Windows.Forms.Label
    Friend WithEvents lblAntiVirusScanObjects As System.Windows.Forms.Label
    Friend WithEvents lblAntiVirusScanElapsed As System.Windows.Forms.Label
    Friend WithEvents btnAntiVirusScanNow As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusScanStop As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusScanQuit As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusScanRestart As System.Windows.Forms.Button
    Friend WithEvents lblAntiVirusScanStatus As System.Windows.Forms.Label
    Friend WithEvents antivirusToolFullScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolSpywareScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolOutbreakScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolScanHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolScanOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolScanSchedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAntiVirusScanPause As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusScanHistory As System.Windows.Forms.Button
    Friend WithEvents antivirusToolDefinitionUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents antivirusToolHighSecurity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAntiVirusScanCurrentFile As System.Windows.Forms.Label
    Friend WithEvents lblAntiVirusScanCurrentFileValue As System.Windows.Forms.Label
    Friend WithEvents btnAntiVirusScanOptions As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusOptionsBack As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusScanTypes As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusScanFolders As System.Windows.Forms.Button
    ''' <summary>
    ''' The two tab pages below are separate fields, and a page appears inside this control only
    ''' once it has been added to the control's TabPages collection.
    ''' </summary>
    Friend WithEvents tabControlVirus As System.Windows.Forms.TabControl
    Friend WithEvents tabPageAntiVirusScanStats As System.Windows.Forms.TabPage
    Friend WithEvents tabPageAntiVirusScanHistoryStats As System.Windows.Forms.TabPage
    Friend WithEvents btnAntiVirusExcludeFiles As System.Windows.Forms.Button
    Friend WithEvents chkAntiVirusScanSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkAntiVirusExcludeExtensions As System.Windows.Forms.CheckBox
    Friend WithEvents lblAntiVirusScanFolder As System.Windows.Forms.Label
    Friend WithEvents lblAntiVirusExcludeFiles As System.Windows.Forms.Label
    Friend WithEvents lblAntiVirusExcludeExtensions As System.Windows.Forms.Label
    Friend WithEvents txtAntiVirusScanFolder As System.Windows.Forms.TextBox
    Friend WithEvents grpAntiVirusScanOptionFolder As System.Windows.Forms.GroupBox
    Friend WithEvents btnAntiVirusScanFolder As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusExcludeFolder As System.Windows.Forms.Button
    Friend WithEvents grpAntiVirusScanStats As System.Windows.Forms.GroupBox
    Friend WithEvents btnAntiVirusRemoteProtectionInstall As System.Windows.Forms.Button
    Friend WithEvents btnAntiVirusWhatIsRemoteProtection As System.Windows.Forms.Button
    Friend WithEvents lblAntiVirusWhatIsVirusDefinitions As System.Windows.Forms.Label
    Friend WithEvents btnAntiVirusSpyScan As System.Windows.Forms.Button
    Friend WithEvents txtAntiVirusScanFoldersList As System.Windows.Forms.TextBox
    Friend WithEvents lblAntiVirusScanCPU As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its prefix this is a TrackBar, not a ProgressBar, so the user can drag its Value.
    ''' Setting Value outside the Minimum to Maximum range throws instead of clamping.
    ''' </summary>
    Friend WithEvents progAntiVirusScanStats As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' SelectedIndex stays at -1 and SelectedItem stays Nothing until an entry is chosen, so code
    ''' that reads these combo boxes must handle the empty selection.
    ''' </summary>
    Friend WithEvents cboVirusScanProcessType As System.Windows.Forms.ComboBox
    Friend WithEvents lblVirusScanProcessCPU As System.Windows.Forms.Label
    Friend WithEvents lblVirusScanProcessType As System.Windows.Forms.Label
    Friend WithEvents cboAntiVirusScanCPUPercentStats As System.Windows.Forms.ComboBox
    Friend WithEvents cboAntiVirusScanFullTime As System.Windows.Forms.ComboBox
    Friend WithEvents lblAntiVirusScanCPUPercent As System.Windows.Forms.Label

#End Region

End Class
