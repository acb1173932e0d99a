Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Xunit

Public Class OutsidePartsTests

    <Fact>
    Public Sub ScheduleTimerRaisesAtTheScheduledTimeAndNotBefore()
        Dim timer As New Schedule.ScheduleTimer()
        Dim fired As New ManualResetEvent(False)
        Dim at As DateTime
        AddHandler timer.Elapsed, Sub(s, e)
                                      at = DateTime.Now
                                      fired.Set()
                                  End Sub
        ' The first firing is 1.5 s away and the job repeats hourly, so only one firing can fall
        ' within the test.
        Dim start = DateTime.Now.AddSeconds(1.5)
        timer.AddEvent(start, TimeSpan.FromHours(1))
        ' Nothing may fire in the first second, and one firing must arrive within the next three;
        ' the time the handler records must not be earlier than the scheduled start.
        Assert.False(fired.WaitOne(1000))
        Assert.True(fired.WaitOne(3000))
        Assert.True(at >= start)
        ' ClearJobs removes the hourly job so it cannot fire during later tests.
        timer.ClearJobs()
    End Sub

    <Fact>
    Public Sub ScheduleTimerReportsAThrowingHandler()
        Dim timer As New Schedule.ScheduleTimer()
        Dim reported As New ManualResetEvent(False)
        Dim err As Exception = Nothing
        ' The Elapsed handler throws, and the test expects the timer to raise Error carrying that
        ' same exception.
        AddHandler timer.Elapsed, Sub(s, e) Throw New InvalidOperationException("job failed")
        AddHandler timer.Error, Sub(s, e)
                                    err = e.Error
                                    reported.Set()
                                End Sub
        timer.AddEvent(DateTime.Now.AddMilliseconds(200), TimeSpan.FromHours(1))
        Assert.True(reported.WaitOne(3000))
        Assert.Equal("job failed", err.Message)
        timer.ClearJobs()
    End Sub

    <Fact>
    Public Sub LicenceServiceRefusesAKey()
        ' This sample key is refused, and authorizing this machine's code does not return
        ' ADP_AUTHORIZED.
        Assert.False(LicenseServer.ActivateProduct("AAAA-BBBB-CCCC-DDDD"))
        Assert.NotEqual(Activation.ActivationResult.ADP_AUTHORIZED, Activation.Authorize(Activation.GetMachineCode()))
    End Sub

    <Fact>
    Public Sub AppUpdaterReportsANewerVersionOnlyWhenOffered()
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        ' Binding to port 0 lets the system choose a free port; the listener is stopped so the
        ' Python server can take that port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' python3 -m http.server serves the folder over HTTP on loopback; -u unbuffers its output
        ' so the startup line arrives at once.
        Dim server = Process.Start(New ProcessStartInfo("python3", "-u -m http.server " & port & " --bind 127.0.0.1 --directory " & dir) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine() ' "Serving HTTP on ..." once it listens
        Try
            Dim updater As New BELRITEC.AppUpdater.AppUpdater() With {.UpdateUrl = "http://127.0.0.1:" & port & "/"}
            File.WriteAllText(Path.Combine(dir, "version.txt"), "99.0.0.0")
            Assert.True(updater.CheckForUpdates())
            File.WriteAllText(Path.Combine(dir, "version.txt"), "0.0.0.0")
            Assert.False(updater.CheckForUpdates())
        Finally
            ' Kill stops the server even when an assertion failed, and the served folder is
            ' removed recursively.
            server.Kill()
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
