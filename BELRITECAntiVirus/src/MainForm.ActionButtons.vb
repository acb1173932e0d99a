' Declares the Friend WithEvents control fields that make up part of the main window of this
' sealed Form: database-update group boxes with labels, text boxes and progress bars, download
' status picture boxes with labels, an online indicator, an engine settings tab with its numeric,
' track bar and combo box inputs, and a large set of action buttons. Because each field is
' WithEvents, any method in the class with a Handles clause naming one of these fields is
' connected to that control's events, and assigning a new control to the field moves those
' handlers to it. Each field holds Nothing until a control is assigned to it. Most action buttons
' use the custom GlassButton type, while restoreButton, button2, getItFreeButton and
' advertGetItFreeButton are standard Windows Forms buttons.
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents updateBytecodeDbGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents byteCodeUpdateLabel As System.Windows.Forms.Label
    Friend WithEvents bytecodeDbUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents bytecodeProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents updateSafeBrowserDbGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents safeBrowserUpdateLabel As System.Windows.Forms.Label
    Friend WithEvents safeBrowserDbUpdateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents safeBrowserProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents pictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents pictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents onlineStatusLabel As System.Windows.Forms.Label
    Friend WithEvents onlineOfflinePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents webSafeDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents byteCodeDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents mainDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents dailyDownloadPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents byteCodeDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents mainDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents dailyDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents webSafeDownloadIconLabel As System.Windows.Forms.Label
    Friend WithEvents scanTypeProgressBarLabel As BELRITEC.AntiVirus.BELRITECTransparentLabel
    Friend WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents tableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents securityStatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents scanRateLabel As System.Windows.Forms.Label
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents copyOriginalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents findOnlineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents copyrightLabel As System.Windows.Forms.Label
    Friend WithEvents engineSettingsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents pistonsLabel As System.Windows.Forms.Label
    Friend WithEvents throttleNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents gearLabel As System.Windows.Forms.Label
    Friend WithEvents trackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents pistonSettingsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents pistonCoreAffinityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents pistonCoreAffinityLabel As System.Windows.Forms.Label
    Friend WithEvents productNameLabel As BELRITEC.AntiVirus.gLabel
    Friend WithEvents scanButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents cleanButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents activateButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents purchaseButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents memScanButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents scanPauseResumeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents deleteButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents restoreAllButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents restoreButton As Button
    Friend WithEvents deleteAllButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents gameModeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents button2 As System.Windows.Forms.Button
    Friend WithEvents nosButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents superChargeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents turboButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents excludeListButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents realtimeOnAccessStartButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents realtimeOnAccessStopButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents realtimeScanResumeButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents realtimeScanPauseButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents quarantineButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents refreshProcessListButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents processOnAccessStartButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents processOnAccessStopButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents reinitialiseServerButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents getItFreeButton As System.Windows.Forms.Button
    Friend WithEvents hyperDriveButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents standardButton As BELRITEC.AntiVirus.GlassButton
    Friend WithEvents advertGetItFreeButton As System.Windows.Forms.Button

End Class
