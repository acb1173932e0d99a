Partial Class MainForm

    ' The scan command opens a drive scan window for each drive to scan.
    Private Sub OpenDriveScans() Handles LoadSudoButton.Click, StartToolStripMenuItem.Click
        For Each drive In BELRITECPCMed.ServerScanner.DriveRoots()
            Call New DriveScanForm().ShowForOwner(Me, New BELRITECPCMed.GenericDriveScanner(drive, Engine), False)
        Next
    End Sub

End Class
