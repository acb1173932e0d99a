' Stands in for the outside licence and activation service. It refuses every request.
Public NotInheritable Class Activation

    Public Enum ActivationResult
        ADP_REFUSED
        ADP_SUCCESS
        ADP_AUTHORIZED
    End Enum

    Public Shared Function Initialize() As ActivationResult
        Return ActivationResult.ADP_REFUSED
    End Function

    Public Shared Function GetMachineCode() As String
        Return Environment.MachineName.GetHashCode().ToString("X8")
    End Function

    Public Shared Function Authorize(ByVal machineCode As String) As ActivationResult
        Return ActivationResult.ADP_REFUSED
    End Function

End Class

' Stands in for the licence server that the program's MainManager asks. It refuses every request.
Public NotInheritable Class LicenseServer

    Public Shared Function ActivateProduct(ByVal regCode As String) As Boolean
        Return False
    End Function

    Public Shared Function ValidateLicense(ByVal code As String, ByVal name As String, ByVal orderId As String, ByVal machineId As String) As Boolean
        Return False
    End Function

End Class
