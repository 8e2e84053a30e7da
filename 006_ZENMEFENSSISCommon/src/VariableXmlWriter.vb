' Writes one XML element per variable through a writer that the caller owns and keeps open.
' Attribute values depend on whether a descriptor and a type were passed.
Imports System.Xml

Friend Module VariableXmlWriter
    ''' <summary>
    ''' Both short forms pass an empty prefix, descriptor and type, so WriteVariable takes its
    ''' default branches.
    ''' </summary>
    Public Sub WriteStandardVariable(ByVal oWriter As XmlTextWriter, ByVal sName As String, ByVal sSource As String, ByVal sValue As String)
        WriteVariable(oWriter, sName, sSource, sValue, "", "", "")
    End Sub

    Public Sub WriteAlternateVariable(ByVal oWriter As XmlTextWriter, ByVal sName As String, ByVal sSource As String, ByVal sValue As String)
        WriteVariable(oWriter, sName, sSource, sValue, "", "", "")
    End Sub

    Public Sub WriteVariable(ByVal oWriter As XmlTextWriter, ByVal sName As String, ByVal sSource As String, ByVal sValue As String, _
        ByVal sPrefix As String, Optional ByVal sDescriptor As String = "", Optional ByVal sType As String = "")

        oWriter.WriteStartElement("")
        Try
            oWriter.WriteAttributeString("", "")
            ' Without a descriptor, the attribute value joins prefix, name and source; with one,
            ' the descriptor is written as given.
            If String.IsNullOrEmpty(sDescriptor) Then
                oWriter.WriteAttributeString("", "" & sPrefix & "" & sName & "" & sSource & "")
            Else
                oWriter.WriteAttributeString("", sDescriptor)
            End If
            If String.IsNullOrEmpty(sType) Then
                oWriter.WriteAttributeString("", "")
            Else
                oWriter.WriteAttributeString("", sType)
            End If
            oWriter.WriteElementString("", sValue)
        Catch ex As Exception
            ' A failure inside the Try still writes an element here, so WriteEndElement below
            ' closes the start element on both paths.
            oWriter.WriteElementString("", "")
        End Try
        oWriter.WriteEndElement()
    End Sub
End Module
