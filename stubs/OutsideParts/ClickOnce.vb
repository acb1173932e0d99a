' Stands in for the ClickOnce deployment classes, which Mono lacks. Nothing here is network
' deployed, so IsNetworkDeployed is False and the deployment calls fail as they do then.
Namespace System.Deployment.Application

    Public Class ApplicationDeployment

        Public Shared ReadOnly Property IsNetworkDeployed As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Throw New InvalidOperationException("The application is not network deployed.")
            End Get
        End Property

        Public Function CheckForDetailedUpdate() As UpdateCheckInfo
            Throw New InvalidOperationException("The application is not network deployed.")
        End Function

        Public Sub Update()
            Throw New InvalidOperationException("The application is not network deployed.")
        End Sub

    End Class

    Public Class UpdateCheckInfo
        Public ReadOnly Property UpdateAvailable As Boolean
        Public ReadOnly Property IsUpdateRequired As Boolean
    End Class

    Public Class DeploymentDownloadException
        Inherits Exception
    End Class

End Namespace
