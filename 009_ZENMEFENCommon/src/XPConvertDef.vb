''' <summary>
''' Values of the deployment credential (DeployConfiguration).
''' </summary>
Public NotInheritable Class XPConvertDef
    ''' <summary>User name of a credential that stands for the current Windows user.</summary>
    Public Const consUseCurrentCredential As String = "(Current User)"
End Class
