Imports System.Configuration
Imports System.Security.Cryptography

''' <summary>
''' The program's context. Every name the files call it by is this one object: the log the program
''' keeps, the values logged under a name, the resource texts, product facts, the licence state
''' that the licence service answers, and the forms it hands out.
''' </summary>
Friend NotInheritable Class AppContext
    ''' <summary>
    ''' Shared initializers run in textual order, so Instance must stay first. Each alias below
    ''' copies it once, and an alias moved above it would hold Nothing.
    ''' </summary>
    Public Shared ReadOnly Property Instance As New AppContext()
    Public Shared ReadOnly Property awj As AppContext = Instance
    Public Shared ReadOnly Property GetCurrent As AppContext = Instance
    Public Shared ReadOnly Property GetInstance As AppContext = Instance
    Public Shared ReadOnly Property GetLogger As AppContext = Instance
    Public Shared ReadOnly Property GetExceptionLog As AppContext = Instance
    Public Shared ReadOnly Property Services As AppContext = Instance
    Public Shared ReadOnly Property MainManager As AppContext = Instance
    Public Shared ReadOnly Property Forms As AppContext = Instance

    ''' <summary>Every entry written under any logging name, as written: (text or exception, source, type, category), or (name, value).</summary>
    Public ReadOnly Entries As New List(Of Object())
    ''' <summary>
    ''' Maps a name to the value of the last two-item entry that began with that String.
    ''' </summary>
    Private ReadOnly _values As New Dictionary(Of String, Object)

    ''' <summary>
    ''' Every entry is kept, and a two-item entry starting with a String also sets a named value,
    ''' whatever it means. LogEvent("Scans", 3) makes GetVariableValue("Scans") return 3, while a
    ''' four-item log line never sets one.
    ''' </summary>
    Public Sub Log(ByVal ParamArray entry As Object())
        SyncLock Entries
            Entries.Add(entry)
            If entry.Length = 2 AndAlso TypeOf entry(0) Is String Then _values(CStr(entry(0))) = entry(1)
        End SyncLock
    End Sub

    ''' <summary>
    ''' This method and the five below it are all aliases for Log.
    ''' </summary>
    Public Sub WriteEntry(ByVal ParamArray entry As Object())
        Log(entry)
    End Sub

    Public Sub WriteEventLog(ByVal ParamArray entry As Object())
        Log(entry)
    End Sub

    Public Sub LogEvent(ByVal ParamArray entry As Object())
        Log(entry)
    End Sub

    Public Sub LogError(ByVal ParamArray entry As Object())
        Log(entry)
    End Sub

    Public Sub LogException(ByVal ParamArray entry As Object())
        Log(entry)
    End Sub

    Public Sub WriteLogEntry(ByVal ParamArray entry As Object())
        Log(entry)
    End Sub

    ''' <summary>The value last logged under a name (e.g. LogEvent(name, value)), or Nothing.</summary>
    Public Function GetVariableValue(ByVal name As String) As Object
        ' Taking the same lock as Log keeps a read from overlapping a write; an unknown name gives
        ' Nothing.
        SyncLock Entries
            Return If(_values.ContainsKey(name), _values(name), Nothing)
        End SyncLock
    End Function

    Public Function GetEventCount(ByVal name As String) As Integer
        ' CInt(Nothing) is 0, so a name never logged counts as 0, and a value that is not numeric
        ' throws.
        Return CInt(GetVariableValue(name))
    End Function

    Public Function GetString(ByVal name As String) As String
        Return CStr(GetVariableValue(name))
    End Function

    Public Property AppSetting(ByVal name As String) As Object
        Get
            Return GetVariableValue(name)
        End Get
        Set(ByVal value As Object)
            ' Settings are kept only in memory, as (name, value) log entries, so they also appear
            ' in Entries.
            Log(name, value)
        End Set
    End Property

    Public ReadOnly Property GetResourceManager As Global.System.Resources.ResourceManager = UiStrings.GetResourceManager()
    ''' <summary>
    ''' Instance initializers also run in order, so each alias here must stay below the property it
    ''' copies, as GetProductName does below Info.
    ''' </summary>
    Public ReadOnly Property GetStrings As Global.System.Resources.ResourceManager = GetResourceManager
    Public ReadOnly Property Info As New ApplicationServices.AssemblyInfo(GetType(AppContext).Assembly)
    Public ReadOnly Property GetProductName As String = Info.ProductName
    Public ReadOnly Property GetVersion As String = Info.Version.ToString()
    Public ReadOnly Property GetVersionInfo As String = GetVersion
    Public ReadOnly Property GetComputerName As String = Environment.MachineName
    Public ReadOnly Property GetUseComputerName As Boolean = True
    ' This copy is a full install, never a network-deployed client.
    Public ReadOnly Property IsClientInstall As Boolean = False
    Public ReadOnly Property GetIsClientInstall As Boolean = IsClientInstall
    Public Property StatusMessage As String

    Public Function GetClientIsOnline() As Boolean
        ' Returns True when any non-loopback interface is up, which does not show that a server
        ' can be reached.
        Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>The folder the scan reports are saved in.</summary>
    Public ReadOnly Property ReportFolder As String = AppDomain.CurrentDomain.BaseDirectory & DecodeString(-393505350)

    ''' <summary>The licence status the licence service grants the saved code: 0 (unlicensed) when it refuses.</summary>
    Friend LicenceStatus As Integer = If(IsKeyValid(My.Settings.RegCode), 1, 0)

    Public Function CurrentLicenseStatus() As Integer
        Return LicenceStatus
    End Function

    Public Function GetLicenceType() As Integer
        Return LicenceStatus
    End Function

    Public Function avq() As Integer
        Return LicenceStatus
    End Function

    Public Function GetLevel() As BELRITECPCMed.ScanState
        ' Statuses above 2 are capped at 2 before the cast, so 5 gives the same ScanState as 2.
        Return CType(Math.Min(LicenceStatus, 2), BELRITECPCMed.ScanState)
    End Function

    Public Function IsKeyValid(ByVal code As String) As Boolean
        ' Once LicenceStatus is above 0, any code is accepted without a server call. The
        ' LicenceStatus initializer calls this while the field is still 0, so at start the service
        ' is asked. The name and order come from settings, not from parameters.
        Return LicenceStatus > 0 OrElse ValidateLicense(code, My.Settings.RegName, My.Settings.OrderID, GetMachineID())
    End Function

    Public Function CheckClientID(ByVal code As String) As Boolean
        Return IsKeyValid(code)
    End Function

    Public Function IsTrialValid() As Boolean
        ' Any result of Initialize other than ADP_REFUSED counts as a valid trial.
        Return Activation.Initialize() <> Activation.ActivationResult.ADP_REFUSED
    End Function

    Public Function ValidateLicense(ByVal code As String, ByVal name As String, ByVal orderId As String, ByVal machineId As String) As Boolean
        Return LicenseServer.ValidateLicense(code, name, orderId, machineId)
    End Function

    Public Function ActivateProduct(ByVal code As String) As Boolean
        Return LicenseServer.ActivateProduct(code)
    End Function

    Public Function GetMachineID() As String
        Return Activation.GetMachineCode()
    End Function

    ''' <summary>Encrypts a registration entry for this user before it is saved.</summary>
    Public Function EncryptString(ByVal text As String) As String
        ' DPAPI with CurrentUser scope means only the same Windows user can decrypt it, and Base64
        ' makes the bytes storable as text. A Nothing text throws in GetBytes.
        Return Convert.ToBase64String(ProtectedData.Protect(Global.System.Text.Encoding.UTF8.GetBytes(text), Nothing, DataProtectionScope.CurrentUser))
    End Function

    Public Function GetPurchaseURL() As String
        ' AppSettings gives Nothing when the key is absent.
        Return ConfigurationManager.AppSettings("PurchaseUrl")
    End Function

    Public Function GetHelpURL() As String
        Return ConfigurationManager.AppSettings("HelpUrl")
    End Function

    Public Function DriveWatcher() As Form
        ' Each call builds a new form, which the caller owns and disposes.
        Return New DriveWatcherForm()
    End Function

    Public Function Updates() As UpdatesForm
        Return New UpdatesForm()
    End Function
End Class
