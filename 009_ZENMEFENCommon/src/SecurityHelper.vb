Imports System.Security.Permissions
Imports System.IO.IsolatedStorage
Imports System.Security.Principal

#Region " Authorization "
''' <summary>
''' Reports whether the current Windows process identity is in the built-in Administrators role, and
''' gives that identity's account name.
''' </summary>
Public Module SecurityHelper

    ''' <summary>
    ''' Under UAC, an unelevated administrator's filtered token yields False.
    ''' </summary>
    Public Function IsAdmin() As Boolean
        Dim wi As WindowsIdentity = WindowsIdentity.GetCurrent
        Dim wp As New WindowsPrincipal(wi)

        ' Checks the built-in Administrators role against the current process token.
        Return wp.IsInRole(WindowsBuiltInRole.Administrator)
    End Function

    Public Function GetCurrentUserName() As String
        Return WindowsIdentity.GetCurrent.Name
    End Function

End Module
#End Region
