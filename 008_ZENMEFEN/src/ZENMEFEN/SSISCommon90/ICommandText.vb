' Declares a COM interface, found by the IID in its attribute, for setting command text under a
' dialect GUID and executing it to get a row count and rowset.
Imports System.Runtime.InteropServices

Namespace ZENMEFEN.SSISCommon90

    <ComImport(), _
     System.Security.SuppressUnmanagedCodeSecurity(), _
     InterfaceType(ComInterfaceType.InterfaceIsIUnknown), _
     Guid("0C733A27-2A1C-11CE-ADE5-00AA0044773D")> _
    Friend Interface ICommandText
        Function Cancel() As Integer
        Function Execute(<[In]()> ByVal pUnkOuter As IntPtr, _
                         <[In]()> ByRef riid As Guid, _
                         <[In]()> ByVal pDBParams As App.Text.ExecuteParams, _
                         ByRef pcRowsAffected As Int32, _
                         <MarshalAs(UnmanagedType.Interface)> _
                         ByRef ppRowset As [Object]) As Integer
        Function GetDBSession() As Integer
        Function GetCommandText() As Integer
        ''' <summary>
        ''' The command is marshaled as a null-terminated wide string.
        ''' </summary>
        Function SetCommandText(<[In]()> ByRef rguidDialect As Guid, _
                        <[In](), MarshalAs(UnmanagedType.LPWStr)> _
                         ByVal pwszCommand As String) As Integer
    End Interface

End Namespace
