' Event handlers and helpers for the main window of a virus scanner, tying the scan engine's
' events to the form's controls. Engine events for item progress, progress setup and stepping, and
' scan completion arrive here; they update the status label, spoken messages, progress bar and
' results log, mostly routing work to the window's thread through BeginInvoke or OnWindowThread. A
' SpeakPending flag, shared between MarkSpeakPending and SpeakFileScanned, makes non-quick scans
' announce their drive list once. LoadSettings copies stored settings and engine values into the
' settings controls, and the closing handlers decide when the window may really close and shut the
' engine down.
Imports BELRITECPCMed
Imports System.IO
Imports System.Management
Imports Microsoft.Win32
Imports System.DirectoryServices.AccountManagement
Imports System.Deployment.Application
Imports System.Deployment.Application.ApplicationDeployment
Imports System.EnterpriseServices
Imports System.Media

Partial Friend NotInheritable Class MainForm
    Inherits Form

    Public Sub SaveLog() Handles Engine.OnScanComplete, Engine.MemoryScanCompleted
        ' Runs after both on-demand and memory scans; any failure, such as an unwritable report
        ' folder, is logged and not rethrown.
        Try
            IO.Directory.CreateDirectory(ReportFolder)
            ' The timestamp loses the characters that are not valid or wanted in a file name, so a
            ' time of 10:05:07 becomes 10-05-07 in the name.
            LogFileName = ReportFolder & "\History - " & Now.ToString.Replace("/", "-").Replace(":", "-").Replace(".", "") & ".xml"
            _appHelper.saveListViewData(Me.ResultsListView, LogFileName)
        Catch ex As Exception
            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' PlayLooping repeats the sound until Stop is called on a player; the player here is a local,
    ''' so this method keeps no handle to it.
    ''' </summary>
    Public Sub PlayScanLoop()
        Dim loopSound As New SoundPlayer(SoundResources.HiBackgroundLoop)
        loopSound.PlayLooping()
    End Sub

    Public Sub PlayStartSound()
        ' SoundPlayer.Play returns at once and plays on another thread, so the caller is not held
        ' up.
        Dim player As New SoundPlayer(SoundResources.SurvivorVersion2)
        player.Play()
    End Sub

    Public Sub PlayEndSound()
        Dim player As New SoundPlayer(SoundResources.MurdergassBySombre)
        player.Play()
    End Sub

    Public Sub PlayErrorSound()
        Dim player As New SoundPlayer(SoundResources.RiverFlowsInYou)
        player.Play()
    End Sub

    ''' <summary>
    ''' Set once per announcement; SpeakFileScanned clears it after speaking the drive list.
    ''' </summary>
    Private Sub MarkSpeakPending()
        SpeakPending = True
    End Sub

    Private Sub ReportStarted()
        ' The fixed en-US culture gives English weekday and month abbreviations whatever the
        ' machine's culture is.
        Engine.NewMessage("Real Time Enabled " & Now.ToString("ddd, dd MMM yyyy", Globalization.CultureInfo.CreateSpecificCulture("en-US")))
        Application.DoEvents()
    End Sub

    Private Sub ReportFinished()
        Engine.NewMessage("Real Time Disabled " & Now.ToString("ddd, dd MMM yyyy", Globalization.CultureInfo.CreateSpecificCulture("en-US")))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' BeginInvoke queues the call and returns, so the thread raising OnItemProgress does not wait
    ''' for the speech and redraw.
    ''' </summary>
    Private Sub BeginStatusUpdate(ByVal file As String) Handles Engine.OnItemProgress
        ' On the window's thread: SpeakFileScanned pumps the window's messages.
        Me.BeginInvoke(_speakFileScannedCallback, file)
    End Sub

    Private Sub SpeakFileScanned(ByVal file As String)

        ' In quick scans each file is shown and spoken; in other modes only the drive list is, and
        ' only while SpeakPending is set, so it is heard once per MarkSpeakPending call.
        Dim DrivesBeingScanned As String

        If Engine.OnDemandScanMode = OnDemandScanModeType.QuickScan Then

            lblScanStatusAlert.BeginInvoke(_statusTextCallback, SpeechPrefix & " " & file)
            Engine.OnDemandScanMode = OnDemandScanModeType.QuickScan
            Engine.Speak(SpeechPrefix & " " & file)
        Else
            If SpeakPending Then
                DrivesBeingScanned = BuildDriveList()
                lblScanStatusAlert.BeginInvoke(_statusTextCallback, SpeechPrefix & " " & DrivesBeingScanned)
                Engine.Speak(SpeechPrefix & " " & DrivesBeingScanned)
                SpeakPending = False
            End If

        End If

        ' Each announced item moves the bar one step past its current value; StepProgress keeps
        ' the result within Maximum.
        Engine.UpdateProgress(ScanProgressBar.Value + 1)
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Joins the drive names with " and ": C:\, D:\ and E:\ give "C:\ and D:\ and E:\"; an empty
    ''' list gives an empty string.
    ''' </summary>
    Private Function BuildDriveList() As String
        Dim value As String = String.Empty
        Dim prependAnd As Boolean = False
        For Each d As String In Engine.OnDemandDrivesBeingScannedList
            If prependAnd Then
                value &= " and " & d
            Else
                value &= d
            End If
            prependAnd = True
        Next
        Return value
    End Function

    ''' <summary>
    ''' The lock is taken on the label itself, so callers that lock the same label take turns
    ''' setting its text.
    ''' </summary>
    Private Sub SetStatusText(ByVal filename As String)
        SyncLock lblScanStatusAlert
            lblScanStatusAlert.Text = filename
        End SyncLock
    End Sub

    Private Sub OnFolderChanged(ByRef s As Object, ByRef e As System.IO.FileSystemEventArgs)
    End Sub

    ''' <summary>
    ''' Engine.scan runs to its end before the duration is read, so the labels show the time of the
    ''' scan just run.
    ''' </summary>
    Private Sub ShowScanSummary()
        processListView.Items.Clear()
        LogTextBox.Text = String.Empty
        Engine.scan()
        Me.lblScanDuration.Text = "Scan Duration: " & Engine.Duration.ToString()
        Me.lblScanDuration.Text = ElapsedPrefix & " " & Engine.Duration.ToString()
        RefreshProcessList()
        ' Errors gathered by the engine during the scan are logged one by one as text instead of
        ' being raised.
        For Each ex As Exception In Engine.Exceptions
            AppContext.Instance.LogEvent(ex.ToString, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        Next
    End Sub

    Private Sub OnFileDropped(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only drops carrying a list of file paths start a scan; text or other formats, or no
        ' data, are ignored.
        If TypeOf e.Data?.GetData(DataFormats.FileDrop) IsNot String() Then Return
        ' PrepareScan runs before the engine is given the dropped data.
        PrepareScan()
        Engine.ScanDataObject(e.Data)
    End Sub

    Private Sub OnFileDragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag over the window is accepted as a move, whatever it carries.
        e.Effect = DragDropEffects.Move
    End Sub

    Public Sub AppendMessage(ByVal message As String)
        ' The new message is put before the existing text, so the log reads newest first.
        LogTextBox.BeginInvoke(_reportStartedCallback, message & EncodedStrings.DecodeString(-393508916) & LogTextBox.Text)
        AppContext.Instance.DoEvents()
    End Sub

    Public Sub InitProgress(ByVal Min As Long, ByVal Max As Long) Handles Engine.ProgressInit
        ' The bar always starts at 1 whatever Min is passed; a Max of 500 gives a range of 1 to
        ' 500 starting at 1.
        ScanProgressBar.Minimum = 1
        ScanProgressBar.Maximum = CInt(Max)
        ScanProgressBar.Step = 1
        ScanProgressBar.Value = 1
        Me.Refresh()
    End Sub

    Public Sub StepProgress(ByVal Value As Long) Handles Engine.ProgressStep
        ' Zero or less means "one more step"; a value above Maximum is clamped, so with Maximum
        ' 100 a value of 150 shows 100.
        If Value <= 0 Then

            ScanProgressBar.PerformStep()
        ElseIf Value <= ScanProgressBar.Maximum Then
            ScanProgressBar.Value = CInt(Value)
        Else

            ScanProgressBar.Value = ScanProgressBar.Maximum
        End If

        Me.Refresh()
    End Sub


    Public Sub RefreshProcessListAsync()
        ' A delegate's BeginInvoke runs RefreshProcessList on a thread-pool thread; it relies on
        ' OnWindowThread to reach the window's thread.
        Dim listRefresher As New ProcessListCallback(AddressOf RefreshProcessList)
        listRefresher.BeginInvoke(Nothing, Nothing)

    End Sub

    Public Sub RefreshProcessList()
        ' When OnWindowThread returns True this call does nothing further.
        If OnWindowThread(AddressOf RefreshProcessList) Then Return

        processListView.Items.Clear()
        Dim processItem As ListViewItem
        For Each TheProcess As Process In Process.GetProcesses
            ' A process that ends while the list is made is left out.
            If TheProcess.HasExited Then Continue For
            processItem = processListView.Items.Add(TheProcess.ProcessName)
            ' Tag keeps the Process object so later handlers can reach the process behind a row.
            processItem.Tag = TheProcess
            processItem.SubItems.Add(CStr(TheProcess.Id))
            ' Columns after the name and id are the memory figures in bytes, in the order the list
            ' view's columns expect.
            processItem.SubItems.Add(TheProcess.VirtualMemorySize64.ToString)
            processItem.SubItems.Add(CStr(TheProcess.NonpagedSystemMemorySize64))
            processItem.SubItems.Add(CStr(TheProcess.PagedMemorySize64))
            processItem.SubItems.Add(CStr(TheProcess.PagedSystemMemorySize64))
            processItem.SubItems.Add(CStr(TheProcess.PeakPagedMemorySize64))
            processItem.SubItems.Add(CStr(TheProcess.PeakVirtualMemorySize64))
            processItem.SubItems.Add(CStr(TheProcess.PeakWorkingSet64))
            processItem.SubItems.Add(CStr(TheProcess.PrivateMemorySize64))
            processItem.SubItems.Add(CStr(TheProcess.WorkingSet64))
            ' Pumping messages after each row keeps the window responsive while many processes are
            ' listed.
            AppContext.Instance.DoEvents()

        Next TheProcess

    End Sub

    Private Sub OnCleanTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CheckLicenseAndClean()
    End Sub

    Private Sub CheckLicenseAndClean()

        ' And does not short-circuit, so both the key check and the trial check always run;
        ' cleaning is skipped only when both fail.
        If (AppContext.Instance.IsKeyValid(AppSettings.Instance.RegCode) = False) And (AppContext.Instance.IsTrialValid = False) Then
            ' The user is sent to the fourth tab instead of cleaning.
            tcMainTabs.SelectedTab = FourthTabPage
            Exit Sub
        End If
        Engine.Clean()
        RefreshProcessList()

    End Sub

    Private Overloads Sub OnFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try


            ' Any close the user did not start is cancelled, but for the close raised by
            ' Application.Exit: the Exit command and OnSessionEnding set ExitReason first, so it goes on.
            If Not e.CloseReason = CloseReason.UserClosing AndAlso ExitReason Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If

            StatusTimer.Stop()
            ' Dropping the schedule timer reference stops nothing by itself; only StatusTimer is
            ' stopped explicitly.
            seScheduleTimer = Nothing
            Hide()
            ' The tray icon and its menu go with the window: left to their finalizers, they crash or hang the exit.
            TrayIcon.Visible = False : TrayIcon.ContextMenuStrip.Dispose() : TrayIcon.Dispose()
            AppContext.Instance.StatusMessage = "Closing Form"
            Engine.ShutDown()

        Catch ex As Exception
            AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        Finally
            Try
                ' The Finally block calls ShutDown again whenever the close was not cancelled, so
                ' the engine is shut down even if an earlier step threw.
                If Engine IsNot Nothing AndAlso Not e.Cancel Then
                    Engine.ShutDown()
                End If
            Catch ex As Exception
                AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End Try
        End Try
    End Sub

    Public Sub OnSessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        ExitReason = "Session ending"
        Application.Exit()
    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Turning off the cross-thread check lets the engine's threads touch controls directly
        ' during startup and later.
        CheckForIllegalCrossThreadCalls = False
        RunStartupSequence()

    End Sub

    Private Sub LoadSettings()
        Try
            ' Each setting below is read in its own Try, so one unreadable value is logged and the
            ' rest still load.
            SetConfig()
            TraceLog.LogMessage("LoadMainAfterWizardIfReqired")
            QuarantineFolderTextBox.Text = Engine.QuarantineFolder
            txtExclude.Text = Engine.ExcludeFileFilter

            TrayIcon.ShowBalloonTip(10, String.Empty, Application.ProductName & vbCrLf & AppContext.Instance.GetVersionInfo() & EncodedStrings.DecodeString(-393479205), ToolTipIcon.None)
            ' The end sound plays on its own thread so loading goes on without waiting for it.
            EndSoundThread = New Threading.Thread(AddressOf PlayEndSound)
            EndSoundThread.Start()
            txtExclude.Text = Engine.ExcludeFileFilter

            ' The bar shows the inverse of ScanJuice: with Maximum 100 and ScanJuice 30 it shows
            ' 70; a result outside the bar's range throws and skips the rest of this block.
            ScanProgressBar.Value = ScanProgressBar.Maximum - Engine.ScanJuice
            DriveScanJuiceTrackBar.Maximum = Engine.DriveScanJuiceMin
            ' The track bar is also inverted: with DriveScanJuiceMin 10 and DriveScanJuice 3 it
            ' shows 7; a result outside 0 to Maximum throws.
            DriveScanJuiceTrackBar.Value = Engine.DriveScanJuiceMin - Engine.DriveScanJuice
            Try
                chkQuarantineInfectedFile.Checked = AppSettings.Instance.QuarantineInfectedFile
            Catch ex As Exception
                AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End Try


        Catch ex As Exception

            AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))

        End Try
        Try
            ' A value of -1 means "download continuously", so the attempt count comes from Engine
            ' instead.
            If AppSettings.Instance.DownloadAttempts = -1 Then
                chkCheckandDownloadContinuously.Checked = True
                nudAttemptDownloads.Value = Engine.DownloadAttempts
            Else
                nudAttemptDownloads.Value = AppSettings.Instance.DownloadAttempts
            End If

        Catch ex As Exception
            AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            chkRetryDownloadOnFailure.Checked = AppSettings.Instance.ReAttemptDefDownloadOnFailure
        Catch ex As Exception
            AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try


        Try
            chkVerifyAutoDownload.Checked = AppSettings.Instance.VerifyDefinitionsOnDownload
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try


        Try
            chkOnlyScanUnsignedFiles.Checked = Engine.OnlyScanUnsignedFiles
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            chkPrioritiseOnAccess.Checked = Engine.PrioritiseOnAccess
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            chkEnableVoice.Checked = Engine.EnableSpeech
        Catch ex As Exception
            AppContext.Instance.LogEvent(ex.Message, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            chkDirectInjection.Checked = Engine.DirectInjection
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            chkFastScan.Checked = Engine.FastScan
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            chkEnableProcessMon.Checked = Engine.EnableProcessMonitoring
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try
            ' This runs after the AppSettings value set above, so Engine.QuarantineInfection decides
            ' the final state of the box.
            chkQuarantineInfectedFile.Checked = Engine.QuarantineInfection
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try

        Try

            ' A stored mode other than these three leaves all three boxes as they were.
            Select Case AppSettings.Instance.OnDemandScanMode
                Case OnDemandScanModeType.QuickScan
                    chkQuickScanDefault.Checked = True
                Case OnDemandScanModeType.CustomScan
                    chkCustomScanDefault.Checked = True
                Case OnDemandScanModeType.CompleteScan
                    chkCompleteScanDefault.Checked = True
            End Select
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try


        Try
            chkDefaultConserveMemory.Checked = Engine.ConserveMemory
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try


        Try
            chkPreFilterFiles.Checked = Engine.PreFilterFiles
        Catch ex As Exception

            AppContext.Instance.LogEvent(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
        ' The version and diagnostics tabs are always hidden; the log tab is hidden too for users
        ' who are not administrators.
        tcMainTabs.TabPages.Remove(tpVersion)
        tcMainTabs.TabPages.Remove(tpDiagnostics)
        tcSettingsTabs.TabPages.Remove(tpDiagnostics)
        If IsAdministrator() = False Then
            tcMainTabs.TabPages.Remove(LogTabPage)
        End If
        DefinitionUpdatesComboBox.Text = CStr(AppSettings.Instance.DefinitionUpdates)
        cmbCompleteScanInterval.Text = AppSettings.Instance.CompleteSystemScanPeriod
        cmbTimeOfDay.Text = AppSettings.Instance.CompleteSystemScanTime
        ' A stored date below the picker's range (the time-only default) shows as today.
        dateCompleteSystemScanStartingFrom.Value = If(AppSettings.Instance.CompleteSystemScanStartingFrom < dateCompleteSystemScanStartingFrom.MinDate, Today, AppSettings.Instance.CompleteSystemScanStartingFrom)

        TraceLog.LogMessage("LoadMainAfterWizardIfReqired done")

    End Sub

End Class
