Imports Microsoft.Win32

Namespace Reg

    ''' <summary>
    ''' Settings of the add-in kept in the registry (HKEY_CURRENT_USER\Software\ZENMEFEN).
    ''' </summary>
    Public NotInheritable Class RegistryAccess
        Private Const REG_KEY As String = "HKEY_CURRENT_USER\Software\ZENMEFEN"

        ''' <summary>
        ''' Root folder of the report and help files, where the validation wizard starts to look for
        ''' packages; "C:\" while the registry holds none.
        ''' </summary>
        Public Shared ReadOnly Property RptHelpFilesRoot() As String
            Get
                Dim oValue As Object = Registry.GetValue(REG_KEY, "RptHelpFilesRoot", Nothing)
                If oValue Is Nothing OrElse CStr(oValue) = "" Then Return "C:\"
                Return CStr(oValue)
            End Get
        End Property
    End Class

End Namespace
