' Routes the form's protection, monitoring, scanning, update and result-list commands to the
' shared Engine object, then switches paired controls so that only the action that still applies
' stays enabled or visible. Most handlers wrap the Engine call in a Try. A SecurityException opens
' a SecurityPermissionDialog owned by the form, and any other exception goes to the log returned
' by AppContext.GetExceptionLog(). Running totals such as completed scans and deleted or
' quarantined files are kept as event counts in that log, read with GetEventCount and written back
' with LogEvent. Work that may run off the UI thread reaches controls through Invoke, BeginInvoke
' or OnWindowThread, and writes to and removals from the results list share _listLock.
Imports System.Deployment.Application
Imports System.Runtime.ConstrainedExecution
Imports System.Runtime.ExceptionServices
Imports System.Security
Imports System.Threading
Imports BELRITECPCMed

Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog opens at the current quarantine folder when one is set. Its DialogResult is not
    ''' checked: the path the dialog holds when it closes decides whether Engine and the text box
    ''' change, and an empty path leaves both as they were.
    ''' </summary>
    Private Sub browseQuarantineFolder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        If Engine.QuarantineFolder.Length > 0 Then
            FolderDialog.SelectedPath = Engine.QuarantineFolder
        End If

        FolderDialog.ShowDialog()

        ' In Visual Basic a String compared with Nothing is compared as an empty string, so this
        ' test is already False for an empty path.
        If FolderDialog.SelectedPath <> Nothing Then
            If FolderDialog.SelectedPath.Length > 0 Then
                Engine.QuarantineFolder = FolderDialog.SelectedPath
                Me.QuarantineFolderTextBox.Text = Engine.QuarantineFolder
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stamps the start time, starts the engine's memory scan, announces it by speech and shows the
    ''' status alert, in that order.
    ''' </summary>
    Private Sub onMemoryScanClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThreatAboutButton.Click, CleanToolStripMenuItem.Click
        scanStartTime = Now
        Engine.StartMemoryScan()
        Engine.Speak("Scanning Memory.")
        Me.lblScanStatusAlert.Text = "Scanning Memory"
        Me.lblScanStatusAlert.Visible = True
    End Sub

    Private Sub onPauseButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        pauseProtection()
    End Sub

    ''' <summary>
    ''' Shared by the pause button and the pause menu item. The controls change only after
    ''' PauseFileProcessing returns without throwing, so a failed pause leaves pause enabled and
    ''' resume disabled.
    ''' </summary>
    Private Sub pauseProtection()
        Try

            Engine.PauseFileProcessing()

            Me.ResumeProtectionButton.Enabled = True
            Me.PauseProtectionButton.Enabled = False

            Me.PauseProtectionMenuItem.Visible = False
            Me.ResumeProtectionMenuItem.Visible = True

        Catch ex As System.Exception
            ' A SecurityException is shown to the user in a permission dialog; any other exception
            ' is only written to the exception log as an Information entry.
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    Private Sub onResumeButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        resumeProtection()
    End Sub

    ''' <summary>
    ''' Mirror of pauseProtection, shared by the resume button and the resume menu item. The buttons
    ''' and menu items swap back only when ResumeFileProcessing succeeds.
    ''' </summary>
    Private Sub resumeProtection()
        Try

            Engine.ResumeFileProcessing()

            Me.ResumeProtectionButton.Enabled = False
            Me.PauseProtectionButton.Enabled = True

            Me.PauseProtectionMenuItem.Visible = True
            Me.ResumeProtectionMenuItem.Visible = False

        Catch ex As System.Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    Public Sub emptyHandler()

    End Sub

    ''' <summary>
    ''' Neither the file name nor the queue event is used; the label text is _scanPrefix, a
    ''' separator and the engine's running FilesScanned count at the moment of the call.
    ''' </summary>
    Private Sub reportFileQueued(ByVal file As String, ByVal queueEvent As FileQueueUpdateEvent)
        Try
            ' Invoke waits for the UI thread. Any failure is collected in Engine.Exceptions
            ' instead of reaching the queue's caller.
            Me.DetailLabelOne.Invoke(Me._errorSoundCallback, New Object() {Me._scanPrefix + EncodedStrings.DecodeString(-393479660) + CStr(Engine.FilesScanned)})
        Catch ex As System.Exception
            Engine.Exceptions.Add(ex)
        End Try
    End Sub

    Private Sub onPauseMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        pauseProtection()
    End Sub

    Private Sub onResumeMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumeToolStripMenuItem.Click
        resumeProtection()
    End Sub

    ''' <summary>
    ''' The start and stop buttons swap only after StopDriveMonitoring returns without throwing, so
    ''' after a failure the stop button stays enabled and the user can try again.
    ''' </summary>
    Private Sub onStopDriveMonitorClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        Try
            Engine.StopDriveMonitoring()

            Me.StartMonitorButton.Enabled = True
            Me.StopMonitorButton.Enabled = False

        Catch ex As System.Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Counterpart of the stop handler: on success, start is disabled and stop enabled; on failure,
    ''' neither button changes.
    ''' </summary>
    Private Sub onStartDriveMonitorClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        Try
            Engine.StartDriveMonitoring()

            Me.StartMonitorButton.Enabled = False
            Me.StopMonitorButton.Enabled = True

        Catch ex As System.Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    Private Sub onExcludeFilterChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        ' Every text change pushes the filter to the engine and saves the settings at once, so the
        ' saved filter follows each keystroke.
        Engine.ExcludeFileFilter = Me.txtExcludeFiles.Text

        'save to registry
        AppSettings.Current().ExcludeFileFilter = Engine.ExcludeFileFilter
        AppSettings.Current().Save()

    End Sub

    ''' <summary>
    ''' Applies the pause or resume request held in btnPauseScan.Tag. The Select compares the tag
    ''' with two decoded values, and a tag matching neither does nothing. DoEvents before and after
    ''' lets pending window messages run around the engine call.
    ''' </summary>
    Private Sub onTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Application.DoEvents()

            'handles the pause or resume button, according to its tag value
            Select Case Me.btnPauseScan.Tag
                'handles the pause click
                Case EncodedStrings.DecodeString(-393508107)

                    ' This inner Try logs a pause failure itself, so execution still reaches the
                    ' DoEvents after the Select.
                    Try

                        Engine.PauseScan()

                        PauseMarquee()

                    Catch ex As Exception
                        AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
                    End Try

                    'handles unpause click
                Case EncodedStrings.DecodeString(-393508103)

                    ' While the engine reports itself stopped, ResumeScan is not called and the
                    ' user gets a message instead.
                    If Not Engine.isEngineStopped Then

                        Try

                            Engine.ResumeScan()

                            ResumeMarquee()

                        Catch ex As Exception
                            AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
                        End Try
                    Else
                        AppendMessage("Stopping resume your scan gives a risk of destabilising the virus engine, you can not pause the scan nor can you click this button again if you wanted to.  Please wait for the resume task to complete.")
                    End If

            End Select

            Application.DoEvents()

        Catch ex As System.Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The single chosen file is passed to Engine.ScanFile wrapped in a ScanPath marked
    ''' ScanType.File.
    ''' </summary>
    <HandleProcessCorruptedStateExceptions()>
    <PrePrepareMethod()>
    Private Sub onScanFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The name is cleared so an earlier choice is not scanned again; a cancelled dialog scans nothing.
        Me.SourceFileChooser.FileName = String.Empty
        If Me.SourceFileChooser.ShowDialog() <> DialogResult.OK Then Return

        'scan file
        Engine.ScanFile(New ScanPath(Me.SourceFileChooser.FileName, ScanType.File))

    End Sub

    Private Sub onUnusedClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub onUnusedLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' _activeScanPath is set to the literal marker before Application.Exit, so anything that reads
    ''' the field from this point on sees the marker and not a scan path.
    ''' </summary>
    Public Sub exitStoppingScan()
        Me._activeScanPath = "exit!"
        Application.Exit()
    End Sub

    Private Sub onExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        exitStoppingScan()
    End Sub

    ''' <summary>
    ''' Updates the completed-scan counter, resets the scan buttons, saves the results log when
    ''' there are rows, records stop time, duration and file count, fills the summary labels and
    ''' posts a completion message. The whole body is in one Try, so the first failure skips every
    ''' later step and is logged.
    ''' </summary>
    Private Sub finishScan(ByVal filesScanCount As ULong)


        Try

            Me._scanEndTime = Now

            'increment the total for scans completed
            AppContext.GetExceptionLog().LogEvent(EncodedStrings.DecodeString(-393510026), AppContext.GetExceptionLog().GetEventCount(EncodedStrings.DecodeString(-393510026)) + 1)

            ' The count is read back after the increment, so a log holding 4 completed scans
            ' before this call shows 5.
            Me.InfoLabelThree.Text = Me._counterPrefix + EncodedStrings.DecodeString(-393479660) + AppContext.GetExceptionLog().GetEventCount(EncodedStrings.DecodeString(-393510026)).ToString

            ' updateStatusLabels posts through BeginInvoke, so the deleted and quarantined labels
            ' refresh after this method returns to the message loop.
            updateStatusLabels()

            Me.lblScanStatusAlert.Text = "Ready for Scan"

            Me.btnPauseScan.Enabled = False

            'set the tag property
            Me.StartStopScanButton.Tag = EncodedStrings.DecodeString(-393504448)

            'set the text on the start/stop button
            Me.StartStopScanButton.Text = EncodedStrings.DecodeString(-393485691)

            ' This replaces the decoded text set just above, so _errorText is what the start/stop
            ' button shows.
            Me.StartStopScanButton.Text = Me._errorText

            ' The tag is reset to the same value onTimerTick treats as a pause request, which is
            ' also the first Case there.
            Me.btnPauseScan.Tag = EncodedStrings.DecodeString(-393508107)

            'set the text on the pause/resume button
            Me.btnPauseScan.Text = EncodedStrings.DecodeString(-393508107)

            ' Same pattern as StartStopScanButton: the localized _cancelText is what ends up displayed.
            Me.btnPauseScan.Text = Me._cancelText

            Me.btnPauseScan.Enabled = False

            ' The log is saved only when the results list has rows; a scan with no results writes
            ' no log file.
            If Me.ResultsListView.Items.Count > 0 Then
                SaveLog()
            End If

            'log stop time
            AppContext.GetExceptionLog().LogEvent("Last Scan stop time", Me._scanEndTime)

            ' DateDiff with DateInterval.Minute stores a whole-minute count. lblScanDuration below
            ' shows the full TimeSpan in words.
            AppContext.GetExceptionLog().LogEvent("Last Scan duration", DateDiff(DateInterval.Minute, Me._scanStartTime, Me._scanEndTime))

            ' The filesScanCount argument is the value recorded under the "ScanTime" event name.
            AppContext.GetExceptionLog().LogEvent("ScanTime", filesScanCount)

            'write the report to the scan report tab
            Me.DetailLabelTwo.Text = Me._lastScanTimeText + EncodedStrings.DecodeString(-393507244) + Me._scanEndTime.ToString

            ' The inner Try keeps a failure in TimeSpanInWords from skipping the files-scanned
            ' label, the progress step and the completion message that follow.
            Try

                Me.lblScanDuration.Text = Me.ElapsedPrefix + EncodedStrings.DecodeString(-393479660) + Helper.TimeSpanInWords(Me._scanEndTime - Me._scanStartTime)

            Catch ex As System.Exception
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End Try

            Me.GetLabel9.Text = Me._filesScannedText + EncodedStrings.DecodeString(-393479660) + CStr(filesScanCount)


            'increment the progress and announce completion
            Engine.UpdateProgress(Me.ScanProgressBar.Value + 1)

            ' The fixed pattern and the en-US culture make the timestamp read the same whatever UI
            ' language is selected.
            Engine.NewMessage("Scan completed: " + Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.CreateSpecificCulture("en-US")))

        Catch ex As System.Exception
            AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try


        ' This sits outside the Try, so pending window messages are processed even when the
        ' finishing steps failed.
        Application.DoEvents()


    End Sub




    ''' <summary>
    ''' Index 0 passes an empty string, which applyCulture turns into the invariant culture so that
    ''' the neutral resources are used. Indices 1 and 2 pass decoded culture names, and any other
    ''' index changes nothing.
    ''' </summary>
    Private Sub onLanguageSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case Me.cboLanguage.SelectedIndex
            Case 0
                applyCulture(String.Empty)
            Case 1
                applyCulture(EncodedStrings.DecodeString(-393503350))
            Case 2
                applyCulture(EncodedStrings.DecodeString(-393503293))
        End Select
    End Sub

    ''' <summary>
    ''' Reapplies MainForm's resources for the given culture to the form's direct controls and to
    ''' the direct controls of each tcSettingsTabs page. Controls nested deeper are not reached. A
    ''' name the CultureInfo constructor does not recognize throws CultureNotFoundException, which
    ''' is not caught here.
    ''' </summary>
    Private Sub applyCulture(ByVal culture As String)

        Dim ctrl As Control

        For Each ctrl In Me.Controls

            Dim resources As New ComponentModel.ComponentResourceManager(GetType(MainForm))
            resources.ApplyResources(ctrl, ctrl.Name, New System.Globalization.CultureInfo(culture))

        Next

        Dim tp As TabPage
        For Each tp In tcSettingsTabs.TabPages

            Dim ctr As Control
            For Each ctr In tp.Controls

                Dim resources As New ComponentModel.ComponentResourceManager(GetType(MainForm))
                resources.ApplyResources(ctr, ctr.Name, New System.Globalization.CultureInfo(culture))


            Next

        Next

    End Sub


    ''' <summary>
    ''' Runs the ClickOnce check first, which does nothing when the application is not network
    ''' deployed. In that case a background UpdateChecker thread wired to appUpdater does the check
    ''' instead, and IsBackground means that thread does not keep the process alive at exit.
    ''' </summary>
    Private Sub onUpdateLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            checkForAppUpdate()

            If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed = False Then

                Dim newThread As Thread
                Dim checker As New UpdateChecker
                checker.Updater = Me.appUpdater
                newThread = New Thread(New ThreadStart(AddressOf checker.RunUpdateCheck))
                newThread.IsBackground = True

                ' Start the thread.
                newThread.Start()

            End If
        Catch ex As Exception
            AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' Only when the OS version string is exactly the NT 4.0 text is the setting saved to
    ''' AppSettings; otherwise the choice is recorded as a log event. In both cases the engine flag
    ''' follows the check box.
    ''' </summary>
    Private Sub onQuarantineInfectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If System.Environment.OSVersion.ToString <> "Microsoft Windows NT 4.0" Then
            AppContext.GetExceptionLog().LogEvent("Quarantine Master Switch.", Me.chkQuarantineInfectedFile.Checked)
        Else
            AppSettings.Current().QuarantineInfectedFile = Me.chkQuarantineInfectedFile.Checked
            AppSettings.Current().Save()
        End If
        'set the object value
        Engine.QuarantineInfection = Me.chkQuarantineInfectedFile.Checked
    End Sub


    ''' <summary>
    ''' PercentDone is assigned directly, and a ProgressBar throws ArgumentOutOfRangeException for a
    ''' value outside its Minimum to Maximum range. DoEvents repaints the bar while the download
    ''' continues.
    ''' </summary>
    Private Sub onStatsDownloadProgress(ByVal sender As Object, ByVal e As DownloadEventArgs)
        pbMainDBDownload.Value = e.PercentDone
        Application.DoEvents()

    End Sub

    Private Sub onWriteConsoleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsoleToolStripMenuItem.Click
        Console.WriteLine(EncodedStrings.DecodeString(-393485764))
    End Sub

    ''' <summary>
    ''' The progress bar and percent label are cleared before doDailyDBUpdate, so the download's
    ''' progress starts from zero. The button is enabled only after the call returns without
    ''' throwing.
    ''' </summary>
    Private Sub onDailyUpdateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Try

            'reset the progress counter
            pgUpdateLast.Value = 0
            'clear the percent binder value
            DailyDBDownloadStatusLabel.Text = String.Empty

            Engine.doDailyDBUpdate()

            'enable button
            btnDailyUpdate.Enabled = True

        Catch ex As Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the daily update, but applied to the main database progress bar and its
    ''' status label.
    ''' </summary>
    Private Sub onMainUpdateClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Try
            'reset the progress counter
            pbMainDBDownload.Value = 0
            lblMainDBDownloadProgressBarStatus.Text = String.Empty

            Engine.doMainDBUpdate()


            'enable button
            btnDailyUpdate.Enabled = True

        Catch ex As Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' BeginInvoke queues _databaseUpdatesCallback on the window's thread and returns at once, so
    ''' the menu click does not wait for the work it starts.
    ''' </summary>
    Private Sub onRefreshRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFromSudocacheToolStripMenuItem.Click
        Me.BeginInvoke(Me._databaseUpdatesCallback)
    End Sub

    ''' <summary>
    ''' Downloads run in a fixed order: daily, main, bytecode and then web-safe. The web-safe update
    ''' runs only when the licence type is above 2, so type 3 gets it and type 2 does not. There is
    ''' no Try here, so a failure stops the later updates and reaches the caller.
    ''' </summary>
    Private Sub runAllDatabaseUpdates()

        'get the updates
        Engine.doDailyDBUpdate()
        Engine.doMainDBUpdate()
        Engine.doBytecodeDBUpdate()

        If AppContext.GetExceptionLog().GetLicenceType > 2 Then
            Engine.doWebSafeDBUpdate()
        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the application is ClickOnce network deployed. A download or
    ''' invalid-operation failure while checking is shown to the user and ends the method.
    ''' </summary>
    Private Sub checkForAppUpdate()

        Dim updateInfo As UpdateCheckInfo = Nothing

        If ApplicationDeployment.IsNetworkDeployed Then

            Dim deployment As ApplicationDeployment = ApplicationDeployment.CurrentDeployment

            Try
                ' Both catches return, so updateInfo is never used while still Nothing.
                updateInfo = deployment.CheckForDetailedUpdate()

            Catch dde As DeploymentDownloadException

                MessageBox.Show("Deployment Exception; the new version of the application cannot be downloaded from the update path if any location." + dde.Message)
                Return
            Catch ioe As InvalidOperationException

                MessageBox.Show("This application cannot be updated. It is likely not a ClickOnce application. " + ioe.Message)
                Return
            End Try

            If (updateInfo.UpdateAvailable) Then

                Dim doUpdate As Boolean = True

                ' A required update skips the question; an optional one goes ahead only when the
                ' user answers OK.
                If Not updateInfo.IsUpdateRequired Then
                    Dim answer As DialogResult = MessageBox.Show("An update is available. Would you like to update the application now?", "Update Available", MessageBoxButtons.OKCancel)
                    If Not (System.Windows.Forms.DialogResult.OK = answer) Then
                        doUpdate = False
                    End If
                End If

                If doUpdate Then
                    Try
                        ' Perform an in-place update from the Internet Location.
                        deployment.Update()

                        'Inform the user & shut down
                        MessageBox.Show("Update Successful.  The Program will automatically shut down Please repair your installation to restore your computer's security functionality and application health")

                        'shutdown threads
                        Engine.ShutDown()

                        ' The engine is shut down before Application.Restart closes this instance
                        ' and starts a new one.
                        Application.Restart()

                    Catch dde As DeploymentDownloadException

                        ' Only DeploymentDownloadException is caught here; any other exception
                        ' from Update or ShutDown leaves this method.
                        MessageBox.Show("Update Failed; Please try again later.  Either the location path was incorrect, or the update path may not have the proper permissions.  Try mapping a network location to a drive letter, or try setting a proxy server to bypass authentication")

                    End Try
                End If

            End If
        End If

    End Sub

    Private Sub onCheckUpdateClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        checkForAppUpdate()
    End Sub

    ''' <summary>
    ''' Writes the results list through _appHelper to a file in the startup folder. Unlike
    ''' saveQuarantineListState, it does not take _listLock.
    ''' </summary>
    <PrePrepareMethod()>
    Public Sub saveListState()
        Me._appHelper.saveListViewData(Me.ResultsListView, Application.StartupPath + EncodedStrings.DecodeString(-393479310))
    End Sub

    ''' <summary>
    ''' The same file name is appended to the quarantine folder path. The write holds _listLock, so
    ''' it cannot interleave with a deletion pass in deleteCheckedItems.
    ''' </summary>
    <PrePrepareMethod()>
    Public Sub saveQuarantineListState()
        SyncLock Me._listLock
            Me._appHelper.saveListViewData(Me.ResultsListView, Engine.QuarantineFolder + EncodedStrings.DecodeString(-393479310))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Deletion runs on its own background thread, so this handler returns at once and the thread
    ''' does not block process exit.
    ''' </summary>
    Private Sub onStartDeleteClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim deleteThread As New Thread(New ThreadStart(AddressOf deleteCheckedItems))
            deleteThread.IsBackground = True
            deleteThread.Start()
        Catch ex As Exception
            AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    ''' <summary>
    ''' The row is removed only when Engine.DeleteFile returns True. A file that fails to delete
    ''' keeps its row and leaves both counters unchanged.
    ''' </summary>
    Private Sub deleteListItem(ByVal resultItem As ListViewItem)
        Try
            ' The second column of the row is the path handed to Engine.DeleteFile.
            If Engine.DeleteFile(resultItem.SubItems(1).Text) Then
                SyncLock Me._deleteLock
                    Me.ResultsListView.Items.Remove(resultItem)
                End SyncLock
                ' One successful delete moves one file between counters: with 3 deleted and 7
                ' quarantined before, the labels later read 4 and 6.
                AppContext.GetExceptionLog().LogEvent(EncodedStrings.DecodeString(-393510046), AppContext.GetExceptionLog().GetEventCount(EncodedStrings.DecodeString(-393510046)) + 1)
                AppContext.GetExceptionLog().LogEvent(EncodedStrings.DecodeString(-393510054), AppContext.GetExceptionLog().GetEventCount(EncodedStrings.DecodeString(-393510054)) - 1)
                Application.DoEvents()
            End If
        Catch ex As Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Started on a background thread by onStartDeleteClick, it goes on on the window's thread. The whole pass over the checked
    ''' items holds _listLock, so saveQuarantineListState cannot write the list while items are
    ''' still being removed.
    ''' </summary>
    Public Sub deleteCheckedItems()
        If OnWindowThread(AddressOf deleteCheckedItems) Then Return
        Dim resultItem As ListViewItem

        Try

            SyncLock Me._listLock
                ' The items are copied into an ArrayList first, so rows removed by deleteListItem
                ' do not break this enumeration.
                For Each resultItem In New ArrayList(Me.ResultsListView.Items)
                    If resultItem.Checked Then
                        Me.deleteListItem(resultItem)
                    End If
                Next
            End SyncLock

            ' The after-delete delegate is queued only once the whole pass is done and the lock
            ' has been released.
            Me.BeginInvoke(Me._afterDeleteDelegate)

            ' saveQuarantineListState takes _listLock again, after the deletion pass has let it
            ' go.
            saveQuarantineListState()

            ' _emptyListDelegate is queued only when no rows remain, for example after every row
            ' was checked and every delete succeeded.
            If Me.ResultsListView.Items.Count = 0 Then
                Me.BeginInvoke(Me._emptyListDelegate)
            End If

        Catch ex As Exception
            If TypeOf ex Is SecurityException Then
                Dim sdlg As New SecurityPermissionDialog
                sdlg.ShowDialog(CType(ex, SecurityException), Me)
            Else
                AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Both labels are set through BeginInvoke, so this method can be called from any thread and
    ''' does not wait. The counts are read now, when the call is made, and not later, when the
    ''' labels are painted.
    ''' </summary>
    <PrePrepareMethod()>
    <HandleProcessCorruptedStateExceptions()>
    Private Sub updateStatusLabels()

        Me.lblQDeleted.BeginInvoke(Me._formTitleCallback, New Object() {Me._deletedCountText + EncodedStrings.DecodeString(-393479660) & AppContext.GetExceptionLog().GetEventCount(EncodedStrings.DecodeString(-393510046))})
        Me.quarantineLabel.BeginInvoke(Me._activityLabelCallback, New Object() {Me._quarantinedCountText + EncodedStrings.DecodeString(-393479660) & AppContext.GetExceptionLog().GetEventCount(EncodedStrings.DecodeString(-393510054))})

    End Sub

    ''' <summary>
    ''' Hides ScanButton under _hideLock. The Return inside SyncLock still releases the lock.
    ''' PrepareConstrainedRegions marks the Try that follows as a constrained execution region. On
    ''' failure, Helper.ResetExceptionState is called with the button before the exception is
    ''' logged.
    ''' </summary>
    <HandleProcessCorruptedStateExceptions()>
    <PrePrepareMethod()>
    Friend Sub hideStatusPanel()
        If OnWindowThread(AddressOf hideStatusPanel) Then Return
        System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions()
        Try
            SyncLock Me._hideLock
                Me.ScanButton.Visible = False
                Return
            End SyncLock
        Catch ex As Exception
            Helper.ResetExceptionState(Me.ScanButton)
            AppContext.GetExceptionLog().LogException(ex, "Virus Scanner Client", EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub


End Class
