<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportBrowserForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportBrowserForm))
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.FileNameListView = New System.Windows.Forms.ListView
        Me.ReportNameColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.ReportListView = New System.Windows.Forms.ListView
        Me.FirstColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.SecondColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.ThirdColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.MainSplitContainer.Name = "Main"
        Me.MainSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.Controls.Add(Me.TopPanel)
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.ReportListView)
        Me.MainSplitContainer.Size = New System.Drawing.Size(762, 424)
        Me.MainSplitContainer.SplitterDistance = 174
        Me.MainSplitContainer.TabIndex = 0
        '
        'TopPanel
        '
        Me.TopPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopPanel.Controls.Add(Me.TitleLabel)
        Me.TopPanel.Controls.Add(Me.FileNameListView)
        Me.TopPanel.Location = New System.Drawing.Point(-2, -2)
        Me.TopPanel.Name = "Panel1"
        Me.TopPanel.Size = New System.Drawing.Size(762, 178)
        Me.TopPanel.TabIndex = 0
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(6, 4)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(102, 13)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "Error Reports List:"
        '
        'FileNameListView
        '
        Me.FileNameListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileNameListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ReportNameColumnHeader})
        Me.FileNameListView.Location = New System.Drawing.Point(5, 21)
        Me.FileNameListView.Name = "FileNameListView"
        Me.FileNameListView.Size = New System.Drawing.Size(754, 148)
        Me.FileNameListView.TabIndex = 0
        Me.FileNameListView.UseCompatibleStateImageBehavior = False
        Me.FileNameListView.View = System.Windows.Forms.View.Details
        '
        'ReportNameColumnHeader
        '
        Me.ReportNameColumnHeader.Text = "Report name"
        Me.ReportNameColumnHeader.Width = 500
        '
        'ReportListView
        '
        Me.ReportListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FirstColumnHeader, Me.SecondColumnHeader, Me.ThirdColumnHeader})
        Me.ReportListView.FullRowSelect = True
        Me.ReportListView.Location = New System.Drawing.Point(3, 3)
        Me.ReportListView.Name = "ReportListView"
        Me.ReportListView.Size = New System.Drawing.Size(754, 236)
        Me.ReportListView.TabIndex = 3
        Me.ReportListView.UseCompatibleStateImageBehavior = False
        Me.ReportListView.View = System.Windows.Forms.View.Details
        '
        'FirstColumnHeader
        '
        Me.FirstColumnHeader.Text = "Name"
        Me.FirstColumnHeader.Width = 241
        '
        'SecondColumnHeader
        '
        Me.SecondColumnHeader.Text = "Message"
        Me.SecondColumnHeader.Width = 311
        '
        'ThirdColumnHeader
        '
        Me.ThirdColumnHeader.Text = "Entry Type"
        Me.ThirdColumnHeader.Width = 177
        '
        'ReportBrowserForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 424)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ErrorReports"
        Me.Text = "Submit Error Report"
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents FileNameListView As System.Windows.Forms.ListView
    Friend WithEvents ReportNameColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReportListView As System.Windows.Forms.ListView
    Friend WithEvents FirstColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SecondColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ThirdColumnHeader As System.Windows.Forms.ColumnHeader
End Class
