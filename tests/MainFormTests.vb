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
End Class
