Imports System.Windows.Forms
Imports Xunit

Public Class MainFormTests
    ' The window is made as the program makes it, shown (its Load runs the startup) and closed; what it logs is
    ' checked (the log also holds what other tests' windows logged, such as their engines' errors at a scan's end).
    <Fact>
    Public Sub MainFormStartsAndClosesWithNoNullReference()
        Dim form = BELRITEC.AntiVirus.My.MyProject.Forms.MainForm, before = BELRITEC.AntiVirus.AppContext.Instance.Entries.Count
        ' The test host has no update server setting, and no 0.dat where the start looks, so the start's update goes to a closed port.
        form.Engine.UpdateServerUrl = "http://127.0.0.1:1/"
        form.Show()
        Dim until = Now.AddSeconds(8)
        While Now < until
            Application.DoEvents()
        End While
        form.Close()
        form.MainIcon.Visible = False
        form.Dispose()
        Dim nre = New NullReferenceException().Message
        For Each entry In BELRITEC.AntiVirus.AppContext.Instance.Entries.ToArray().Skip(before)
            Dim text = String.Join(" | ", entry)
            Assert.False(text.Contains(nre) OrElse text.Contains("NullReferenceException"), text)
        Next
    End Sub

    ' File > Exit and the window's close, clicked while a dropped folder is being scanned (inside the scan's DoEvents), end
    ' the program's run as the application framework runs it. A run still going after 30 s is ended by the test, and fails it.
    <Fact>
    Public Sub ExitOrCloseDuringADroppedFolderScanEndsTheRun()
        Dim dir = EngineTests.TestFolder(), program = BELRITEC.AntiVirus.My.MyProject.Application
        For i = 1 To 300
            IO.File.WriteAllText(IO.Path.Combine(dir, i & ".txt"), i.ToString())
        Next
        For Each viaExit In {True, False}
            Dim form = BELRITEC.AntiVirus.My.MyProject.Forms.MainForm, scanned = 0, stuck = False, watchdog As Threading.Timer = Nothing
            form.Engine.UpdateServerUrl = "http://127.0.0.1:1/"
            AddHandler form.Engine.FileClean, Sub(p)
                                                   scanned += 1
                                                   If scanned <> 10 Then Return
                                                   form.BeginInvoke(Sub() If viaExit Then form.StopSignToolStripMenuItem.PerformClick() Else form.Close())
                                               End Sub
            AddHandler form.Shown, Sub()
                                       Dim context = Threading.SynchronizationContext.Current
                                       watchdog = New Threading.Timer(Sub(state) context.Post(Sub(x)
                                                                                                 stuck = True
                                                                                                 program.ApplicationContext.MainForm = Nothing
                                                                                                 Application.ExitThread()
                                                                                             End Sub, Nothing), Nothing, 30000, -1)
                                       GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form,
                                           {New DragEventArgs(New DataObject(DataFormats.FileDrop, {dir}), 0, 0, 0, DragDropEffects.All, DragDropEffects.Move)})
                                   End Sub
            program.Run({})
            watchdog.Dispose()
            Assert.False(stuck, If(viaExit, "Exit", "Close"))
            Assert.InRange(scanned, 10, 299)
        Next
    End Sub
End Class
