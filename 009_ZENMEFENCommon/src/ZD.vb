Namespace Global.ZENMEFEN.Base

    ''' <summary>
    ''' Folder names of deployment (DeployConfiguration.OfflineDeployPath).
    ''' </summary>
    Public NotInheritable Class ZD
        ''' <summary>Folder under My Documents that offline deployments are written to.</summary>
        Public Const ZSDeployPath As String = "SSIS Deployments"
    End Class

End Namespace
