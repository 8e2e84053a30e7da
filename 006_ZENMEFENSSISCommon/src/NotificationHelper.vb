' Holds the notification framework's delimiters and object names, and writes the framework's
' .dtsConfig file. GenerateConfigFileForNF opens the file, writes the root element and hands each
' entry to WriteVariableConfiguration, which turns a variable name and value into one
' Configuration element.
Imports ZENMEFEN.Common

Public Module NotificationHelper
    ''' <summary>
    ''' Both delimiters are the WrapperGlobalDef comma converted to a string.
    ''' </summary>
    Public NF_SMS_RECEPIENT_DEL As String = CStr(WrapperGlobalDef.GENERAL_DELIMITER_COMMA)
    Public NF_FILTERED_ALERTS_DEL As String = CStr(WrapperGlobalDef.GENERAL_DELIMITER_COMMA)
    Public NF_OBJ_UPDATEALERT As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_OBJECT_PREFIX, _
        WrapperGlobalDef.SSISOPS_NF_OBJECT_NOTIFY_UPDATE_ALERT)

    Public NF_OBJ_SENDALERT As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_OBJECT_PREFIX, WrapperGlobalDef.SSISOPS_NF_OBJECT_SEND_ALERT)

    ''' <summary>
    ''' Writes the notification framework's configuration file: one package configuration (.dtsConfig) entry per
    ''' framework variable the wizard can read back (SMTP server, To, From and the other settings), each setting the
    ''' variable's Value. An existing file is overwritten.
    ''' </summary>
    Public Sub GenerateConfigFileForNF(ByVal args As ArgNotification, ByVal sConfigFilePath As String)
        ' The writer is created before the Try, so a bad path throws straight to the caller. Once
        ' the writer exists, Finally closes it even if a later write fails, which can leave a
        ' partial file.
        Dim oWriter As New System.Xml.XmlTextWriter(sConfigFilePath, System.Text.Encoding.UTF8)
        Try
            oWriter.Formatting = System.Xml.Formatting.Indented
            oWriter.WriteStartDocument()
            oWriter.WriteStartElement("DTSConfiguration")
            WriteVariableConfiguration(oWriter, GlobalDeclare.SSISOPS_NF_VAR_SMTP_SERVERNAME, args.SMTPServer)
            WriteVariableConfiguration(oWriter, GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO, args.ToAddrress)
            WriteVariableConfiguration(oWriter, GlobalDeclare.SSISOPS_NF_VAR_SMTP_FROM, args.FromAddrress)
            WriteVariableConfiguration(oWriter, GlobalDeclare.SSISOPS_NF_VAR_SMTP_OTHERCONFIGSETTINGS, args.GetOtherSettings())
            oWriter.WriteEndElement()
            oWriter.WriteEndDocument()
        Finally
            oWriter.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Example: for a variable named N, the Path attribute is
    ''' \Package.Variables[User::N].Properties[Value]. The namespace is always User.
    ''' </summary>
    Private Sub WriteVariableConfiguration(ByVal oWriter As System.Xml.XmlTextWriter, ByVal sVariableName As String, ByVal sValue As String)
        oWriter.WriteStartElement("Configuration")
        oWriter.WriteAttributeString("ConfiguredType", "Property")
        oWriter.WriteAttributeString("Path", "\Package.Variables[" & GlobalDeclare.VAR_NAMESPACE_USER & GlobalDeclare.NAMESPACE_LEVEL_END & sVariableName & "].Properties[Value]")
        oWriter.WriteAttributeString("ValueType", "String")
        ' A null value is written as an empty ConfiguredValue rather than being left out.
        oWriter.WriteElementString("ConfiguredValue", If(sValue, ""))
        oWriter.WriteEndElement()
    End Sub

End Module
