''' <summary>
''' Events for package operations: plain messages, a per-package transfer with a progress count, and
''' completion.
''' </summary>
Public Interface IPackageEvents

#Region " Events "
    Event Information(ByVal Sender As Object, ByVal Msg As String)
    Event [Error](ByVal Sender As Object, ByVal Msg As String)
    Event Transfered(ByVal Sender As Object, ByVal PkgName As String, ByVal ProgressCount As Integer)
    Event Completed(ByVal Sender As Object)
#End Region

End Interface
