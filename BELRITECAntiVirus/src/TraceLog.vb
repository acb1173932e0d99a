Namespace Global.LicenseValidator
    ''' <summary>The licence checker's trace: it writes to the program's log.</summary>
    Friend NotInheritable Class TraceLog
        Public Shared ReadOnly Property Instance As BELRITEC.AntiVirus.AppContext = BELRITEC.AntiVirus.AppContext.Instance

        Public Shared Sub Write(ByVal text As String)
            Instance.Log(text)
        End Sub

        Public Shared Sub LogMessage(ByVal text As String)
            Instance.Log(text)
        End Sub
    End Class
End Namespace
