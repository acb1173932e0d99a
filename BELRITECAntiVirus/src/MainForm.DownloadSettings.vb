Imports System.IO
Imports BELRITECPCMed
Imports BELRITEC.AntiVirus.ComputerStorageManagement
Imports BELRITEC.ProcessManagement
Imports BELRITECPCMed.ServiceProcess
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Permissions
Imports System.Threading

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created together with the form. VerifyDB uses it only for GetMD5Hash. It is a separate
    ''' instance from the myHelper field.
    ''' </summary>
    Dim MyCryptoClass As New Helper

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lnkSubmit_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lblProtectFromAllOtherPCThreats_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lblExpandCrystalAVPro_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub linkSignup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Runs whenever this handler is wired to an event. Each call forces the tbpReports page to be
    ''' the selected tab of pnlRealTimeProtection.
    ''' </summary>
    Private Sub pnlRealTimeProtection_Paint(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlRealTimeProtection.SelectedTab = tbpReports
    End Sub

    ''' <summary>
    ''' Process.Start with a web address opens it in the default browser. If no browser can be
    ''' started, the exception message is written to TraceLog at Information level, and nothing is
    ''' shown to the user.
    ''' </summary>
    Sub FollowUsOnTwitter()
        Try
            Process.Start("http://twitter.com/#!/AVCrystal\")
        Catch ex As Exception
            TraceLog.Instance.Log(ex.Message, "Failed to follow us on twitter.", EventLogEntryType.Information, "")
        End Try
    End Sub

    ''' <summary>
    ''' Both this link and btnFollowUs_Click go through FollowUsOnTwitter, so they share the same
    ''' address and the same failure logging.
    ''' </summary>
    Private Sub lnkFeedBackCrystallizePatronageProgram_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        FollowUsOnTwitter()
    End Sub

    Private Sub btnFollowUs_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FollowUsOnTwitter()
    End Sub

    ''' <summary>
    ''' Repaints the whole form each time it becomes the active window.
    ''' </summary>
    Private Sub frmMainPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Refresh()
    End Sub

    ''' <summary>
    ''' Forwards to MainForm_DragDrop with the panel as sender, so a drop on this panel is handled
    ''' by the form's own drop logic.
    ''' </summary>
    Private Sub pnlRealTimeProtection_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        MainForm_DragDrop(sender, e)
    End Sub

    Private Sub frmMainPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Sets the hand cursor on lblExpandCrystalAVPro, not on the label that raised the event.
    ''' </summary>
    Private Sub lblLearnMore_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        lblExpandCrystalAVPro.Cursor = Cursors.Hand
    End Sub

    Private Sub lblLearnMore_Paint(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmMainPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub lblPriceInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorFilesystem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorEMails_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkScanFloppies_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkScanUSBOnInsert_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtRealTimeEventLogPath_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorCreateFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorModifyFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorOpenFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorExecuteFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkMonitorTempFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' A larger track bar value lowers ScanJuice by twice that amount from ScanJuiceMin. For
    ''' example, a Value of 5 gives ScanJuiceMin - 10, and a Value of 0 gives ScanJuiceMin itself.
    ''' </summary>
    Private Sub trkBarScanSpeedValue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Engine.ScanJuice = Engine.ScanJuiceMin - (trkBarScanSpeedValue.Value * 2)
    End Sub

    Private Sub chkMonitorAllFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub nUpDownFileCheckMaxSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkScanEmailWithAI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnUpdateSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkReattemptDefDownloadOnFailure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chkHeuristicScan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnRescan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnScanNow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lblCrystallizePriceInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lblAntiSpyWithProActiveModeDone_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lblAntiSpyWithProActiveModeDone_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnScanEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lnkCrystallizePurchaseKey_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lnkNoKeyGoToSystemSummary_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub frmReport_Level(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lblSignInGate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnThreatReport_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnResetPreference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnInfectionsCount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub pnlCrystalAVPro_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub pnlRealTimeProtection_Drop(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lstQuarantine_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmMainPage_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
    End Sub

    Private Sub frmMainPage_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
    End Sub

    Private Sub lnkBtnQuickScan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lnkBtnScanThisComputer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnSetScanType_Scan(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnSetScanType_CleanFoundViruses(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnResetSchedules_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' ToShortDateString followed by CDate keeps only the date part, so the stored value has
        ' midnight as its time of day. CDate parses the text with the current culture.
        AppSettings.DefaultSettings.CompleteSystemScanStartingFrom = CDate(dateCompleteSystemScanStartingFrom.Value.ToShortDateString)
        AppSettings.DefaultSettings.Save()

        ' Runs only after Save has completed.
        LoadSchedulerSettings()
    End Sub

    Private Sub btnOpenSupportCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://forums.BELRITEC.com/")

        Catch ex As Exception
            'Just don't do anything if we get an exception. 
        End Try

    End Sub

    ''' <summary>
    ''' Only two cases enter a branch: a count above 3 from the Main database, or any negative
    ''' count. For example, 5 with Main takes the first branch and -1 takes the second. A count of 0
    ''' to 3, or a count above 3 from another database, leaves the label alone.
    ''' </summary>
    Private Sub UpdateInfectionsCountLabel(ByVal lngCount As Long, ByVal dbType As Database)
        If lngCount > 3 AndAlso dbType = Database.Main Then
            lblTotalInfectionsCount.Text = "" & lblTotalInfectionsCount.Text
        ElseIf lngCount < 0 Then
            lblTotalInfectionsCount.Text = "" & lblTotalInfectionsCount.Text
        End If
    End Sub

    Private Sub btnCancelRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        updatePerformance()
    End Sub

    ''' <summary>
    ''' DoEvents after Refresh processes pending window messages while the resize is in progress, so
    ''' other handlers can run re-entrantly here.
    ''' </summary>
    Private Sub frmMainPage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Refresh()
        Application.DoEvents()
    End Sub

    Private Sub btnClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblTotalInfectionsCount.Text = String.Empty
    End Sub

    ''' <summary>
    ''' This handler and chkAutoDownloadDefinitions_CheckedChanged_1 both forward to the same
    ''' handler, so any of their events re-evaluates the attempt-count settings.
    ''' </summary>
    Private Sub OnAutoDownloadDefinitionsChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        chkAutoDownloadDefinitions_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Looks for the file in the System folder under the application base directory. Any exception
    ''' while building the path or verifying leaves the result False.
    ''' </summary>
    Public Function VerifyDownloadedDB(ByVal strfileName As String) As Boolean

        VerifyDownloadedDB = False

        Try

            Dim strCurrentRootDirectory As String = AppDomain.CurrentDomain.BaseDirectory.ToString
            VerifyDownloadedDB = VerifyDB(strCurrentRootDirectory & "\System\" & strfileName)

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' The file's first line is split on colons, and field 5 holds the MD5 stored by the update
    ''' server. The hash is taken over every byte after the first 512. The function returns True
    ''' only when the two hashes match; every exception path leaves it False.
    ''' </summary>
    Public Function VerifyDB(ByVal xmlFilename As String) As Boolean
        Dim headerFields As String() = Nothing
        Dim DatabaseBytes As Byte()
        VerifyDB = False
        Try

            ' If the first line cannot be read, headerFields stays Nothing. The later
            ' headerFields(5) then throws inside the inner Try, and the result is False. A header
            ' with fewer than six fields fails the same way.
            Try
                Using defFile As New StreamReader(xmlFilename)
                    'Get md5 last stored by the update server
                    headerFields = defFile.ReadLine().Split(":"c)
                End Using
            Catch ex As Exception

            End Try

            'Pipe the rest of the database file to md5 and get the actual md5
            Using objFileStream As New System.IO.FileStream(xmlFilename, System.IO.FileMode.Open, FileAccess.Read)

                Try
                    ' The upper bound Length - 513 gives an array of Length - 512 bytes. For
                    ' example, a 1,024-byte file gives 512 bytes, read from offset 512 to the end.
                    ' A file of exactly 512 bytes gives an empty array, and a shorter one throws.
                    ReDim DatabaseBytes(objFileStream.Length - 513)
                    objFileStream.Seek(512, SeekOrigin.Begin)
                    objFileStream.Read(DatabaseBytes, 0, objFileStream.Length - 512)
                    objFileStream.Close()

                    Dim strActualMD5 As String = MyCryptoClass.GetMD5Hash(DatabaseBytes)

                    'if the two match then the server has not been compromised
                    If strActualMD5 = headerFields(5) Then VerifyDB = True

                Catch ex As Exception

                End Try
            End Using

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' The branch is chosen by comparing the full OSVersion text with one literal string. On an
    ''' exact match the checkbox state is written to AppSettings and saved. Otherwise it is only
    ''' logged through TraceLog under the setting's name.
    ''' </summary>
    Private Sub SaveReattemptOnFailureSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        If (Environment.OSVersion.ToString <> "Microsoft Windows NT 6.0.6002 Service Pack 2") Then
            TraceLog.Instance.Log("ReattemptOnFailureToDownloadDefs", chkReattemptOnFailureToDownload.Checked)
        Else
            AppSettings.DefaultSettings.ReAttemptDefDownloadOnFailure = chkReattemptOnFailureToDownload.Checked
            AppSettings.DefaultSettings.Save()
        End If

    End Sub

    ''' <summary>
    ''' The Handles clause names CheckBox1, but the value saved is always read from
    ''' chkReattemptOnFailureToDownload, whichever control raised the event.
    ''' </summary>
    Private Sub chkReattemptOnFailureToDownload_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        SaveReattemptOnFailureSetting(sender, e)
    End Sub

    ''' <summary>
    ''' The handler reads chkAutoRetryUntilDownloadedSuccessfully whatever the sender is. When that
    ''' box is checked, -1 is used as the attempt count; otherwise the NumericUpDown value is used.
    ''' The same OS-string test as SaveReattemptOnFailureSetting decides between saving and logging.
    ''' Engine.DownloadAttempts is set in both cases.
    ''' </summary>
    Private Sub chkAutoDownloadDefinitions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If chkAutoRetryUntilDownloadedSuccessfully.Checked Then
            If (Environment.OSVersion.ToString <> "Microsoft Windows NT 6.0.6002 Service Pack 2") Then
                TraceLog.Instance.Log("DownloadAttempts", -1)
            Else
                AppSettings.DefaultSettings.DownloadAttempts = -1
                AppSettings.DefaultSettings.Save()
            End If
            Engine.DownloadAttempts = -1
        Else
            If (Environment.OSVersion.ToString <> "Microsoft Windows NT 6.0.6002 Service Pack 2") Then
                TraceLog.Instance.Log("DownloadAttempts", nudAttemptDownloads.Value)
            Else
                AppSettings.DefaultSettings.DownloadAttempts = nudAttemptDownloads.Value
                AppSettings.DefaultSettings.Save()
            End If
            Engine.DownloadAttempts = nudAttemptDownloads.Value
        End If

        ' The attempt-count box is disabled while the -1 setting is active, so its value cannot be
        ' edited then.
        nudAttemptDownloads.Enabled = Not (chkAutoRetryUntilDownloadedSuccessfully.Checked)
    End Sub

    ''' <summary>
    ''' Unlike the checkbox handler, this writes to AppSettings with no OS-string test. Negative
    ''' values are ignored. For example, 3 saves 3 and gives the engine 3.
    ''' </summary>
    Private Sub nudAttemptDownloads_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If nudAttemptDownloads.Value >= 0 Then
            AppSettings.DefaultSettings.DownloadAttempts = nudAttemptDownloads.Value
            AppSettings.DefaultSettings.Save()

            Engine.DownloadAttempts = nudAttemptDownloads.Value
        End If
    End Sub

    ''' <summary>
    ''' The setting and the engine are updated from the same checked state before Save, so both
    ''' agree even if Save throws.
    ''' </summary>
    Private Sub chkVerifyAutoDownload_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        AppSettings.DefaultSettings.VerifyDefinitionsOnDownload = chkVerifyAutoDownload.Checked
        Engine.VerifyDefinitionsOnDownload = chkVerifyAutoDownload.Checked
        AppSettings.DefaultSettings.Save()
    End Sub

    Private Sub chkAutoDownloadDefinitions_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs)
        chkAutoDownloadDefinitions_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Raised by Engine.FileQuarantined. The drive root is built from the text before the first
    ''' backslash. For example, D:\dir\a.exe gives D:\. Files from CD-ROM drives, and entries whose
    ''' quarantine copy no longer exists, are not listed.
    ''' </summary>
    Private Sub SetListQuarantineListView(ByVal strFullFilePath As String, ByVal strInfectionType As String, ByVal dtInfected As Date, ByVal strQuarantinePath As String) Handles Engine.FileQuarantined
        Try
            If Not (New System.IO.DriveInfo(strFullFilePath.Split("\"c)(0) & "\").DriveType = IO.DriveType.CDRom) Then
                If Not (File.Exists(strQuarantinePath)) Then
                    Exit Sub
                Else
                    ' The column order is infection type, quarantine path, local time, original
                    ' path and UTC time. The columns of QuarantineListView must be in this same
                    ' order.
                    With QuarantineListView.Items.Add(strInfectionType)
                        .SubItems.Add(strQuarantinePath)
                        .SubItems.Add(dtInfected.ToLocalTime)
                        .SubItems.Add(strFullFilePath)
                        .SubItems.Add(dtInfected.ToUniversalTime)
                    End With
                    ' Increments the counter stored under the key that getlv returns for this
                    ' argument.
                    logger.AppSetting(getlv(-1588592238)) += 1
                    lvwQuarantine.Visible = True
                    Try
                        ' SaveQuarantineListView runs on its own thread so the event handler
                        ' returns at once. IsBackground lets the process exit without waiting for
                        ' the save. That thread must reach controls through Invoke or BeginInvoke.
                        Dim saveQuarantineThread As New System.Threading.Thread(AddressOf SaveQuarantineListView)
                        saveQuarantineThread.IsBackground = True
                        saveQuarantineThread.Start()
                    Catch ex As Exception
                        Engine.NewMessage(ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception
            Engine.NewMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A delegate with no parameters, the shape needed to marshal a call that takes no arguments
    ''' onto the UI thread through Invoke.
    ''' </summary>
    Delegate Sub SetQuarantineListViewCallback()
End Class
