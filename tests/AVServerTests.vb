Imports System.IO
Imports BELRITEC.AntiVirus
Imports BELRITECPCMed
Imports Xunit

Public Class AVServerTests
    <Fact>
    Public Sub ScanReportsEicarOnlyAndStoppedServerRefuses()
        Dim folder = EngineTests.TestFolder(), server As New AVServer()
        ' Each detection comes back as the full path, a colon and the threat name; the folder's
        ' clean.txt adds no entry, so the array holds exactly one item.
        Assert.Equal({Path.Combine(folder, "eicar.com") & ": EICAR-Test-File"}, CType(server, IAntiVirusScanner).Scan(folder))
        Dim control As IAntiVirusServerScanner = server
        control.StopServer()
        Assert.True(control.IsStopped)
        ' After StopServer the same scan returns an empty result rather than throwing.
        Assert.Empty(CType(server, IAntiVirusScanner).Scan(folder))
    End Sub
End Class
