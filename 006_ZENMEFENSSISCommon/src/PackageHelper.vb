''' <summary>
''' Returns the text before the first "::" of a variable name, so "System::StartTime" gives
''' "System"; a name without the separator is a User variable.
''' </summary>
Public Module PackageHelper
    Public Function GetNameSpaceFromVariableName(ByVal sname As String) As String
        Dim iPosition As Integer
        iPosition = sname.IndexOf(GlobalDeclare.NAMESPACE_LEVEL_END)
        If iPosition >= 0 Then
            Return sname.Substring(0, iPosition)
        Else
            Return GlobalDeclare.VAR_NAMESPACE_USER
        End If
    End Function

End Module
