Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Global Class Properties"
    Dim aoThread As Threading.Thread
    'Declare the SCAN REPORTs name for the Reporting task
    Dim ScanReportName As String
    Dim TheScanResultFileName As String

    'Declare a variable to hold the branded Files
    'which is used in the Report
    Dim sRebrandedFilesCaption As String
    'Declare a variable to hold the branded Duration
    'which is used in the Report
    Dim sRebrandedDurationCaption As String
    'Declare a variable to hold the rebranded 'File Types
    'Scanned" description (check the locstrings.vb file)
    'which is used in the Window Title bar and the Report
    Dim sRebrandedScanConfigText As String
    'Declare a variable to hold the Scan Status text.
    'If a new user interface language is implemented the
    'default text for "idle" (BR0002) will reflect the
    'new language
    Dim sRebrandedStatusIdleText As String
    'Declare a variable to hold the branded Threats
    'which is used in the Report
    Dim sRebrandedThreatsCaption As String
#End Region

    'Start or stop the scan depending on the button's Tag
    Private Sub btScan_Click()

        ' Tag must hold "0" (idle) or "1" (running). Any other value matches neither case and the
        ' click does nothing.
        Select Case btScan.Tag

            Case "0"
                Scanner.StartScan()
                'Mark the button as running
                btScan.Tag = "1"


                btScan.Text = "Stop"

                'Scan button Text changed to say STOP BR0000
                'btScan.Tag = 1 corresponds to Stop, STOP must
                'be displayed
                btScan.Text = sRebrandedThreatsCaption

                btScanCaption.Enabled = True
                ' Results are cleared on start so the report saved on stop holds only this run's
                ' entries.
                lstResults.Items.Clear()

            Case "1"
                Scanner.AbortScan()
                btScan.Tag = "0"

                'Change the Stop caption to Scan caption
                btScan.Text = "Scan"

                'Scan button Text changed to say SCAN BR0000
                'btScan.Tag = 0 corresponds to Scan which is the
                'default status there is no Tag number for the 'status
                btScan.Text = sRebrandedStatusIdleText

                btScanCaption.Enabled = False


                'Save the current result list
                If lstResults.Items.Count > 0 Then
                    ' ScanReportName is joined with no separator, so a folder prefix must already
                    ' end in one. The stamp is 24-hour with one-second resolution, so two stops in
                    ' the same second build the same name.
                    TheScanResultFileName = ScanReportName & "Scan_Report_Results_" & Now.ToString("yyyyMMdd_HHmmss") & ".csv"

                    Call _appHelper.saveListViewData(lstResults, TheScanResultFileName)
                    DisplayScanReport(TheScanResultFileName)

                End If

        End Select

    End Sub


