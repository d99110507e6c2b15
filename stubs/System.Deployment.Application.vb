' Stand-in for ClickOnce's System.Deployment.Application.ApplicationDeployment, which Mono lacks:
' the program is never network deployed.
Namespace System.Deployment.Application

    Public NotInheritable Class ApplicationDeployment
        Public Shared ReadOnly Property IsNetworkDeployed As Boolean = False
        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment

        Public ReadOnly Property CurrentVersion As Version
    End Class

End Namespace
