' Stand-in for ClickOnce's System.Deployment.Application: only what MDI.InstallUpdateSyncWithInfo calls.
' This program is never network deployed here, so IsNetworkDeployed is False and no update is offered.
Namespace System.Deployment.Application
    Public Class ApplicationDeployment
        Public Shared ReadOnly Property IsNetworkDeployed As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Throw New InvalidOperationException("Application identity is not set: the application is not network deployed.")
            End Get
        End Property

        Public Function CheckForDetailedUpdate() As UpdateCheckInfo
            Return New UpdateCheckInfo()
        End Function

        Public Function Update() As Boolean
            Return False
        End Function
    End Class

    Public Class UpdateCheckInfo
        Public ReadOnly Property UpdateAvailable As Boolean
        Public ReadOnly Property IsUpdateRequired As Boolean
        Public ReadOnly Property MinimumRequiredVersion As Version
    End Class

    Public Class DeploymentDownloadException
        Inherits Exception
    End Class
End Namespace
