Namespace ZENMEFEN.SSISCommon90
Partial Public Class ScriptComponentCompile
    ''' <summary>
    ''' The sources under a compile element, in the layout of the component's stored source list: for each item
    ''' its name, then its text (so the texts stand at the odd indexes sourcesUnchanged compares).
    ''' </summary>
    Private Function getSources(ByVal root As Microsoft.SqlServer.MSXML6.IXMLDOMElement) As String()
        Dim sources As New ArrayList
        If root Is Nothing Then Return New String() {}
        Dim items As Microsoft.SqlServer.MSXML6.IXMLDOMNodeList = root.childNodes
        For i As Integer = 0 To items.length - 1
            sources.Add(CStr(items.item(i).getAttribute("name")))
            sources.Add(items.item(i).text)
        Next
        Return CType(sources.ToArray(GetType(String)), String())
    End Function
End Class
End Namespace
