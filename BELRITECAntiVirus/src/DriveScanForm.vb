' Runs a drive scan through a shared GenericDriveScanner and mirrors its progress in this dialog.
' The button Tag strings "Scan", "Pause" and "Resume" hold the form's state: clicks read them, and
' the scanner's events write them. Each Show method assigns the scanner before showing the form,
' because the Load handler reads the drive from it. Clicking OK runs a scan that closes the form
' with an OK result when the ScanCompleted event fires.
Imports BELRITECPCMed

Partial Friend NotInheritable Class DriveScanForm
    Private WithEvents driveScanner As GenericDriveScanner
    ''' <summary>
    ''' Set only by OK; ScanCompletedEvent reads it to decide whether to close the form.
    ''' </summary>
    Private CloseOnComplete As Boolean = False
    Public Function GetDrive() As String
        Return driveScanner.Drive
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Set before starting so the completion handler sees it, even if completion is raised
        ' during the scan call.
        Me.CloseOnComplete = True
        ScanButton_Click(sender, e)
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' "Pause" on ScanButton means a scan is running, so only an active scan is stopped before
        ' the form closes.
        If ScanButton.Tag = "Pause" Then
            driveScanner.StopScan()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Public Sub ShowForOwner(ByRef Owner As IWin32Window, ByRef gDriveScanner As GenericDriveScanner, ByVal StartScan As Boolean)
        ' The scanner must be assigned before Show, because Show raises Load and Load calls
        ' GetDrive.
        Me.driveScanner = gDriveScanner
        MyBase.Show(Owner)
        If StartScan Then
            Me.ScanButton_Click()
        End If

    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Public Sub ShowScanner(ByRef gDriveScanner As GenericDriveScanner, ByVal StartScan As Boolean)
        Me.driveScanner = gDriveScanner
        MyBase.Show()
        If StartScan Then
            Me.ScanButton_Click()
        End If
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Public Sub ShowDialogForOwner(ByVal Owner As IWin32Window, ByRef gDriveScanner As GenericDriveScanner, ByVal StartScan As Boolean)
        Me.driveScanner = gDriveScanner
        ' The dialog holds the caller until it closes, so the scan starts once it is shown.
        If StartScan Then
            ' Shown passes sender and e, so the two-argument ScanButton_Click overload handles it.
            AddHandler Me.Shown, AddressOf ScanButton_Click
        End If
        Me.ShowDialog(Owner)
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Public Sub ShowScannerDialog(ByRef gDriveScanner As GenericDriveScanner, ByVal StartScan As Boolean)
        Me.driveScanner = gDriveScanner
        ' The dialog holds the caller until it closes, so the scan starts once it is shown.
        If StartScan Then
            AddHandler Me.Shown, AddressOf ScanButton_Click
        End If
        MyBase.ShowDialog()
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub scan()
        Try
            Me.driveScanner.Scan()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub ScanButton_Click(sender As Object, e As EventArgs) Handles ScanButton.Click
        Me.ScanButton_Click()
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ScanButton_Click()

        ' Scan starts a run, and Pause (the caption while running) stops it. The Tag is not
        ' changed here; ScanStartedEvent and ScanStoppedEvent update it.
        Select Case ScanButton.Tag

            Case "Scan"
                Me.scan()
                Me.PauseResumeButton.Enabled = True
                Me.OK_Button.Enabled = False

            Case "Pause"

                Me.driveScanner.StopScan()
                Me.OK_Button.Enabled = True
                Me.Timer1.Enabled = False


        End Select
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ScanCompletedEvent() Handles driveScanner.ScanCompleted
        Me.Timer1.Enabled = False
        ' The timer only approaches a full bar, so completion fills it explicitly.
        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        Me.ScanButton.Tag = "Scan"
        Me.ScanButton.Text = "Scan"
        Me.PauseResumeButton.Tag = "Pause"
        Me.PauseResumeButton.Text = "Pause"
        Me.PauseResumeButton.Enabled = False
        Me.OK_Button.Enabled = True
        If Me.CloseOnComplete Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ScanPausedEvent() Handles driveScanner.ScanPaused
        Me.PauseResumeButton.Tag = "Resume"
        Me.PauseResumeButton.Text = "Resume"
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ScanResumedEvent() Handles driveScanner.ScanResumed
        Me.PauseResumeButton.Tag = "Pause"
        Me.PauseResumeButton.Text = "Pause"
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub PauseResumeButton_Click(sender As Object, e As EventArgs) Handles PauseResumeButton.Click
        ' The Tag is flipped by ScanPausedEvent and ScanResumedEvent, not here. The timer is
        ' paused so the progress bar freezes with the scan.
        Select Case Me.PauseResumeButton.Tag
            Case "Pause"
                Me.driveScanner.PauseScan()

                Me.Timer1.Enabled = False

            Case "Resume"


                Me.driveScanner.ResumeScan()

                Me.Timer1.Enabled = True
        End Select


    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ScanStartedEvent() Handles driveScanner.ScanStarted
        Me.ProgressBar1.Value = 0
        ' Fake progress: each tick adds one to both Value and Maximum, so the bar starts at 0/500
        ' and moves toward full without reaching it.
        Me.ProgressBar1.Maximum = 500
        Me.Timer1.Interval = 500
        Me.Timer1.Enabled = True


        Me.ScanButton.Tag = "Pause"
        Me.ScanButton.Text = "Pause"
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ScanStoppedEvent() Handles driveScanner.ScanStopped
        Me.ScanButton.Tag = "Scan"
        Me.ScanButton.Text = "Scan"
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Maximum is raised first so that Value never exceeds it. For example, from 3/503, one
        ' tick gives 4/504; after 500 ticks (about 250 s at 500 ms) the bar is at 500/1000, half
        ' full.
        Me.ProgressBar1.Maximum = Me.ProgressBar1.Maximum + 1
        Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
    End Sub
    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub DriveScanForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the ticks so the progress bar is not updated during or after closing.
        Me.Timer1.Enabled = False
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub DriveScanForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.DriveLabel.Text = "Scans: " & Me.GetDrive
    End Sub

End Class