#Region "Navigational functions"
    ''' <summary>
    ''' Launch the scanreport, *.csv and open it with notepad
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DisplayScanReport(ByVal strScanReportName As String)
        ' A failure to start the editor is only logged; the caller is not told.
        Try
            System.Diagnostics.Process.Start("notepad.exe", """" & strScanReportName & """")

        Catch ex As Exception

            My.Application.STARTUP_CORE2LOG(ex.ToString, _
                EventLogConstants.Application, _
                         EventLogEntryType.Information, _
                         ControlIDConstants.AntivirusCoreSource)
        End Try
    End Sub

#End Region

    Public Sub playSubSonarSound()
        Dim player As New System.Media.SoundPlayer( _
                     SoundResources.SubSonar)
        ' Unlike the other sound helpers this one loops instead of playing once, and the player is
        ' not kept after the method returns.
        player.PlayLooping()
    End Sub
    Public Sub playSubDiveSound()
        Dim player As New System.Media.SoundPlayer( _
                     SoundResources.SubDive)
        player.Play()
    End Sub
    Public Sub playBugleSound()
        Dim player As New System.Media.SoundPlayer( _
                     SoundResources.Bugle)
        player.Play()
    End Sub
    Public Sub playBuzzerSound()
        Dim player As New System.Media.SoundPlayer( _
                     SoundResources.Buzzer)
        player.Play()
    End Sub

    'Scan the program folder
    Public Sub ScanProgramFolder()
        Scanner.ScanPath("%PROGRAMFILES%\Belritec")
    End Sub


    ''' <summary>
    ''' Prepends the scan start time to the status text
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrependScanStartTime()
        ' The newest line goes on top. DoEvents lets the label repaint mid-scan but also runs
        ' other queued events, so handlers can re-enter here.
        LABEL_SCANTEXT.Text = "Scanning Started: " & Now.ToString & vbCrLf & LABEL_SCANTEXT.Text
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Prepends the scan stop time to the status text
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrependScanStopTime()
        LABEL_SCANTEXT.Text = "Scanning Stopped : " & Now.ToString & vbCrLf & LABEL_SCANTEXT.Text
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Handles the item progress, updating
    ''' the status text
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cScanner_OnItemProgress(ByVal ItemName As String)
        LABEL_FolderName.Text = ItemLabelConstants.Scanning + ItemName
        LABEL_FolderName.Text = sRebrandedScanConfigText & ItemLabelConstants.Scanning & ItemName

        'Increment progress bar (From Prog Bar User Control)
        Scanner.UpdateProgress(PROGRESSBAR_1.Value + 1)
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Handles the queue filter, adding new
    ''' files to be scanned to the list
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cScanner_OnQueueFilter(ByRef Sender As Object, ByRef e As System.IO.FileSystemEventArgs) Handles Engine.OnQueueFilter
        Dim lstItem As ListViewItem
        Try
            ' The list is wiped, not trimmed, once it passes 500. At the 501st entry it clears,
            ' and the new item becomes the only one, so at most 501 rows show.
            If lstFileEvents.Items.Count > 500 Then
                lstFileEvents.Items.Clear()
            End If
            lstItem = lstFileEvents.Items.Add(e.FullPath)
            lstItem.SubItems.Add(e.ChangeType.ToString)
            lblQueueCount.Text = ItemLabelConstants.FilesToScan & Scanner.FileScanQue.Count.ToString
            lblQueueCount.Text = sRebrandedFilesCaption & ItemLabelConstants.FilesToScan & Scanner.FileScanQue.Count.ToString
            Application.DoEvents()
        Catch ex As Exception
            ' Any failure is dropped silently: the event is not listed and nothing is logged.
            Err.Clear()
        End Try
    End Sub


    ''' <summary>
    ''' Search the scan queue for the given element
    ''' </summary>
    ''' <param name="strElement"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindFileToMonitorInList(ByVal strElement As String) As Boolean
        Dim FindEntry As String
        ' Returns False, the function's default, when the queue is empty or holds no equal entry.
        For Each FindEntry In Scanner.FileScanQue
            If FindEntry = strElement Then
                FindFileToMonitorInList = True
                Exit For
            End If
        Next
    End Function


    ''' <summary>
    ''' Called when an antivirus scan is completed.
    ''' Collects the results of the scan and fills the
    ''' cScanner GUI user control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cScanner_OnScanComplete() Handles Engine.OnScanComplete
        lstMemoryProcess.Items.Clear()

        LABEL_SCANTEXT.Text = String.Empty

        Scanner.scan()

        'Display the results of the scan
        lblScanDuration.Text = ItemLabelConstants.Stopped & Scanner.Duration.ToString
        lblScanDuration.Text = sRebrandedDurationCaption & ItemLabelConstants.Stopped & Scanner.Duration.ToString

        ShowMemoryProcess()
        ' Scanner exceptions are logged one by one only after the duration and process list are
        ' shown.
        For Each MyException As Exception In Scanner.Exceptions
            My.Application.STARTUP_CORE2LOG(MyException.ToString, _
                EventLogConstants.Application, _
                         EventLogEntryType.Information, _
                         ControlIDConstants.AntivirusCoreSource)
        Next

    End Sub


    Private Sub btCleanUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCleanUp.Click
        CleanUpThreats()
    End Sub

    ''' <summary>
    ''' Removes suspicious programs, files and viruses determined by
    ''' the scanner and the quarantine database
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CleanUpThreats()


        ' Cleaning runs unless both the registration check and the days-left check fail. And,
        ' unlike AndAlso, always evaluates both sides, so the server check runs every time.
        If Not My.Application.GetServerRegistrationStatus(My.Settings.RegCode) _
            And Not My.Application.bRegistrationDaysLeft Then

            mainTabControl.SelectedTab = tabRegistration
        Else
            Scanner.Clean()
            ShowMemoryProcess()
        End If
    End Sub


    Public Sub NewMessage(ByVal Message As String)
        LABEL_SCANTEXT.Text = Message & vbCrLf & LABEL_SCANTEXT.Text
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Set the Progress Bar value and the lbltext
    ''' in the maxq window
    ''' </summary>
    ''' <param name="Start"></param>
    ''' <param name="totalProcesses"></param>
    ''' <remarks></remarks>
    Public Sub SetProgressBar(ByVal Start As Long, ByVal totalProcesses As Long)
        ' totalProcesses must be at least 1. With 0, Maximum drops below Minimum, which pulls
        ' Minimum down to 0, and then setting Value to 1 throws. A Long above Integer.MaxValue
        ' overflows on assignment.
        PROGRESSBAR_1.Minimum = 1
        PROGRESSBAR_1.Maximum = totalProcesses
        PROGRESSBAR_1.Step = 1
        PROGRESSBAR_1.Value = 1
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Update the progressbarMaxq
    ''' </summary>
    ''' <param name="Counter"></param>
    ''' <remarks></remarks>
    Public Sub UpdateProgress(ByVal Counter As Long)
        ' Counter is not read. Each call advances by Step (1), so the bar counts calls, and
        ' PerformStep stops at Maximum.
        PROGRESSBAR_1.PerformStep()
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Show all the current memory process and attach the infos 
    ''' to the list view.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowMemoryProcess()

        lstMemoryProcess.Items.Clear()
        Dim ThisProc As Process
        Dim tmpItem As ListViewItem

        ' This is a snapshot; processes started after this call are not listed until the next
        ' refresh.
        Dim lstProcess As Process() = System.Diagnostics.Process.GetProcesses
        For Each ThisProc In lstProcess
            ' A process that ends while it is listed is left out.
            If ThisProc.HasExited Then Continue For
            tmpItem = lstMemoryProcess.Items.Add(ThisProc.ProcessName)
            ' The Process object is kept on the item so later handlers can act on the row.
            tmpItem.Tag = ThisProc
            ' Sub-items fill columns in order, so this sequence must match the list view's column
            ' headers. Values are raw byte counts.
            tmpItem.SubItems.Add(CStr(ThisProc.Id))
            tmpItem.SubItems.Add(ThisProc.VirtualMemorySize64.ToString)
            tmpItem.SubItems.Add(CType(ThisProc.NonpagedSystemMemorySize64, String))
            tmpItem.SubItems.Add(CType(ThisProc.PagedMemorySize64, String))
            tmpItem.SubItems.Add(CType(ThisProc.PagedSystemMemorySize64, String))
            tmpItem.SubItems.Add(CType(ThisProc.PeakPagedMemorySize64, String))
            tmpItem.SubItems.Add(CType(ThisProc.PeakVirtualMemorySize64, String))
            tmpItem.SubItems.Add(CType(ThisProc.PeakWorkingSet64, String))
            tmpItem.SubItems.Add(CType(ThisProc.PrivateMemorySize64, String))
            tmpItem.SubItems.Add(CType(ThisProc.WorkingSet64, String))

            ' Yielding once per process keeps the window responsive when many processes are
            ' listed.
            My.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Scans the first file when files are dragged and
    ''' dropped into our antivirus GUI
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MainForm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'Trap Drag and Drop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim droppedFiles As Array
            droppedFiles = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first dropped file is scanned; the rest are ignored.
            Scanner.ScanFile(droppedFiles.GetValue(0).ToString)
        End If
    End Sub

    ''' <summary>
    ''' Set the drop effect when DragOver happens
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MainForm_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag is accepted whatever its data; DragDrop then ignores anything that isn't a
        ' file drop.
        e.Effect = DragDropEffects.Move
    End Sub


    ''' <summary>
    ''' Control what happens when the form closes, either 
    ''' cancel the closing or shut the scanner down
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            'Cancel any closing that the user did not start
            If e.CloseReason <> CloseReason.UserClosing Then
                e.Cancel = True
            Else
                If Not IsNothing(aoThread) AndAlso aoThread.IsAlive Then
                    aoThread.Abort()
                End If
                ' The form is hidden before shutdown so the window disappears while the scanner
                ' stops.
                Me.Hide()


                'Set the RelEditDialog key/val pair to 0 to indicate closure
                My.Application.RelEditDialog = "0"

                Scanner.ShutDown()

            End If

        Catch ex As Exception
            My.Application.STARTUP_CORE2LOG(ex.Message, _
                EventLogConstants.Application, _
                         EventLogEntryType.Information, _
                         ControlIDConstants.AntivirusCoreSource)

        Finally
            ' Finally runs on every closing attempt: a refused one leaves the scanner running, and
            ' after a user close this second ShutDown finds it stopped already.
            Try
                If Scanner IsNot Nothing AndAlso Not e.Cancel Then
                    Scanner.ShutDown()
                End If
            Catch ex As Exception
                My.Application.STARTUP_CORE2LOG(ex.Message, _
                  EventLogConstants.Application, _
                           EventLogEntryType.Information, _
                           ControlIDConstants.AntivirusCoreSource)
            End Try
        End Try

    End Sub
End Class
