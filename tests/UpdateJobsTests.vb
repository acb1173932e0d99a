Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BELRITEC.AntiVirus
Imports Xunit

' One window for the update and schedule jobs, its definitions in a folder of its own.
Public Class UpdateFormFixture
    Implements IDisposable
    ''' <summary>
    ''' Built by the field initializer, before the constructor's body runs.
    ''' </summary>
    Friend ReadOnly Form As New MainForm()
    ''' <summary>
    ''' A GUID in "N" format makes the folder unique to each run, so definitions from other runs
    ''' can't reach it.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "upd-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Form.Show()
        ' The condition is always false, so this always waits the full 3 seconds for start-up
        ' before settings are changed.
        Pump(Function() False, 3)
        ' The engine and the program updater both point to the loopback server on port 8765; every
        ' download test expects files from it.
        Form.Engine.DefinitionsFolder = Folder
        Form.Engine.UpdateServerUrl = "http://127.0.0.1:8765/"
        Form.appUpdater.UpdateUrl = Form.Engine.UpdateServerUrl
        Form.TabControl1.SelectedTab = Form.TabPage7
        Application.DoEvents()
    End Sub

    ' Pumps the window until done or the seconds pass.
    Public Shared Function Pump(ByVal done As Func(Of Boolean), ByVal seconds As Double) As Boolean
        ' Unlike SettingsJobsTests.Pump it sleeps 20 ms between passes, may not pump at all if
        ' done already holds, accepts fractional seconds and returns the final state of done for
        ' the caller to assert.
        Dim until = Now.AddSeconds(seconds)
        While Now < until AndAlso Not done()
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The tray icon is hidden before disposal, then the definitions folder is deleted
        ' recursively with whatever the tests downloaded.
        Form.MainIcon.Visible = False
        Form.Dispose()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>
