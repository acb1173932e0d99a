' Wires MainForm's option checkboxes, report lists and progress reporting to the scan Engine and
' the operating system. Checkbox handlers copy their state into Engine properties, then either
' persist it or reject it. The report list handlers pass the selected item's text to
' OpenReportFile, which rebuilds a file name from it and hands that to Process.Start.
' ReportProgress advances the engine's progress, speaks a message and posts status text to a label
' through BeginInvoke with a delegate. The nested UpdateChecker needs its Updater assigned before
' RunUpdateCheck is called, and the delegate types give typed signatures for cross-thread calls
' like this one.
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub PreFilterCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' The engine value is set before saving, so SaveEngineOptions persists the checkbox's new
        ' state.
        Engine.PreFilterFiles = PreFilterCheckBox.Checked
        SaveEngineOptions()
    End Sub

    Private Sub ReportProgress(ByVal message As String)
        ' Passes one more than the bar's current value, so each report moves progress one step
        ' past what the bar shows.
        Engine.UpdateProgress(CLng(ScanProgressBar.Value + 1))
        Engine.Speak(_progressSpeechText & EncodedStrings.DecodeString(-393507244) & message)
        ' BeginInvoke posts the text to the label's thread without waiting, so this method can be
        ' called from a worker thread.
        lblScanStatusAlert.BeginInvoke(_statusTextCallback, New Object() {SpeechPrefix & EncodedStrings.DecodeString(-393479660) & BuildDriveList()})
    End Sub

    Private Sub ConserveMemoryCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _conserveMemoryCheckBox.CheckedChanged
        ' The engine gets the new state first. If the check below rejects it, unchecking the box
        ' raises this handler again, which sets the engine back to False.
        Engine.ConserveMemory = ConserveMemoryCheckBox.Checked
        ' When the value from AppContext is below 2, checking is refused: the warning is attached
        ' to the box and the box is unchecked.
        If CInt(AppContext.awj().avq()) < 2 And ConserveMemoryCheckBox.Checked Then
            MainErrorProvider.SetError(ConserveMemoryCheckBox, ScanModeWarning)
            ConserveMemoryCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Expects at least one selected item; the item's text is parsed in OpenReportFile.
    ''' </summary>
    Private Sub OnReportItemActivated(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenReportFile(ReportFilesListView.SelectedItems(0).Text)
    End Sub

    ''' <summary>
    ''' Drops the first space-separated word of the item text and rejoins the remaining words with a
    ''' separator. For example, the words A, b and c give b, then the separator, then c. Text with
    ''' only one word leaves fileName empty. Any failure, including one from Process.Start, is
    ''' logged rather than raised.
    ''' </summary>
    Private Sub OpenReportFile(ByVal itemText As String)
        Dim parts As String()
        Dim fileName As String
        Dim i As Integer
        Try
            parts = itemText.Split(New Char() {" "c})
            fileName = String.Empty
            For i = 1 To parts.Length - 1
                If Not String.IsNullOrEmpty(fileName) Then
                    fileName = fileName & EncodedStrings.DecodeString(-393538606) & parts(i)
                Else
                    fileName = parts(i)
                End If
            Next
            ' The rebuilt name is wrapped in a fixed prefix and suffix before the operating system
            ' is asked to open it.
            Process.Start(EncodedStrings.DecodeString(-393539014) & fileName & EncodedStrings.DecodeString(-393504393))
        Catch ex As Exception
            AppContext.Instance.Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    Private Sub OnReportItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenReportFile(ResultsListView.SelectedItems(0).Text)
    End Sub

    Private Sub OnFormShown(ByVal state As Object)
        ' When OnWindowThread returns True, the call is handed on through the lambda, so
        ' LoadSettings runs only in the call where it returns False.
        If OnWindowThread(Sub() OnFormShown(state)) Then Return
        LoadSettings()
    End Sub

    Friend NotInheritable Class UpdateChecker
        ''' <summary>
        ''' Must be assigned before RunUpdateCheck, which calls it directly.
        ''' </summary>
        Public Updater As BELRITEC.AppUpdater.AppUpdater

        Public Sub RunUpdateCheck()
            Updater.CheckForUpdates()
        End Sub
    End Class

    Public Delegate Sub RefreshHandler()
    Private Delegate Sub DragDropCallback(ByVal sender As Object, ByVal e As DragEventArgs)
    Private Delegate Sub InitializeCallback(ByVal text As String, ByVal flag As Boolean)
    Private Delegate Sub StatusTextCallback(ByVal text As String)
    Private Delegate Sub SpeakFileScannedCallback(ByVal text As String)
    Public Delegate Sub ProcessListCallback()
    Private Delegate Sub AnnounceScanStatusCallback(ByVal text As String)
    Private Delegate Sub ShieldVisibleCallback(ByVal enabled As Boolean)
    Private Delegate Sub HostInfoTextCallback(ByVal text As String)
    Private Delegate Sub TitleWithVersionCallback()
    Private Delegate Sub LoadLogoCallback()
    Public Delegate Sub UpdateHandler()
    Public Delegate Sub UpdateStatusCallback(ByVal text As String)
    Private Delegate Sub DownloadStatusCallback(ByVal text As String)
    Private Delegate Sub WebUpdateStatusCallback(ByVal text As String)
    Private Delegate Sub WebDownloadStatusCallback(ByVal text As String)
    Private Delegate Sub ReportProgressCallback(ByVal text As String)
    Private Delegate Sub ErrorSoundCallback(ByVal text As String)
    Private Delegate Sub EndSoundCallback(ByVal text As String)
    Private Delegate Sub MarkSpeakPendingCallback(ByVal text As String)
    Private Delegate Sub ReportStartedCallback(ByVal text As String)
    Private Delegate Sub DatabaseUpdatesCallback()
    Public Delegate Sub AfterDeleteDelegate()
    Public Delegate Sub EmptyListDelegate()
    Private Delegate Sub ActivityLabelCallback(ByVal text As String)
    Private Delegate Sub FormTitleCallback(ByVal text As String)
    Public Delegate Sub PauseCallback()
    Public Delegate Sub ExitCallback()
    Private Delegate Sub ElapsedLabelCallback()
    Private Delegate Sub FileCountLabelCallback()
    Private Delegate Sub ScanRateLabelCallback()
    Private Delegate Sub ProgressHandler(ByVal value As Integer)
    Private Delegate Sub ScanStatusCallback(ByVal index As Integer)
    Private Delegate Sub DetailHandler(ByVal text As String)
    Private Delegate Sub TrayTextCallback()
End Class
