''' <summary>The editions, one for each licence status from 0 (unlicensed: Trial) up.</summary>
Friend Enum TipoEdicion
    Trial
    Demo
    Standar
    Business
    CCM
    Metanoia
    Hermes
End Enum

Namespace My
    ''' <summary>The program starts with the main window; the rest are names the files use.</summary>
    Partial Friend Class MyApplication
        Public Sub New()
            SaveMySettingsOnExit = True
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            MainForm = Global.BELRITEC.AntiVirus.My.Forms.MainForm
        End Sub

        ' Under Mono, when the window closes inside a DoEvents (the engine events' handlers pump messages), that DoEvents
        ' takes the quit the close posts, and the run's loop waits on for ever. While the run lasts, the loop is told again
        ' whenever it is idle with the window gone; Mono posts that quit to the context's main form, so that is let go first.
        Protected Overrides Sub OnRun()
            AddHandler System.Windows.Forms.Application.Idle, AddressOf EndRunOnceWindowIsGone
            MyBase.OnRun()
            RemoveHandler System.Windows.Forms.Application.Idle, AddressOf EndRunOnceWindowIsGone
        End Sub

        Private Sub EndRunOnceWindowIsGone(sender As Object, e As EventArgs)
            If ApplicationContext.MainForm Is Nothing OrElse ApplicationContext.MainForm.IsDisposed Then
                ApplicationContext.MainForm = Nothing
                System.Windows.Forms.Application.ExitThread()
            End If
        End Sub

        Public ReadOnly Property Edicion As TipoEdicion
            Get
                Return CType(AppContext.Instance.CurrentLicenseStatus(), TipoEdicion)
            End Get
        End Property

        ''' <summary>The registered machine, once the licence service has granted a licence.</summary>
        Public ReadOnly Property Registro As String
            Get
                Return If(AppContext.Instance.CurrentLicenseStatus() = 0, "", AppContext.Instance.GetMachineID())
            End Get
        End Property

        Public Property RelEditDialog As String

        Public Function GetServerRegistrationStatus(ByVal code As String) As Boolean
            Return AppContext.Instance.IsKeyValid(code)
        End Function

        Public Function bRegistrationDaysLeft() As Boolean
            Return AppContext.Instance.IsTrialValid()
        End Function

        Public Sub SetStat(ByVal name As String, ByVal value As Object)
            AppContext.Instance.Log(name, value)
        End Sub

        Public Function GetStat(ByVal name As String) As Object
            Return AppContext.Instance.GetVariableValue(name)
        End Function

        Public Sub WriteLogEntry(ByVal ParamArray entry As Object())
            AppContext.Instance.Log(entry)
        End Sub

        Public Sub STARTUP_CORE2LOG(ByVal ParamArray entry As Object())
            AppContext.Instance.Log(entry)
        End Sub
    End Class
End Namespace