''' All tests share one window and one definitions folder, so each first deletes the files it
''' expects to be downloaded.
''' </summary>
Public Class UpdateJobsTests
    Implements IClassFixture(Of UpdateFormFixture)
    Private ReadOnly f As UpdateFormFixture
    Private ReadOnly form As MainForm

    Public Sub New(ByVal fixture As UpdateFormFixture)
        f = fixture
        form = fixture.Form
    End Sub

    ' A definitions file carries in its first line's sixth field the MD5 of all it holds after its first 512 bytes: both
    ' checks accept it, also while another reader holds it open, and a changed last byte fails them.
    <Fact>
    Public Sub DefinitionFileChecksHashAllButTheHeader()
        ' The body is everything after the 512-byte header; its MD5 goes into the sixth
        ' colon-separated field.
        Dim defs = Path.Combine(EngineTests.TestFolder(), "defs.dat"), body = Text.Encoding.ASCII.GetBytes("signatures" & vbLf & "last")
        ' The text is padded to 512 characters before ASCII encoding, giving a 512-byte header as
        ' long as the line is shorter than that.
        Dim header = Text.Encoding.ASCII.GetBytes(("v:1:2:3:4:" & New BELRITECPCMed.Helper().GetMD5Hash(body) & vbLf).PadRight(512))
        File.WriteAllBytes(defs, header.Concat(body).ToArray())
        ' A reader holding the file open with FileShare.Read checks that both methods can still
        ' open it for reading.
        Using reader As New FileStream(defs, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.True(form.IsFileHashValid(defs) And form.VerifyDB(defs))
        End Using
        ' Turns the final "t" into "X", so the stored MD5 no longer matches the body.
        body(body.Length - 1) = AscW("X"c)
        File.WriteAllBytes(defs, header.Concat(body).ToArray())
        Assert.False(form.IsFileHashValid(defs) Or form.VerifyDB(defs))
    End Sub

    <Fact>
    Public Sub DailyUpdateButtonMovesItsBarAndTheNewSignatureDetects()
        Dim sample = Path.Combine(f.Folder, "sample.txt")
        File.WriteAllText(sample, "update-only test signature")
        ' Deleting 1.dat and reloading ensures the sample is not detected until the daily update
        ' brings the signature back.
        File.Delete(Path.Combine(f.Folder, "1.dat"))
        form.Engine.LoadDefinitions()
        Assert.Null(form.Engine.ScanFile(sample))
        form.TextBox12.Clear()
        ' Button21 runs the daily update; completion is seen in the log text, then the bar and its
        ' label must read 100.
        form.Button21.PerformClick()
        Assert.True(UpdateFormFixture.Pump(Function() form.TextBox12.Text.Contains("version 2 of"), 10))
        Assert.Equal(100, form.ProgressBar1.Value)
        Assert.StartsWith("100", form.Label35.Text)
        Assert.True(form.TextBox12.Text.Contains("version 2 of"), form.TextBox12.Text)
        Assert.Equal("Update-Test-Signature", form.Engine.ScanFile(sample))
    End Sub

    <Fact>
    Public Sub MainBytecodeAndSafeBrowsingButtonsFetchTheirDatabases()
        For Each name In {"0.dat", "2.dat", "3.dat"}
            File.Delete(Path.Combine(f.Folder, name))
        Next
        ' Each click starts its bar again from 0.
        For Each job In {Tuple.Create(form.Button19, form.ProgressBar2, "0.dat"), Tuple.Create(form.Button39, form.ProgressBar2, "2.dat"), Tuple.Create(form.Button40, form.ProgressBar1, "3.dat")}
            job.Item1.PerformClick()
            Assert.Equal(0, job.Item2.Value)
            Assert.True(UpdateFormFixture.Pump(Function() job.Item2.Value = 100 AndAlso File.Exists(Path.Combine(f.Folder, job.Item3)), 10), job.Item3)
        Next
    End Sub

    ' The Update definitions link runs the same updates.
    <Fact>
    Public Sub TrayUpdateMenuAndLinkRunAllUpdatesButSafeBrowsingUnlicensed()
        ' The tray menu item and the clearDefinitions link are both triggered; the link's click
        ' goes through reflection as elsewhere.
        For Each update In New Action() {Sub() form.AddFromSudocacheToolStripMenuItem.PerformClick(), Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.clearDefinitions, {New LinkLabelLinkClickedEventArgs(form.clearDefinitions.Links(0))})}
            For Each name In {"2.dat", "3.dat"}
                File.Delete(Path.Combine(f.Folder, name))
            Next
            update()
            Assert.True(UpdateFormFixture.Pump(Function() File.Exists(Path.Combine(f.Folder, "2.dat")), 30))
            ' With licence status 0 the safe-browsing file 3.dat is not fetched, even after 2.dat
            ' has arrived.
            Assert.False(File.Exists(Path.Combine(f.Folder, "3.dat")))
        Next
    End Sub

    <Fact>
    Public Sub StoppedServerFailsAfterTheChosenAttemptsWithoutACrash()
        ' The attempt count comes from NumericUpDown1; checking CheckBox2 replaces it with -1, and
        ' unchecking brings back 2.
        form.NumericUpDown1.Value = 2
        form.CheckBox2.Checked = True
        Assert.Equal(-1, form.Engine.DownloadAttempts)
        form.CheckBox2.Checked = False
        Assert.Equal(2, form.Engine.DownloadAttempts)
        ' The update is pointed at port 1 on loopback, where it is expected to fail; the Finally
        ' restores the working address.
        form.Engine.UpdateServerUrl = "http://127.0.0.1:1/"
        Try
            form.Button21.PerformClick()
            Assert.True(UpdateFormFixture.Pump(Function() form.TextBox12.Text.Contains("failed after 2 attempts"), 10), form.TextBox12.Text)
        Finally
            form.Engine.UpdateServerUrl = "http://127.0.0.1:8765/"
        End Try
    End Sub

    ' The server's answer is shown, and so are a server that is down and a version it can't read.
    <Fact>
    Public Sub ProgramUpdateLinkShowsTheServersAnswerOrThatItIsDown()
        Dim captions As New List(Of String)
        ' Each answer appears in a modal dialog; the timer records its caption and closes it so
        ' the next click can run.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    ' Walks OpenForms backwards because closing a form removes it
                                    ' from the collection.
                                    For i = Application.OpenForms.Count - 1 To 0 Step -1
                                        If Application.OpenForms(i).Modal Then
                                            captions.Add(Application.OpenForms(i).Text)
                                            Application.OpenForms(i).Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Dim damaged = EngineTests.TestFolder()
        File.WriteAllText(Path.Combine(damaged, "version.txt"), "one point two")
        ' The three addresses are the working server, an unreachable port and a local folder whose
        ' version.txt can't be read as a version.
        For Each url In {form.Engine.UpdateServerUrl, "http://127.0.0.1:1/", New Uri(damaged).AbsoluteUri}
            form.appUpdater.UpdateUrl = url
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.LinkLabel2, {New LinkLabelLinkClickedEventArgs(form.LinkLabel2.Links(0))})
        Next
        closer.Stop()
        form.appUpdater.UpdateUrl = form.Engine.UpdateServerUrl
        ' Each of the three cases must have shown exactly one dialog captioned Update.
        Assert.Equal({"Update", "Update", "Update"}, captions)
    End Sub

    <Fact>
    Public Sub ScheduleControlsAreKeptAndTheUpdateTimerRunsAllUpdatesBehindTheLicence()
        ' The selections must reach the settings store at once, without saving.
        form.ComboBox2.SelectedItem = "45"
        form.FoundHereCombo.SelectedItem = "Weekly"
        Assert.Equal(45, BELRITEC.AntiVirus.My.MySettings.Instance().DefinitionUpdates)
        Assert.Equal("Weekly", BELRITEC.AntiVirus.My.MySettings.Instance().CompleteSystemScanPeriod)
        File.Delete(Path.Combine(f.Folder, "3.dat"))
        ' Licence status 3 lets the timed update fetch 3.dat; it is reset in the Finally.
        AppContext.Instance.LicenceStatus = 3
        Try
            ' The event fires about 100 ms from now and repeats hourly, so within the test only
            ' its first run matters.
            form.seUpdateTimer.AddEvent(Now.AddMilliseconds(100), TimeSpan.FromHours(1))
            Assert.True(UpdateFormFixture.Pump(Function() File.Exists(Path.Combine(f.Folder, "3.dat")), 30))
        Finally
            AppContext.Instance.LicenceStatus = 0
        End Try
    End Sub

    <Fact>
    Public Sub ScheduledScanStartsAndAFailingJobReachesTheErrorHandler()
        Dim log As New Text.StringBuilder()
        ' The lock guards the builder because log messages may arrive from another thread while
        ' the test thread reads it.
        AddHandler form.Engine.MessageLogged, Sub(m)
                                                  SyncLock log
                                                      log.Append(m)
                                                  End SyncLock
                                              End Sub
        ' This extra handler throws, so the log must show the error handler catching the failure
        ' without ending the run.
        AddHandler form.seScheduleTimer.Elapsed, Sub(s, e) Throw New InvalidOperationException("scheduled job failed")
        ' A stopped engine refuses the scan it is asked for, so no drive is walked here.
        form.Engine.StopEngine()
        ' The scan is prepared first: the previous results are cleared.
        form.ListView6.Items.Add("previous result")
        ' The weekly scan fires about 100 ms from now; the test waits up to 5 seconds for both the
        ' failure text and the refusal.
        form.seScheduleTimer.AddEvent(Now.AddMilliseconds(100), TimeSpan.FromDays(7))
        Assert.True(UpdateFormFixture.Pump(Function() log.ToString().Contains("scheduled job failed") AndAlso log.ToString().Contains("the scan is refused"), 5), log.ToString())
        ' Clearing the old results comes before the engine's refusal, so ListView6 is empty even
        ' though no scan ran.
        Assert.Empty(form.ListView6.Items)
    End Sub
End Class
