Imports BELRITECPCMed
Imports Microsoft.Win32

' The engine's options, kept in the user's settings: read into the engine at start, saved on change.
Partial Class MainForm

    ''' <summary>
    ''' Copies each saved option into the engine. The slider then shows (ScanJuiceMin - ScanJuice) \
    ''' 2, and integer division drops the remainder: if ScanJuiceMin were 100 and ScanJuice 61, the
    ''' slider gets 19. A result outside the slider's range makes TrackBar.Value throw.
    ''' </summary>
    Private Sub SetConfig()
        With My.Settings
            Engine.QuarantineInfection = .QuarantineInfectedFile
            Engine.ExcludeFileFilter = .ExcludeFileFilter
            Engine.PreFilterFiles = .FilterFilesOnScan
            Engine.OnlyScanUnsignedFiles = .OnlyScanUnsignedFiles
            Engine.PrioritiseOnAccess = .PrioritiseOnAccess
            Engine.EnableSpeech = .TalkToMe
            Engine.DirectInjection = .EnableDirectInjection
            Engine.FastScan = .EnableFastScan
            Engine.EnableProcessMonitoring = .EnableProcessMonitoring
            ' -1 means never set: the engine keeps its own throttle.
            If .DriveScanJuice >= 0 Then Engine.DriveScanJuice = .DriveScanJuice
            If .ScanJuice >= 0 Then Engine.ScanJuice = .ScanJuice
            ' The scan slider shows the throttle; its handler saves it.
            ScanJuiceTrackBar.Value = (Engine.ScanJuiceMin - Engine.ScanJuice) \ 2
            ' ApplyScanMode is called inside the With block, so it runs after the engine flags
            ' above have been set.
            Engine.VerifyDefinitionsOnDownload = .VerifyDefinitionsOnDownload
            ApplyScanMode(.OnDemandScanMode)
        End With
        ' The ?. operator yields Nothing when the registry key is missing, so the item is checked
        ' only when both the key and the value exist.
        RunAtStartupToolStripMenuItem.Checked = Registry.CurrentUser.OpenSubKey(getlv(-1588580157))?.GetValue(getlv(-1588580149)) IsNot Nothing
    End Sub

    ''' <summary>
    ''' Saves the engine's current values, not the checkboxes', and persists them with Save. The
    ''' quarantine, filter, verification and throttle settings are not written here.
    ''' </summary>
    Private Sub SaveEngineOptions()
        With My.Settings
            .FilterFilesOnScan = Engine.PreFilterFiles
            .OnlyScanUnsignedFiles = Engine.OnlyScanUnsignedFiles
            .PrioritiseOnAccess = Engine.PrioritiseOnAccess
            .TalkToMe = Engine.EnableSpeech
            .EnableDirectInjection = Engine.DirectInjection
            .EnableFastScan = Engine.FastScan
            .EnableProcessMonitoring = Engine.EnableProcessMonitoring
            .Save()
        End With
    End Sub

    ''' <summary>
    ''' One handler serves all six checkboxes. It matches the sender by reference, so only the
    ''' matching engine flag changes, but every change re-saves all seven options.
    ''' </summary>
    Private Sub OnOptionChecked(ByVal sender As Object, ByVal e As EventArgs) Handles _scanOnlyUnsignedFilesCheckBox.CheckedChanged, _prioritiseOnAccessCheckBox.CheckedChanged, _enableTalkToMeCheckBox.CheckedChanged, _enableDirectInjectionCheckBox.CheckedChanged, _enableFastScanCheckBox.CheckedChanged, _enableProcessMonitoringCheckBox.CheckedChanged
        Dim value = DirectCast(sender, CheckBox).Checked
        If sender Is chkOnlyScanUnsignedFiles Then Engine.OnlyScanUnsignedFiles = value
        If sender Is chkPrioritiseOnAccess Then Engine.PrioritiseOnAccess = value
        If sender Is chkEnableVoice Then Engine.EnableSpeech = value
        If sender Is chkDirectInjection Then Engine.DirectInjection = value
        If sender Is chkFastScan Then Engine.FastScan = value
        If sender Is chkEnableProcessMon Then Engine.EnableProcessMonitoring = value
        SaveEngineOptions()
    End Sub

End Class
