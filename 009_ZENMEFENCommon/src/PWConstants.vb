''' <summary>
''' File name parts of the configuration files (NetworkHelper.GetRemotePath lists them to prove a path can be read).
''' </summary>
Public NotInheritable Class PWConstants
    Public Const PW_CFG_HEADER As String = ".dtsConfig"
End Class
