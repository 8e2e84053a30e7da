Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary
Imports Xunit
Imports ZENMEFEN.Common

''' <summary>
''' Part 009: the rules the wizards rest on (saved connections, notification settings read from a config file).
''' </summary>
Public Class Part009Tests

    ''' <summary>
    ''' The machine hash comes from WMI, which Mono lacks; the test gives the module the value WMI would return.
    ''' </summary>
    Private Shared Sub SetMachineHash(ByVal sHash As String)
        ' The field is NonPublic and Static, so it is set through reflection with Nothing as the
        ' target. The value stays in place for every later test in the process.
        Dim oModule As Type = GetType(ConnectionInfo).Assembly.GetType("ZENMEFEN.Common.MachineInfoHelper")
        oModule.GetField("mstrMachineHash", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, sHash)
    End Sub

    ''' <summary>
    ''' Serializes with BinaryFormatter and hands the raw bytes back through ByRef so callers can
    ''' search them. It then rewinds the same stream and deserializes, so the result is a copy that
    ''' has gone through the saved form.
    ''' </summary>
    Private Shared Function RoundTrip(ByVal oConn As ConnectionInfo, ByRef bytes As Byte()) As ConnectionInfo
        Dim oFormatter As New BinaryFormatter()
        Using ms As New MemoryStream()
            oFormatter.Serialize(ms, oConn)
            bytes = ms.ToArray()
            ' Rewinding is required because Serialize leaves the position at the end of the
            ' stream.
            ms.Position = 0
            Return CType(oFormatter.Deserialize(ms), ConnectionInfo)
        End Using
    End Function

    <Fact>
    Public Sub SavedConnectionKeepsPasswordEncryptedAndReadsItBack()
        ' The hash is set before the round trip, so saving and reading back run with the same
        ' machine hash.
        SetMachineHash("BFEBFBFF000306A9")
        Dim oConn As New ConnectionInfo("srv1", "sa", "S3cret!pw", False, "SSISOps")
        Dim bytes As Byte() = Nothing
        Dim oBack As ConnectionInfo = RoundTrip(oConn, bytes)

        ' The bytes are decoded as UTF-8 only to search for the password. The check shows that it
        ' is not stored as readable UTF-8 text.
        Dim sSaved As String = System.Text.Encoding.UTF8.GetString(bytes)
        Assert.DoesNotContain("S3cret!pw", sSaved)
        Assert.False(String.IsNullOrEmpty(oBack.EncryptedPassword))
        Assert.NotEqual("S3cret!pw", oBack.EncryptedPassword)
        Assert.Equal("S3cret!pw", oBack.Password)
        Assert.Equal("srv1", oBack.DataSource)
        ' The plain connection string carries the password, while ConnectionString(True) leaves it
        ' out.
        Assert.Contains("Password=S3cret!pw", oBack.ConnectionString)
        Assert.DoesNotContain("S3cret!pw", oBack.ConnectionString(True))
    End Sub

    <Fact>
    Public Sub NotificationSettingsReadBackFromConfigFile()
        ' These settings are packed into one string by GetOtherSettings, written as the value of
        ' NF_Other inside a config file, and read back by SetOtherSettings.
        Dim oArgs As New ArgNotification()
        oArgs.MaxAlertsPerExecution = 7
        oArgs.SMTPPort = 2525
        oArgs.NotifyOnError = True
        oArgs.CCAddrress = "a@x.local,b@x.local"
        Dim sPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dtsConfig")
        ' The packed string is escaped so that any XML special characters in it do not break the
        ' file.
        File.WriteAllText(sPath,
            "<?xml version=""1.0""?><DTSConfiguration>" &
            "<Configuration ConfiguredType=""Property"" Path=""\Package.Variables[User::NF_SMTPServer].Properties[Value]"" ValueType=""String""><ConfiguredValue>localhost</ConfiguredValue></Configuration>" &
            "<Configuration ConfiguredType=""Property"" Path=""\Package.Variables[User::NF_Other].Properties[Value]"" ValueType=""String""><ConfiguredValue>" &
            System.Security.SecurityElement.Escape(oArgs.GetOtherSettings()) & "</ConfiguredValue></Configuration>" &
            "</DTSConfiguration>")
        Try
            Assert.Equal("localhost", XMLHelper.GetVariableValueFromConfigFile(sPath, "NF_SMTPServer"))
            ' A variable missing from the file gives an empty string.
            Assert.Equal("", XMLHelper.GetVariableValueFromConfigFile(sPath, "NF_Missing"))

            Dim oRead As New ArgNotification()
            oRead.SetOtherSettings(XMLHelper.GetVariableValueFromConfigFile(sPath, "NF_Other"))
            Assert.Equal(7, oRead.MaxAlertsPerExecution)
            Assert.Equal(2525, oRead.SMTPPort)
            Assert.True(oRead.NotifyOnError)
            Assert.Equal("a@x.local,b@x.local", oRead.CCAddrress)
        Finally
            ' The temp config file is deleted even when an assertion fails.
            File.Delete(sPath)
        End Try
    End Sub

    <Fact>
    Public Sub OtherSettingsSkipAValueThatDoesNotConvert()
        Dim oArgs As New ArgNotification()
        oArgs.SMTPPort = 25
        ' Pairs have the form NAME:value and end with ";", and CC addresses inside a value are
        ' separated by "|". "abc" does not convert, so the port keeps 25 while later pairs still
        ' apply, and the pipes come out as commas.
        oArgs.SetOtherSettings("SMTPPORT:abc;MAXALERTSPEREXECUTION:3;CCADDRESSES:a@x|b@x;")
        Assert.Equal(25, oArgs.SMTPPort)
        Assert.Equal(3, oArgs.MaxAlertsPerExecution)
        Assert.Equal("a@x,b@x", oArgs.CCAddrress)
    End Sub

    <Fact>
    Public Sub LogEntryCollectionStampsAndNestsEntries()
        Dim oLog As New LogEntryCollection()
        ' Add returns the entry it created and stamps it with a time, which is checked against
        ' Date.MinValue.
        Dim oEntry As LogEntry = oLog.Add("Package1", enumIconType.ICON_INFO, "", Nothing, "")
        ' Nested entries go into ChildLogEntries and are not counted at the top level, so
        ' oLog.Count stays 1.
        oEntry.ChildLogEntries.Add(New LogEntry("step", enumIconType.ICON_ERROR))
        Assert.Equal(1, oLog.Count)
        Assert.Same(oEntry, oLog(0))
        Assert.True(oEntry.LogDateTime > Date.MinValue)
        Assert.Equal("step", oLog(0).ChildLogEntries(0).Message)
    End Sub
End Class
