Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTA: se requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader40 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader41 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label31 = New System.Windows.Forms.Label
        Me.floatingContainerPicture = New System.Windows.Forms.PictureBox
        Me.bottomCredits = New System.Windows.Forms.LinkLabel
        Me.Label32 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.HProgressBar = New VerticalProgressBar.VerticalProgressBar
        Me.MProgressBar = New VerticalProgressBar.VerticalProgressBar
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.SendEmailButton = New System.Windows.Forms.Button
        Me.GoToIdentifyButton = New System.Windows.Forms.Button
        Me.ThreatAboutButton = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.LoadCSVButton = New System.Windows.Forms.Button
        Me.LoadSudoButton = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.keyWordsMessage = New System.Windows.Forms.TextBox
        Me.showMessage = New System.Windows.Forms.Label
        Me.notificationMessage = New System.Windows.Forms.Label
        Me.keyWordsLabel = New System.Windows.Forms.Label
        Me.infoLabel = New System.Windows.Forms.Label
        Me.infoMessage = New System.Windows.Forms.Label
        Me.threatView = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.refresher = New System.Windows.Forms.ProgressBar
        Me.Button2 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ListView6 = New System.Windows.Forms.ListView
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader45 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader46 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader47 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ThreatColumnHeader = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label6 = New System.Windows.Forms.Label
        Me.btCleanUp = New System.Windows.Forms.Button
        Me.btnMarkSelected = New System.Windows.Forms.Button
        Me.btnMarkAll = New System.Windows.Forms.Button
        Me.btnDeleteAll = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ChangeRulerButton = New System.Windows.Forms.Button
        Me.updateOnlineButton = New System.Windows.Forms.Button
        Me.newConstraintButton = New System.Windows.Forms.Button
        Me.updateThreatButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.Label68 = New System.Windows.Forms.Label
        Me._quarantineContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me._openContainingFolderMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me._copyMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label36 = New System.Windows.Forms.Label
        Me.HexViewTextBox = New System.Windows.Forms.TextBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label27 = New System.Windows.Forms.Label
        Me.TrackBar2 = New System.Windows.Forms.TrackBar
        Me.ScanModeProgressBar = New System.Windows.Forms.ProgressBar
        Me.DriveModeProgressBar = New System.Windows.Forms.ProgressBar
        Me.DriveModeLabel = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.chkOnlyScanUnsignedFiles = New System.Windows.Forms.CheckBox
        Me.chkPrioritiseOnAccess = New System.Windows.Forms.CheckBox
        Me.chkEnableVoice = New System.Windows.Forms.CheckBox
        Me.chkDirectInjection = New System.Windows.Forms.CheckBox
        Me.chkFastScan = New System.Windows.Forms.CheckBox
        Me.chkEnableProcessMon = New System.Windows.Forms.CheckBox
        Me.ConserveMemoryCheckBox = New System.Windows.Forms.CheckBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Label41 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.Label43 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.FoundHereCombo = New System.Windows.Forms.ComboBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.refreshImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button39 = New System.Windows.Forms.Button
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.Group19 = New System.Windows.Forms.GroupBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.SystemTempTextBox = New System.Windows.Forms.TextBox
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button40 = New System.Windows.Forms.Button
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.notificationTextBox = New System.Windows.Forms.TextBox
        Me.ifKeyTextBox = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.foundHereText = New System.Windows.Forms.TextBox
        Me.showNotificationLabel = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TabPage13 = New System.Windows.Forms.TabPage
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader48 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabPage14 = New System.Windows.Forms.TabPage
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabPage15 = New System.Windows.Forms.TabPage
        Me.ListView7 = New System.Windows.Forms.ListView
        Me.HistoryButton = New System.Windows.Forms.Button
        Me.ColumnHeader53 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabPage20 = New System.Windows.Forms.TabPage
        Me.Button38 = New System.Windows.Forms.Button
        Me.ListView10 = New System.Windows.Forms.ListView
        Me.ColumnHeader60 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabPage21 = New System.Windows.Forms.TabPage
        Me.Button15 = New System.Windows.Forms.Button
        Me.ListView11 = New System.Windows.Forms.ListView
        Me.ColumnHeader61 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkWebsite = New System.Windows.Forms.LinkLabel
        Me.LinkSend = New System.Windows.Forms.LinkLabel
        Me.rulerProfilePicture = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.LinkPaypal = New System.Windows.Forms.LinkLabel
        Me.PcCountLabel = New System.Windows.Forms.Label
        Me.PcCountDateLabel = New System.Windows.Forms.Label
        Me.UpdateDefinitionsWorker = New System.ComponentModel.BackgroundWorker
        Me.rulerSearchThreatWorker = New System.ComponentModel.BackgroundWorker
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.restoringContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddConstraintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CleanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PurgeDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddFromSudocacheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label37 = New System.Windows.Forms.Label
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.StopSignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.clearFound = New System.Windows.Forms.LinkLabel
        Me.clearThreat = New System.Windows.Forms.LinkLabel
        Me.clearContexual = New System.Windows.Forms.LinkLabel
        Me.clearDefinitions = New System.Windows.Forms.LinkLabel
        Me.clearConfigurations = New System.Windows.Forms.LinkLabel
        Me.Label12 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotificationTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ResumeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CleanToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigureToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AddConstraintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ConstraintsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.StartInstallerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartUpdaterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartRulerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PerformanceCounter1 = New System.Diagnostics.PerformanceCounter
        Me.PerformanceCounter2 = New System.Diagnostics.PerformanceCounter
        Me.rulerCutThreatWorker = New System.ComponentModel.BackgroundWorker
        Me.timerEmpty = New System.Windows.Forms.Timer(Me.components)
        Me.appUpdater = New BELRITEC.AppUpdater.AppUpdater(Me.components)
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox
        Me.LanguageLabel = New System.Windows.Forms.Label
        Me._scanThrottleValueLabel = New System.Windows.Forms.Label
        Me._driveThrottleValueLabel = New System.Windows.Forms.Label
        Me.StartupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTool = New System.Windows.Forms.ToolStripMenuItem
        Me.DiagnosticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConsoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.floatingContainerPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Group19.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        CType(Me.rulerProfilePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.restoringContextMenu.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PerformanceCounter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PerformanceCounter2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.appUpdater, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView2)
        '
        'ListView1
        '
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader10, Me.ColumnHeader3, Me.ColumnHeader11, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader11
        '
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        '
        'ColumnHeader18
        '
        resources.ApplyResources(Me.ColumnHeader18, "ColumnHeader18")
        '
        'ColumnHeader19
        '
        resources.ApplyResources(Me.ColumnHeader19, "ColumnHeader19")
        '
        'ColumnHeader20
        '
        resources.ApplyResources(Me.ColumnHeader20, "ColumnHeader20")
        '
        'ColumnHeader22
        '
        resources.ApplyResources(Me.ColumnHeader22, "ColumnHeader22")
        '
        'ColumnHeader23
        '
        resources.ApplyResources(Me.ColumnHeader23, "ColumnHeader23")
        '
        'ColumnHeader24
        '
        resources.ApplyResources(Me.ColumnHeader24, "ColumnHeader24")
        '
        'ListView2
        '
        resources.ApplyResources(Me.ListView2, "ListView2")
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader21, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40, Me.ColumnHeader41, Me.ColumnHeader42, Me.ColumnHeader43})
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Name = "ListView2"
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader21
        '
        resources.ApplyResources(Me.ColumnHeader21, "ColumnHeader21")
        '
        'ColumnHeader26
        '
        resources.ApplyResources(Me.ColumnHeader26, "ColumnHeader26")
        '
        'ColumnHeader27
        '
        resources.ApplyResources(Me.ColumnHeader27, "ColumnHeader27")
        '
        'ColumnHeader28
        '
        resources.ApplyResources(Me.ColumnHeader28, "ColumnHeader28")
        '
        'ColumnHeader31
        '
        resources.ApplyResources(Me.ColumnHeader31, "ColumnHeader31")
        '
        'ColumnHeader32
        '
        resources.ApplyResources(Me.ColumnHeader32, "ColumnHeader32")
        '
        'ColumnHeader33
        '
        resources.ApplyResources(Me.ColumnHeader33, "ColumnHeader33")
        '
        'ColumnHeader38
        '
        resources.ApplyResources(Me.ColumnHeader38, "ColumnHeader38")
        '
        'ColumnHeader39
        '
        resources.ApplyResources(Me.ColumnHeader39, "ColumnHeader39")
        '
        'ColumnHeader40
        '
        resources.ApplyResources(Me.ColumnHeader40, "ColumnHeader40")
        '
        'ColumnHeader41
        '
        resources.ApplyResources(Me.ColumnHeader41, "ColumnHeader41")
        '
        'ColumnHeader42
        '
        resources.ApplyResources(Me.ColumnHeader42, "ColumnHeader42")
        '
        'ColumnHeader43
        '
        resources.ApplyResources(Me.ColumnHeader43, "ColumnHeader43")
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.TabPage20)
        Me.TabControl1.Controls.Add(Me.TabPage21)
        Me.TabControl1.ImageList = Me.refreshImageList
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.floatingContainerPicture)
        Me.TabPage1.Controls.Add(Me.bottomCredits)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Panel7)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.SendEmailButton)
        Me.TabPage1.Controls.Add(Me.GoToIdentifyButton)
        Me.TabPage1.Controls.Add(Me.ThreatAboutButton)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.LoadCSVButton)
        Me.TabPage1.Controls.Add(Me.LoadSudoButton)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.notificationMessage)
        Me.TabPage1.Controls.Add(Me.keyWordsLabel)
        Me.TabPage1.Controls.Add(Me.infoLabel)
        Me.TabPage1.Controls.Add(Me.infoMessage)
        Me.TabPage1.Controls.Add(Me.threatView)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.refresher)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'floatingContainerPicture
        '
        resources.ApplyResources(Me.floatingContainerPicture, "floatingContainerPicture")
        Me.floatingContainerPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.floatingContainerPicture.Name = "floatingContainerPicture"
        Me.floatingContainerPicture.TabStop = False
        '
        'bottomCredits
        '
        resources.ApplyResources(Me.bottomCredits, "bottomCredits")
        Me.bottomCredits.Name = "bottomCredits"
        Me.bottomCredits.TabStop = True
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.HProgressBar)
        Me.Panel7.Controls.Add(Me.MProgressBar)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'HProgressBar
        '
        Me.HProgressBar.BorderStyle = VerticalProgressBar.BorderStyles.FixedSingle
        Me.HProgressBar.Color = System.Drawing.Color.Blue
        resources.ApplyResources(Me.HProgressBar, "HProgressBar")
        Me.HProgressBar.Maximum = 100
        Me.HProgressBar.Minimum = 0
        Me.HProgressBar.Name = "HProgressBar"
        Me.HProgressBar.Step = 10
        Me.HProgressBar.Style = VerticalProgressBar.Styles.Native
        Me.HProgressBar.Value = 50
        '
        'MProgressBar
        '
        Me.MProgressBar.BorderStyle = VerticalProgressBar.BorderStyles.FixedSingle
        Me.MProgressBar.Color = System.Drawing.SystemColors.HotTrack
        resources.ApplyResources(Me.MProgressBar, "MProgressBar")
        Me.MProgressBar.Maximum = 100
        Me.MProgressBar.Minimum = 0
        Me.MProgressBar.Name = "MProgressBar"
        Me.MProgressBar.Step = 1
        Me.MProgressBar.Style = VerticalProgressBar.Styles.Native
        Me.MProgressBar.Value = 50
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'SendEmailButton
        '
        resources.ApplyResources(Me.SendEmailButton, "SendEmailButton")
        Me.SendEmailButton.Name = "SendEmailButton"
        Me.SendEmailButton.UseVisualStyleBackColor = True
        '
        'GoToIdentifyButton
        '
        resources.ApplyResources(Me.GoToIdentifyButton, "GoToIdentifyButton")
        Me.GoToIdentifyButton.Name = "GoToIdentifyButton"
        Me.GoToIdentifyButton.UseVisualStyleBackColor = True
        '
        'ThreatAboutButton
        '
        resources.ApplyResources(Me.ThreatAboutButton, "ThreatAboutButton")
        Me.ThreatAboutButton.Name = "ThreatAboutButton"
        Me.ThreatAboutButton.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'LoadCSVButton
        '
        resources.ApplyResources(Me.LoadCSVButton, "LoadCSVButton")
        Me.LoadCSVButton.Name = "LoadCSVButton"
        Me.LoadCSVButton.UseVisualStyleBackColor = True
        '
        'LoadSudoButton
        '
        resources.ApplyResources(Me.LoadSudoButton, "LoadSudoButton")
        Me.LoadSudoButton.Name = "LoadSudoButton"
        Me.LoadSudoButton.UseVisualStyleBackColor = True
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.Tag = "Pause Scan"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.keyWordsMessage)
        Me.Panel1.Controls.Add(Me.showMessage)
        Me.Panel1.Name = "Panel1"
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'keyWordsMessage
        '
        resources.ApplyResources(Me.keyWordsMessage, "keyWordsMessage")
        Me.keyWordsMessage.Name = "keyWordsMessage"
        '
        'showMessage
        '
        resources.ApplyResources(Me.showMessage, "showMessage")
        Me.showMessage.Name = "showMessage"
        '
        'notificationMessage
        '
        resources.ApplyResources(Me.notificationMessage, "notificationMessage")
        Me.notificationMessage.Name = "notificationMessage"
        '
        'keyWordsLabel
        '
        resources.ApplyResources(Me.keyWordsLabel, "keyWordsLabel")
        Me.keyWordsLabel.Name = "keyWordsLabel"
        '
        'infoLabel
        '
        resources.ApplyResources(Me.infoLabel, "infoLabel")
        Me.infoLabel.Name = "infoLabel"
        '
        'infoMessage
        '
        resources.ApplyResources(Me.infoMessage, "infoMessage")
        Me.infoMessage.Name = "infoMessage"
        '
        'threatView
        '
        resources.ApplyResources(Me.threatView, "threatView")
        Me.threatView.Name = "threatView"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'refresher
        '
        resources.ApplyResources(Me.refresher, "refresher")
        Me.refresher.Name = "refresher"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.Tag = ""
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ListView6)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.btCleanUp)
        Me.TabPage3.Controls.Add(Me.btnMarkSelected)
        Me.TabPage3.Controls.Add(Me.btnMarkAll)
        Me.TabPage3.Controls.Add(Me.btnDeleteAll)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ListView6
        '
        resources.ApplyResources(Me.ListView6, "ListView6")
        Me.ListView6.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader35, Me.ColumnHeader45, Me.ColumnHeader46, Me.ColumnHeader47, Me.ThreatColumnHeader})
        Me.ListView6.CheckBoxes = True
        Me.ListView6.FullRowSelect = True
        Me.ListView6.Name = "ListView6"
        Me.ListView6.UseCompatibleStateImageBehavior = False
        Me.ListView6.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader35
        '
        resources.ApplyResources(Me.ColumnHeader35, "ColumnHeader35")
        '
        'ColumnHeader45
        '
        resources.ApplyResources(Me.ColumnHeader45, "ColumnHeader45")
        '
        'ColumnHeader46
        '
        resources.ApplyResources(Me.ColumnHeader46, "ColumnHeader46")
        '
        'ColumnHeader47
        '
        resources.ApplyResources(Me.ColumnHeader47, "ColumnHeader47")
        '
        'ThreatColumnHeader
        '
        resources.ApplyResources(Me.ThreatColumnHeader, "ThreatColumnHeader")
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'btCleanUp
        '
        resources.ApplyResources(Me.btCleanUp, "btCleanUp")
        Me.btCleanUp.Name = "btCleanUp"
        Me.btCleanUp.UseVisualStyleBackColor = True
        '
        'btnMarkSelected
        '
        resources.ApplyResources(Me.btnMarkSelected, "btnMarkSelected")
        Me.btnMarkSelected.Name = "btnMarkSelected"
        Me.btnMarkSelected.UseVisualStyleBackColor = True
        '
        'btnMarkAll
        '
        resources.ApplyResources(Me.btnMarkAll, "btnMarkAll")
        Me.btnMarkAll.Name = "btnMarkAll"
        Me.btnMarkAll.UseVisualStyleBackColor = True
        '
        'btnDeleteAll
        '
        resources.ApplyResources(Me.btnDeleteAll, "btnDeleteAll")
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ChangeRulerButton)
        Me.TabPage2.Controls.Add(Me.updateOnlineButton)
        Me.TabPage2.Controls.Add(Me.newConstraintButton)
        Me.TabPage2.Controls.Add(Me.updateThreatButton)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.ListView3)
        Me.TabPage2.Controls.Add(Me.Label68)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ChangeRulerButton
        '
        resources.ApplyResources(Me.ChangeRulerButton, "ChangeRulerButton")
        Me.ChangeRulerButton.Name = "ChangeRulerButton"
        Me.ChangeRulerButton.UseVisualStyleBackColor = True
        '
        'updateOnlineButton
        '
        resources.ApplyResources(Me.updateOnlineButton, "updateOnlineButton")
        Me.updateOnlineButton.Name = "updateOnlineButton"
        Me.updateOnlineButton.UseVisualStyleBackColor = True
        '
        'newConstraintButton
        '
        resources.ApplyResources(Me.newConstraintButton, "newConstraintButton")
        Me.newConstraintButton.Name = "newConstraintButton"
        Me.newConstraintButton.UseVisualStyleBackColor = True
        '
        'updateThreatButton
        '
        resources.ApplyResources(Me.updateThreatButton, "updateThreatButton")
        Me.updateThreatButton.Name = "updateThreatButton"
        Me.updateThreatButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'ListView3
        '
        resources.ApplyResources(Me.ListView3, "ListView3")
        Me.ListView3.CheckBoxes = True
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader13, Me.ColumnHeader15})
        Me.ListView3.ContextMenuStrip = Me._quarantineContextMenu
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Name = "ListView3"
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'ColumnHeader13
        '
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        '
        'ColumnHeader15
        '
        resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
        '
        '_quarantineContextMenu
        '
        Me._quarantineContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._openContainingFolderMenuItem, Me._copyMenuItem})
        Me._quarantineContextMenu.Name = "_quarantineContextMenu"
        '
        '_openContainingFolderMenuItem
        '
        resources.ApplyResources(Me._openContainingFolderMenuItem, "_openContainingFolderMenuItem")
        Me._openContainingFolderMenuItem.Name = "_openContainingFolderMenuItem"
        '
        '_copyMenuItem
        '
        resources.ApplyResources(Me._copyMenuItem, "_copyMenuItem")
        Me._copyMenuItem.Name = "_copyMenuItem"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.SplitContainer1)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.HexViewTextBox)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'HexViewTextBox
        '
        resources.ApplyResources(Me.HexViewTextBox, "HexViewTextBox")
        Me.HexViewTextBox.Name = "HexViewTextBox"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabControl2)
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        resources.ApplyResources(Me.TabControl2, "TabControl2")
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.ImageList = Me.refreshImageList
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label16)
        Me.TabPage11.Controls.Add(Me.Label26)
        Me.TabPage11.Controls.Add(Me.TrackBar1)
        Me.TabPage11.Controls.Add(Me.Label27)
        Me.TabPage11.Controls.Add(Me.TrackBar2)
        Me.TabPage11.Controls.Add(Me.ScanModeProgressBar)
        Me.TabPage11.Controls.Add(Me.DriveModeProgressBar)
        Me.TabPage11.Controls.Add(Me.DriveModeLabel)
        Me.TabPage11.Controls.Add(Me.TextBox1)
        Me.TabPage11.Controls.Add(Me.Button8)
        Me.TabPage11.Controls.Add(Me.Label38)
        Me.TabPage11.Controls.Add(Me.CheckBox4)
        Me.TabPage11.Controls.Add(Me.TextBox3)
        Me.TabPage11.Controls.Add(Me.CheckBox5)
        Me.TabPage11.Controls.Add(Me.chkOnlyScanUnsignedFiles)
        Me.TabPage11.Controls.Add(Me.chkPrioritiseOnAccess)
        Me.TabPage11.Controls.Add(Me.chkEnableVoice)
        Me.TabPage11.Controls.Add(Me.chkDirectInjection)
        Me.TabPage11.Controls.Add(Me.chkFastScan)
        Me.TabPage11.Controls.Add(Me.chkEnableProcessMon)
        Me.TabPage11.Controls.Add(Me.ConserveMemoryCheckBox)
        Me.TabPage11.Controls.Add(Me.Button9)
        Me.TabPage21.Controls.Add(Me.Label39)
        Me.TabPage11.Controls.Add(Me.Label40)
        Me.TabPage11.Controls.Add(Me.GroupBox4)
        Me.TabPage11.Controls.Add(Me.Label41)
        Me.TabPage11.Controls.Add(Me.GroupBox5)
        Me.TabPage11.Controls.Add(Me.Label42)
        Me.TabPage11.Controls.Add(Me.Button17)
        Me.TabPage11.Controls.Add(Me.Button18)
        resources.ApplyResources(Me.TabPage11, "TabPage11")
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'TrackBar1
        '
        resources.ApplyResources(Me.TrackBar1, "TrackBar1")
        Me.TrackBar1.Maximum = 50
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.TickFrequency = 20
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'TrackBar2
        '
        resources.ApplyResources(Me.TrackBar2, "TrackBar2")
        Me.TrackBar2.Maximum = 100
        Me.TrackBar2.Name = "TrackBar2"
        '
        'ScanModeProgressBar
        '
        resources.ApplyResources(Me.ScanModeProgressBar, "ScanModeProgressBar")
        Me.ScanModeProgressBar.Name = "ScanModeProgressBar"
        '
        'DriveModeProgressBar
        '
        resources.ApplyResources(Me.DriveModeProgressBar, "DriveModeProgressBar")
        Me.DriveModeProgressBar.Name = "DriveModeProgressBar"
        '
        'DriveModeLabel
        '
        resources.ApplyResources(Me.DriveModeLabel, "DriveModeLabel")
        Me.DriveModeLabel.Name = "DriveModeLabel"
        Me.TrackBar2.TickFrequency = 2
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'CheckBox4
        '
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.Name = "TextBox3"
        '
        'CheckBox5
        '
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.chkOnlyScanUnsignedFiles, "chkOnlyScanUnsignedFiles")
        Me.chkOnlyScanUnsignedFiles.Name = "chkOnlyScanUnsignedFiles"
        resources.ApplyResources(Me.chkPrioritiseOnAccess, "chkPrioritiseOnAccess")
        Me.chkPrioritiseOnAccess.Name = "chkPrioritiseOnAccess"
        resources.ApplyResources(Me.chkEnableVoice, "chkEnableVoice")
        Me.chkEnableVoice.Name = "chkEnableVoice"
        resources.ApplyResources(Me.chkDirectInjection, "chkDirectInjection")
        Me.chkDirectInjection.Name = "chkDirectInjection"
        resources.ApplyResources(Me.chkFastScan, "chkFastScan")
        Me.chkFastScan.Name = "chkFastScan"
        resources.ApplyResources(Me.chkEnableProcessMon, "chkEnableProcessMon")
        Me.chkEnableProcessMon.Name = "chkEnableProcessMon"
        resources.ApplyResources(Me.ConserveMemoryCheckBox, "ConserveMemoryCheckBox")
        Me.ConserveMemoryCheckBox.Name = "ConserveMemoryCheckBox"
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Controls.Add(Me.Button16)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.Name = "Button11"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button16
        '
        resources.ApplyResources(Me.Button16, "Button16")
        Me.Button16.Name = "Button16"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        resources.ApplyResources(Me.Button17, "Button17")
        Me.Button17.Name = "Button17"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        resources.ApplyResources(Me.Button18, "Button18")
        Me.Button18.Name = "Button18"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button12)
        Me.GroupBox5.Controls.Add(Me.Button13)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Button12
        '
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.Name = "Button12"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.Name = "Button13"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label43)
        Me.TabPage12.Controls.Add(Me.GroupBox3)
        Me.TabPage12.Controls.Add(Me.ComboBox2)
        Me.TabPage12.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.FoundHereCombo)
        Me.GroupBox3.Controls.Add(Me.ComboBox5)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'FoundHereCombo
        '
        Me.FoundHereCombo.FormattingEnabled = True
        Me.FoundHereCombo.Items.AddRange(New Object() {resources.GetString("FoundHereCombo.Items"), resources.GetString("FoundHereCombo.Items1"), resources.GetString("FoundHereCombo.Items2"), resources.GetString("FoundHereCombo.Items3"), resources.GetString("FoundHereCombo.Items4"), resources.GetString("FoundHereCombo.Items5"), resources.GetString("FoundHereCombo.Items6"), resources.GetString("FoundHereCombo.Items7"), resources.GetString("FoundHereCombo.Items8")})
        resources.ApplyResources(Me.FoundHereCombo, "FoundHereCombo")
        Me.FoundHereCombo.Name = "FoundHereCombo"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {resources.GetString("ComboBox5.Items"), resources.GetString("ComboBox5.Items1"), resources.GetString("ComboBox5.Items2"), resources.GetString("ComboBox5.Items3"), resources.GetString("ComboBox5.Items4"), resources.GetString("ComboBox5.Items5"), resources.GetString("ComboBox5.Items6"), resources.GetString("ComboBox5.Items7"), resources.GetString("ComboBox5.Items8"), resources.GetString("ComboBox5.Items9"), resources.GetString("ComboBox5.Items10"), resources.GetString("ComboBox5.Items11"), resources.GetString("ComboBox5.Items12"), resources.GetString("ComboBox5.Items13"), resources.GetString("ComboBox5.Items14"), resources.GetString("ComboBox5.Items15"), resources.GetString("ComboBox5.Items16"), resources.GetString("ComboBox5.Items17"), resources.GetString("ComboBox5.Items18"), resources.GetString("ComboBox5.Items19"), resources.GetString("ComboBox5.Items20"), resources.GetString("ComboBox5.Items21"), resources.GetString("ComboBox5.Items22"), resources.GetString("ComboBox5.Items23")})
        resources.ApplyResources(Me.ComboBox5, "ComboBox5")
        Me.ComboBox5.Name = "ComboBox5"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {resources.GetString("ComboBox2.Items"), resources.GetString("ComboBox2.Items1"), resources.GetString("ComboBox2.Items2"), resources.GetString("ComboBox2.Items3"), resources.GetString("ComboBox2.Items4"), resources.GetString("ComboBox2.Items5"), resources.GetString("ComboBox2.Items6"), resources.GetString("ComboBox2.Items7"), resources.GetString("ComboBox2.Items8"), resources.GetString("ComboBox2.Items9"), resources.GetString("ComboBox2.Items10"), resources.GetString("ComboBox2.Items11"), resources.GetString("ComboBox2.Items12"), resources.GetString("ComboBox2.Items13"), resources.GetString("ComboBox2.Items14")})
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.Name = "ComboBox2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'refreshImageList
        '
        Me.refreshImageList.ImageStream = CType(resources.GetObject("refreshImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.refreshImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.refreshImageList.Images.SetKeyName(0, "1291282068_help-about.png")
        Me.refreshImageList.Images.SetKeyName(1, "1291282561_system-search.png")
        Me.refreshImageList.Images.SetKeyName(2, "1291282596_system-restart.png")
        Me.refreshImageList.Images.SetKeyName(3, "stop-sign.png")
        Me.refreshImageList.Images.SetKeyName(4, "1291282596_mail-sign.png")
        Me.refreshImageList.Images.SetKeyName(5, "1291288965_tick-red.png")
        Me.refreshImageList.Images.SetKeyName(6, "1291288965_tick-yellow.png")
        Me.refreshImageList.Images.SetKeyName(7, "1291283386_plug.png")
        Me.refreshImageList.Images.SetKeyName(8, "1291285330_action_log.png")
        Me.refreshImageList.Images.SetKeyName(9, "1291282068_sign-restriction.png")
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.Transparent
        Me.TabPage7.Controls.Add(Me.PictureBox2)
        Me.TabPage7.Controls.Add(Me.PictureBox1)
        Me.TabPage7.Controls.Add(Me.CheckBox3)
        Me.TabPage7.Controls.Add(Me.CheckBox2)
        Me.TabPage7.Controls.Add(Me.CheckBox1)
        Me.TabPage7.Controls.Add(Me.Label25)
        Me.TabPage7.Controls.Add(Me.NumericUpDown1)
        Me.TabPage7.Controls.Add(Me.GroupBox2)
        Me.TabPage7.Controls.Add(Me.Group19)
        Me.TabPage7.Controls.Add(Me.LinkLabel2)
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'CheckBox3
        '
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Name = "NumericUpDown1"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.TextBox12)
        Me.GroupBox2.Controls.Add(Me.Button19)
        Me.GroupBox2.Controls.Add(Me.Button39)
        Me.GroupBox2.Controls.Add(Me.ProgressBar2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'TextBox12
        '
        resources.ApplyResources(Me.TextBox12, "TextBox12")
        Me.TextBox12.Name = "TextBox12"
        '
        'Button19
        '
        resources.ApplyResources(Me.Button19, "Button19")
        Me.Button19.Name = "Button19"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button39
        '
        resources.ApplyResources(Me.Button39, "Button39")
        Me.Button39.Name = "Button39"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        resources.ApplyResources(Me.ProgressBar2, "ProgressBar2")
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Step = 1
        Me.ProgressBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Group19
        '
        resources.ApplyResources(Me.Group19, "Group19")
        Me.Group19.Controls.Add(Me.Label35)
        Me.Group19.Controls.Add(Me.SystemTempTextBox)
        Me.Group19.Controls.Add(Me.Button21)
        Me.Group19.Controls.Add(Me.Button40)
        Me.Group19.Controls.Add(Me.ProgressBar1)
        Me.Group19.Name = "Group19"
        Me.Group19.TabStop = False
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'SystemTempTextBox
        '
        resources.ApplyResources(Me.SystemTempTextBox, "SystemTempTextBox")
        Me.SystemTempTextBox.Name = "SystemTempTextBox"
        '
        'Button21
        '
        resources.ApplyResources(Me.Button21, "Button21")
        Me.Button21.Name = "Button21"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button40
        '
        resources.ApplyResources(Me.Button40, "Button40")
        Me.Button40.Name = "Button40"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button14)
        Me.TabPage6.Controls.Add(Me.Button23)
        Me.TabPage6.Controls.Add(Me.notificationTextBox)
        Me.TabPage6.Controls.Add(Me.ifKeyTextBox)
        Me.TabPage6.Controls.Add(Me.Label11)
        Me.TabPage6.Controls.Add(Me.TextBox5)
        Me.TabPage6.Controls.Add(Me.Label14)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.Label30)
        Me.TabPage6.Controls.Add(Me.Label44)
        Me.TabPage6.Controls.Add(Me.Label45)
        Me.TabPage6.Controls.Add(Me.Button20)
        Me.TabPage6.Controls.Add(Me.foundHereText)
        Me.TabPage6.Controls.Add(Me.showNotificationLabel)
        Me.TabPage6.Controls.Add(Me.Label46)
        Me.TabPage6.Controls.Add(Me.Label48)
        Me.TabPage6.Controls.Add(Me.Label49)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Button14
        '
        resources.ApplyResources(Me.Button14, "Button14")
        Me.Button14.Name = "Button14"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button23
        '
        resources.ApplyResources(Me.Button23, "Button23")
        Me.Button23.Name = "Button23"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'notificationTextBox
        '
        Me.notificationTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.notificationTextBox, "notificationTextBox")
        Me.notificationTextBox.Name = "notificationTextBox"
        '
        'ifKeyTextBox
        '
        resources.ApplyResources(Me.ifKeyTextBox, "ifKeyTextBox")
        Me.ifKeyTextBox.Name = "ifKeyTextBox"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'TextBox5
        '
        resources.ApplyResources(Me.TextBox5, "TextBox5")
        Me.TextBox5.Name = "TextBox5"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Button20
        '
        resources.ApplyResources(Me.Button20, "Button20")
        Me.Button20.Name = "Button20"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'foundHereText
        '
        resources.ApplyResources(Me.foundHereText, "foundHereText")
        Me.foundHereText.Name = "foundHereText"
        '
        'showNotificationLabel
        '
        resources.ApplyResources(Me.showNotificationLabel, "showNotificationLabel")
        Me.showNotificationLabel.Name = "showNotificationLabel"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TextBox2)
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.TextBox6)
        resources.ApplyResources(Me.TabPage10, "TabPage10")
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        resources.ApplyResources(Me.TextBox6, "TextBox6")
        Me.TextBox6.Name = "TextBox6"
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.ListView4)
        resources.ApplyResources(Me.TabPage13, "TabPage13")
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'ListView4
        '
        resources.ApplyResources(Me.ListView4, "ListView4")
        Me.ListView4.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader34, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader48})
        Me.ListView4.Name = "ListView4"
        Me.ListView4.UseCompatibleStateImageBehavior = False
        Me.ListView4.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader34
        '
        resources.ApplyResources(Me.ColumnHeader34, "ColumnHeader34")
        '
        'ColumnHeader36
        '
        resources.ApplyResources(Me.ColumnHeader36, "ColumnHeader36")
        '
        'ColumnHeader37
        '
        resources.ApplyResources(Me.ColumnHeader37, "ColumnHeader37")
        '
        'ColumnHeader48
        '
        resources.ApplyResources(Me.ColumnHeader48, "ColumnHeader48")
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.ListView5)
        resources.ApplyResources(Me.TabPage14, "TabPage14")
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'ListView5
        '
        resources.ApplyResources(Me.ListView5, "ListView5")
        Me.ListView5.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader50, Me.ColumnHeader51})
        Me.ListView5.Name = "ListView5"
        Me.ListView5.UseCompatibleStateImageBehavior = False
        Me.ListView5.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader50
        '
        resources.ApplyResources(Me.ColumnHeader50, "ColumnHeader50")
        '
        'ColumnHeader51
        '
        resources.ApplyResources(Me.ColumnHeader51, "ColumnHeader51")
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.ListView7)
        Me.TabPage15.Controls.Add(Me.HistoryButton)
        resources.ApplyResources(Me.TabPage15, "TabPage15")
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'ListView7
        '
        resources.ApplyResources(Me.ListView7, "ListView7")
        Me.ListView7.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader53, Me.ColumnHeader5})
        Me.ListView7.Name = "ListView7"
        Me.ListView7.UseCompatibleStateImageBehavior = False
        Me.ListView7.View = System.Windows.Forms.View.Details
        '
        'HistoryButton
        '
        resources.ApplyResources(Me.HistoryButton, "HistoryButton")
        Me.HistoryButton.Name = "HistoryButton"
        '
        'ColumnHeader53
        '
        resources.ApplyResources(Me.ColumnHeader53, "ColumnHeader53")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'TabPage20
        '
        Me.TabPage20.Controls.Add(Me.Button38)
        Me.TabPage20.Controls.Add(Me.ListView10)
        resources.ApplyResources(Me.TabPage20, "TabPage20")
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.UseVisualStyleBackColor = True
        '
        'Button38
        '
        resources.ApplyResources(Me.Button38, "Button38")
        Me.Button38.Name = "Button38"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'ListView10
        '
        resources.ApplyResources(Me.ListView10, "ListView10")
        Me.ListView10.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader60})
        Me.ListView10.Name = "ListView10"
        Me.ListView10.UseCompatibleStateImageBehavior = False
        Me.ListView10.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader60
        '
        resources.ApplyResources(Me.ColumnHeader60, "ColumnHeader60")
        '
        'TabPage21
        '
        Me.TabPage21.Controls.Add(Me.Button15)
        Me.TabPage21.Controls.Add(Me.ListView11)
        resources.ApplyResources(Me.TabPage21, "TabPage21")
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.UseVisualStyleBackColor = True
        '
        'Button15
        '
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.Name = "Button15"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'ListView11
        '
        resources.ApplyResources(Me.ListView11, "ListView11")
        Me.ListView11.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader61})
        Me.ListView11.Name = "ListView11"
        Me.ListView11.UseCompatibleStateImageBehavior = False
        Me.ListView11.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader61
        '
        resources.ApplyResources(Me.ColumnHeader61, "ColumnHeader61")
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel4.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'LinkWebsite
        '
        resources.ApplyResources(Me.LinkWebsite, "LinkWebsite")
        Me.LinkWebsite.BackColor = System.Drawing.Color.Transparent
        Me.LinkWebsite.DisabledLinkColor = System.Drawing.Color.Silver
        Me.LinkWebsite.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.LinkWebsite.Name = "LinkWebsite"
        Me.LinkWebsite.TabStop = True
        '
        'LinkSend
        '
        resources.ApplyResources(Me.LinkSend, "LinkSend")
        Me.LinkSend.BackColor = System.Drawing.Color.Transparent
        Me.LinkSend.DisabledLinkColor = System.Drawing.Color.Silver
        Me.LinkSend.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.LinkSend.Name = "LinkSend"
        Me.LinkSend.TabStop = True
        '
        'rulerProfilePicture
        '
        Me.rulerProfilePicture.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.rulerProfilePicture, "rulerProfilePicture")
        Me.rulerProfilePicture.Name = "rulerProfilePicture"
        Me.rulerProfilePicture.TabStop = False
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'LinkPaypal
        '
        resources.ApplyResources(Me.LinkPaypal, "LinkPaypal")
        Me.LinkPaypal.BackColor = System.Drawing.Color.Transparent
        Me.LinkPaypal.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LinkPaypal.Name = "LinkPaypal"
        Me.LinkPaypal.TabStop = True
        '
        'PcCountLabel
        '
        resources.ApplyResources(Me.PcCountLabel, "PcCountLabel")
        Me.PcCountLabel.BackColor = System.Drawing.Color.Transparent
        Me.PcCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PcCountLabel.Name = "PcCountLabel"
        '
        'PcCountDateLabel
        '
        resources.ApplyResources(Me.PcCountDateLabel, "PcCountDateLabel")
        Me.PcCountDateLabel.BackColor = System.Drawing.Color.Transparent
        Me.PcCountDateLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PcCountDateLabel.Name = "PcCountDateLabel"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'restoringContextMenu
        '
        Me.restoringContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripTextBox1, Me.ToolStripSeparator4, Me.ToolStripMenuItem5, Me.ToolStripSeparator5, Me.ConfigureToolStripMenuItem, Me.AddConstraintToolStripMenuItem, Me.ToolStripSeparator1, Me.CleanToolStripMenuItem, Me.PurgeDataToolStripMenuItem, Me.ToolStripSeparator2, Me.StopToolStripMenuItem, Me.ResumeToolStripMenuItem, Me.ToolStripMenuItem6, Me.StartToolStripMenuItem, Me.AddFromSudocacheToolStripMenuItem})
        Me.restoringContextMenu.Name = "restoringContextMenu"
        resources.ApplyResources(Me.restoringContextMenu, "restoringContextMenu")
        '
        'ToolStripMenuItem1
        '
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        resources.ApplyResources(Me.ConfigureToolStripMenuItem, "ConfigureToolStripMenuItem")
        '
        'AddConstraintToolStripMenuItem
        '
        Me.AddConstraintToolStripMenuItem.Name = "AddConstraintToolStripMenuItem"
        resources.ApplyResources(Me.AddConstraintToolStripMenuItem, "AddConstraintToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'CleanToolStripMenuItem
        '
        Me.CleanToolStripMenuItem.Name = "CleanToolStripMenuItem"
        resources.ApplyResources(Me.CleanToolStripMenuItem, "CleanToolStripMenuItem")
        '
        'PurgeDataToolStripMenuItem
        '
        Me.PurgeDataToolStripMenuItem.Name = "PurgeDataToolStripMenuItem"
        resources.ApplyResources(Me.PurgeDataToolStripMenuItem, "PurgeDataToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        resources.ApplyResources(Me.StopToolStripMenuItem, "StopToolStripMenuItem")
        '
        'ResumeToolStripMenuItem
        '
        Me.ResumeToolStripMenuItem.Name = "ResumeToolStripMenuItem"
        resources.ApplyResources(Me.ResumeToolStripMenuItem, "ResumeToolStripMenuItem")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        resources.ApplyResources(Me.StartToolStripMenuItem, "StartToolStripMenuItem")
        '
        'AddFromSudocacheToolStripMenuItem
        '
        Me.AddFromSudocacheToolStripMenuItem.Name = "AddFromSudocacheToolStripMenuItem"
        resources.ApplyResources(Me.AddFromSudocacheToolStripMenuItem, "AddFromSudocacheToolStripMenuItem")
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Name = "Label37"
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.UpdateToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip2, "MenuStrip2")
        Me.MenuStrip2.Name = "MenuStrip2"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartupToolStripMenuItem, Me.StopSignToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'StopSignToolStripMenuItem
        '
        Me.StopSignToolStripMenuItem.Name = "StopSignToolStripMenuItem"
        resources.ApplyResources(Me.StopSignToolStripMenuItem, "StopSignToolStripMenuItem")
        '
        'StartupToolStripMenuItem
        '
        Me.StartupToolStripMenuItem.CheckOnClick = True
        Me.StartupToolStripMenuItem.Name = "StartupToolStripMenuItem"
        resources.ApplyResources(Me.StartupToolStripMenuItem, "StartupToolStripMenuItem")
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTool, Me.mnuHelp})
        '
        'mnuTool
        '
        Me.mnuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiagnosticsToolStripMenuItem, Me.ClearLogToolStripMenuItem, Me.ConsoleToolStripMenuItem})
        Me.mnuTool.Name = "mnuTool"
        resources.ApplyResources(Me.mnuTool, "mnuTool")
        '
        'DiagnosticsToolStripMenuItem
        '
        Me.DiagnosticsToolStripMenuItem.Name = "DiagnosticsToolStripMenuItem"
        resources.ApplyResources(Me.DiagnosticsToolStripMenuItem, "DiagnosticsToolStripMenuItem")
        '
        'ClearLogToolStripMenuItem
        '
        Me.ClearLogToolStripMenuItem.Name = "ClearLogToolStripMenuItem"
        resources.ApplyResources(Me.ClearLogToolStripMenuItem, "ClearLogToolStripMenuItem")
        '
        'ConsoleToolStripMenuItem
        '
        Me.ConsoleToolStripMenuItem.Name = "ConsoleToolStripMenuItem"
        resources.ApplyResources(Me.ConsoleToolStripMenuItem, "ConsoleToolStripMenuItem")
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        resources.ApplyResources(Me.mnuHelp, "mnuHelp")
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        resources.ApplyResources(Me.mnuAbout, "mnuAbout")
        Me.TabPage11.Controls.Add(Me._scanThrottleValueLabel)
        Me.TabPage11.Controls.Add(Me._driveThrottleValueLabel)
        Me.TabPage11.Controls.Add(Me.LanguageLabel)
        Me.TabPage11.Controls.Add(Me.LanguageComboBox)
        '
        'LanguageComboBox
        '
        Me.LanguageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageComboBox.Items.AddRange(New Object() {resources.GetString("LanguageComboBox.Items"), resources.GetString("LanguageComboBox.Items1"), resources.GetString("LanguageComboBox.Items2")})
        resources.ApplyResources(Me.LanguageComboBox, "LanguageComboBox")
        Me.LanguageComboBox.Name = "LanguageComboBox"
        '
        'LanguageLabel
        '
        resources.ApplyResources(Me.LanguageLabel, "LanguageLabel")
        Me.LanguageLabel.Name = "LanguageLabel"
        '
        '_scanThrottleValueLabel
        '
        resources.ApplyResources(Me._scanThrottleValueLabel, "_scanThrottleValueLabel")
        Me._scanThrottleValueLabel.Name = "_scanThrottleValueLabel"
        '
        '_driveThrottleValueLabel
        '
        resources.ApplyResources(Me._driveThrottleValueLabel, "_driveThrottleValueLabel")
        Me._driveThrottleValueLabel.Name = "_driveThrottleValueLabel"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Name = "Label67"
        '
        'clearFound
        '
        resources.ApplyResources(Me.clearFound, "clearFound")
        Me.clearFound.BackColor = System.Drawing.Color.Transparent
        Me.clearFound.LinkColor = System.Drawing.SystemColors.InfoText
        Me.clearFound.Name = "clearFound"
        Me.clearFound.TabStop = True
        Me.clearFound.Tag = "tab.found"
        '
        'clearThreat
        '
        resources.ApplyResources(Me.clearThreat, "clearThreat")
        Me.clearThreat.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.clearThreat.Name = "clearThreat"
        Me.clearThreat.TabStop = True
        '
        'clearContexual
        '
        resources.ApplyResources(Me.clearContexual, "clearContexual")
        Me.clearContexual.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.clearContexual.Name = "clearContexual"
        Me.clearContexual.TabStop = True
        '
        'clearDefinitions
        '
        resources.ApplyResources(Me.clearDefinitions, "clearDefinitions")
        Me.clearDefinitions.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.clearDefinitions.Name = "clearDefinitions"
        Me.clearDefinitions.TabStop = True
        '
        'clearConfigurations
        '
        resources.ApplyResources(Me.clearConfigurations, "clearConfigurations")
        Me.clearConfigurations.LinkColor = System.Drawing.SystemColors.WindowFrame
        Me.clearConfigurations.Name = "clearConfigurations"
        Me.clearConfigurations.TabStop = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MenuStrip1.Controls.Add(Me.Label3)
        Me.MenuStrip1.Controls.Add(Me.Label4)
        Me.MenuStrip1.Controls.Add(Me.Label12)
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Name = "Label4"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotificationTextToolStripMenuItem, Me.SaveAsToolStripMenuItem})
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        resources.ApplyResources(Me.LoadToolStripMenuItem, "LoadToolStripMenuItem")
        '
        'NotificationTextToolStripMenuItem
        '
        Me.NotificationTextToolStripMenuItem.Name = "NotificationTextToolStripMenuItem"
        resources.ApplyResources(Me.NotificationTextToolStripMenuItem, "NotificationTextToolStripMenuItem")
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem, "SaveAsToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StopToolStripMenuItem1, Me.ResumeToolStripMenuItem1, Me.CleanToolStripMenuItem1, Me.SearchToolStripMenuItem, Me.ConfigureToolStripMenuItem1, Me.AddConstraintToolStripMenuItem1, Me.ConstraintsToolStripMenuItem, Me.NotificationToolStripMenuItem, Me.PauseToolStripMenuItem})
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        resources.ApplyResources(Me.UpdateToolStripMenuItem, "UpdateToolStripMenuItem")
        '
        'StopToolStripMenuItem1
        '
        Me.StopToolStripMenuItem1.Name = "StopToolStripMenuItem1"
        resources.ApplyResources(Me.StopToolStripMenuItem1, "StopToolStripMenuItem1")
        '
        'ResumeToolStripMenuItem1
        '
        Me.ResumeToolStripMenuItem1.Name = "ResumeToolStripMenuItem1"
        resources.ApplyResources(Me.ResumeToolStripMenuItem1, "ResumeToolStripMenuItem1")
        '
        'CleanToolStripMenuItem1
        '
        Me.CleanToolStripMenuItem1.Name = "CleanToolStripMenuItem1"
        resources.ApplyResources(Me.CleanToolStripMenuItem1, "CleanToolStripMenuItem1")
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        resources.ApplyResources(Me.SearchToolStripMenuItem, "SearchToolStripMenuItem")
        '
        'ConfigureToolStripMenuItem1
        '
        Me.ConfigureToolStripMenuItem1.Name = "ConfigureToolStripMenuItem1"
        resources.ApplyResources(Me.ConfigureToolStripMenuItem1, "ConfigureToolStripMenuItem1")
        '
        'AddConstraintToolStripMenuItem1
        '
        Me.AddConstraintToolStripMenuItem1.Name = "AddConstraintToolStripMenuItem1"
        resources.ApplyResources(Me.AddConstraintToolStripMenuItem1, "AddConstraintToolStripMenuItem1")
        '
        'ConstraintsToolStripMenuItem
        '
        Me.ConstraintsToolStripMenuItem.Name = "ConstraintsToolStripMenuItem"
        resources.ApplyResources(Me.ConstraintsToolStripMenuItem, "ConstraintsToolStripMenuItem")
        '
        'NotificationToolStripMenuItem
        '
        Me.NotificationToolStripMenuItem.Name = "NotificationToolStripMenuItem"
        resources.ApplyResources(Me.NotificationToolStripMenuItem, "NotificationToolStripMenuItem")
        '
        'PauseToolStripMenuItem
        '
        Me.PauseToolStripMenuItem.CheckOnClick = True
        Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
        resources.ApplyResources(Me.PauseToolStripMenuItem, "PauseToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartInstallerToolStripMenuItem, Me.StartUpdaterToolStripMenuItem, Me.StartRulerToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'StartInstallerToolStripMenuItem
        '
        Me.StartInstallerToolStripMenuItem.Name = "StartInstallerToolStripMenuItem"
        resources.ApplyResources(Me.StartInstallerToolStripMenuItem, "StartInstallerToolStripMenuItem")
        '
        'StartUpdaterToolStripMenuItem
        '
        Me.StartUpdaterToolStripMenuItem.Name = "StartUpdaterToolStripMenuItem"
        resources.ApplyResources(Me.StartUpdaterToolStripMenuItem, "StartUpdaterToolStripMenuItem")
        '
        'StartRulerToolStripMenuItem
        '
        Me.StartRulerToolStripMenuItem.Name = "StartRulerToolStripMenuItem"
        resources.ApplyResources(Me.StartRulerToolStripMenuItem, "StartRulerToolStripMenuItem")
        '
        'MainIcon
        '
        Me.MainIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Warning
        Me.MainIcon.ContextMenuStrip = Me.restoringContextMenu
        resources.ApplyResources(Me.MainIcon, "MainIcon")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PerformanceCounter1
        '
        Me.PerformanceCounter1.CategoryName = "Processor"
        Me.PerformanceCounter1.CounterName = "% Processor Time"
        Me.PerformanceCounter1.InstanceName = "_Total"
        '
        'PerformanceCounter2
        '
        Me.PerformanceCounter2.CategoryName = "Process"
        Me.PerformanceCounter2.CounterName = "% Processor Time"
        Me.PerformanceCounter2.InstanceName = "Idle"
        '
        'timerEmpty
        '
        Me.timerEmpty.Enabled = True
        Me.timerEmpty.Interval = 200
        '
        'appUpdater
        '
        Me.appUpdater.AutoFileLoad = True
        Me.appUpdater.ChangeDetectionMode = BELRITEC.AppUpdater.ChangeDetectionModes.FileVersion
        Me.appUpdater.ShowDefaultUI = True
        Me.appUpdater.UpdateUrl = "https://updates.vendor.example/updater/ruler/web.updater.php"
        '
        'MainForm
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.clearContexual)
        Me.Controls.Add(Me.clearDefinitions)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.clearConfigurations)
        Me.Controls.Add(Me.clearThreat)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.PcCountDateLabel)
        Me.Controls.Add(Me.LinkPaypal)
        Me.Controls.Add(Me.clearFound)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.PcCountLabel)
        Me.Controls.Add(Me.rulerProfilePicture)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LinkWebsite)
        Me.Controls.Add(Me.MenuStrip2)
        Me.Controls.Add(Me.LinkSend)
        Me.DoubleBuffered = True
        Me.Name = "MainForm"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.floatingContainerPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Group19.ResumeLayout(False)
        Me.Group19.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage21.ResumeLayout(False)
        CType(Me.rulerProfilePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.restoringContextMenu.ResumeLayout(False)
        Me.restoringContextMenu.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PerformanceCounter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PerformanceCounter2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.appUpdater, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
