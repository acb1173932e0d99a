' Lists the saved report files from the application's report folder and shows the contents of the
' selected one. On form load, the file list is filled; each item shows the file name without its
' extension and carries the full path in its Tag. Selecting an item clears the detail list and has
' the helper fill it from that path. Failures in each step are logged instead of being raised.
Imports System.IO

Friend NotInheritable Class ReportBrowserForm
    ''' <summary>
    ''' Read once when the form is constructed, so this instance does not see later changes to the
    ''' folder setting.
    ''' </summary>
    Private reportFolder As String = AppContext.Instance.ReportFolder
    Private reportHelper As BELRITECPCMed.Helper = New BELRITECPCMed.Helper()

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub ReportBrowserForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Control.CheckForIllegalCrossThreadCalls = False
        ' Marks the following Try as a constrained execution region, alongside the
        ' PrePrepareMethod attribute on the method.
        System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions()
        Try
            LoadReportFiles()
        Catch ex As Exception
            AppContext.Instance.Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Public Sub LoadReportFiles()
        System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions()
        Try
            ' A missing folder leaves the list empty rather than raising. Existing items are not
            ' cleared, so each call appends.
            If Directory.Exists(reportFolder) Then
                For Each reportPath As String In Directory.GetFiles(reportFolder)
                    ' The item text is the bare file name for display; the Tag keeps the full path
                    ' used when the item is selected.
                    FileNameListView.Items.Add(Path.GetFileNameWithoutExtension(reportPath)).Tag = reportPath
                Next
            End If
        Catch ex As Exception
            AppContext.Instance.Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub

    <System.Runtime.ConstrainedExecution.PrePrepareMethod()> _
    Private Sub FileNameListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileNameListView.SelectedIndexChanged
        System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions()
        Try
            ' Clearing first means an empty selection leaves the detail list blank.
            ReportListView.Items.Clear()
            If FileNameListView.SelectedItems.Count > 0 Then
                reportHelper.loadListViewData(ReportListView, FileNameListView.SelectedItems(0).Tag.ToString())
            End If
        Catch ex As Exception
            AppContext.Instance.Log(ex, EncodedStrings.DecodeString(-393505632), EventLogEntryType.Information, EncodedStrings.DecodeString(-393505657))
        End Try
    End Sub
End Class
