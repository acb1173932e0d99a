Imports BELRITEC.AntiVirus
Imports AppSettings = BELRITEC.AntiVirus.My.MySettings
Imports Program = BELRITEC.AntiVirus.My.MyProject
Imports Xunit

Public Class AppTests
    <Fact>
    Public Sub EveryLoggingNameWritesToTheOneLog()
        Dim ex As New InvalidOperationException("disk gone")
        ' Eight differently named logging entry points are called, each tagged with its own name,
        ' so the loop below can find every one of them in the one shared Entries list.
        AppContext.GetCurrent().WriteEntry(ex.Message, "WriteEntry", EventLogEntryType.Error, "")
        AppContext.GetCurrent().WriteEventLog(ex, "WriteEventLog", EventLogEntryType.Information, "")
        AppContext.Instance.LogEvent(ex.Message, "LogEvent", EventLogEntryType.Information, "")
        AppContext.GetLogger().LogError(ex, "LogError", EventLogEntryType.Information, "")
        AppContext.GetExceptionLog().LogException(ex, "LogException", EventLogEntryType.Information, "")
        AppContext.Services().Log(ex.ToString(), "Log", EventLogEntryType.Information, "")
        Program.Application.STARTUP_CORE2LOG(ex.Message, "STARTUP_CORE2LOG", EventLogEntryType.Information, "")
        ' TraceLog.Write takes only text, so here the name is the message itself.
        Global.LicenseValidator.TraceLog.Write("TraceLog")
        For Each name In {"WriteEntry", "WriteEventLog", "LogEvent", "LogError", "LogException", "Log", "STARTUP_CORE2LOG", "TraceLog"}
            ' Contains matches the name anywhere in an entry. The name is passed as the assertion
            ' message, so a failure shows which entry point did not reach the log.
            Assert.True(AppContext.Instance.Entries.Any(Function(entry) entry.Contains(name)), name)
        Next

        ' A name logged with a value is counted under that name.
        AppContext.GetExceptionLog().LogEvent("Quarantined", AppContext.GetExceptionLog().GetEventCount("Quarantined") + 2)
        ' Worked numbers: starting from no count, the value 2 logged through the exception log
        ' plus 1 added through SetStat reads back as "3" through Services, which shows the three
        ' accessors share one store.
        Program.Application.SetStat("Quarantined", Program.Application.GetStat("Quarantined") + 1)
        Assert.Equal("3", AppContext.Services().GetString("Quarantined"))
    End Sub

    <Fact>
    Public Sub NoSettingLicensesTheProgram()
        Try
            ' RegCode is stored encrypted with the program's own EncryptString, alongside a name
            ' and an order number; the test expects none of these settings to license the program.
            AppSettings.Instance().RegCode = AppContext.MainManager.EncryptString("AAAA-BBBB-CCCC-DDDD")
            AppSettings.Instance().RegName = "Owner"
            AppSettings.Instance().OrderID = "1001"
            Dim context As New AppContext()
            ' A fresh AppContext reports the unlicensed state on every query: status 0, the
            ' Standard level, no valid trial and a refused activation.
            Assert.Equal(0, context.CurrentLicenseStatus())
            Assert.Equal(BELRITECPCMed.ScanState.Standard, context.GetLevel())
            Assert.False(context.IsTrialValid())
            Assert.False(context.ActivateProduct(AppSettings.Instance().RegCode))
            ' The application object agrees: Trial edition and an empty registration.
            Assert.Equal(TipoEdicion.Trial, Program.Application.Edicion)
            Assert.Equal("", Program.Application.Registro)
        Finally
            ' Reload restores the saved settings, so the registration values set above do not
            ' carry into other tests.
            AppSettings.Instance().Reload()
        End Try
    End Sub

    <Fact>
    Public Sub HiddenStringsGiveOneStandInPerKey()
        ' The same numeric key gives the same text through DecodeString and getlv, and two
        ' different keys give different texts.
        Assert.Equal(EncodedStrings.DecodeString(-393505632), BELRITECPCMed.getlv(-393505632))
        Assert.NotEqual(EncodedStrings.DecodeString(-393505632), EncodedStrings.DecodeString(-393505657))
        ' A Nothing input decodes to an empty string instead of throwing.
        Assert.Equal("", StringHelper.Decode(Nothing))
    End Sub

    <Fact>
    Public Sub ASettingSavedUnderOneNameIsReadUnderAnotherAfterReload()
        ' Current, DefaultSettings, GetCurrent, Settings and Instance are used interchangeably;
        ' the test writes through one name and reads through another.
        Dim before = AppSettings.Current().DownloadAttempts
        Try
            AppSettings.DefaultSettings().DownloadAttempts = before + 7
            AppSettings.GetCurrent().Save()
            AppSettings.Settings().Reload()
            ' After Save and Reload, both Instance and a newly constructed settings object see the
            ' +7 value, so a new object reads the saved store.
            Assert.Equal(before + 7, AppSettings.Instance().DownloadAttempts)
            Assert.Equal(before + 7, New AppSettings().DownloadAttempts)
        Finally
            ' The original value is written back and saved, so the saved settings are left as they
            ' were.
            AppSettings.Current().DownloadAttempts = before
            AppSettings.Current().Save()
        End Try
    End Sub
End Class
