' Keeps a typed list of ProviderInfo records and answers queries about which data access drivers
' support SSIS. LoadProvidersFromXML fills the list from the "provider" elements of an XML file,
' and the lookups only see what that load produced. IsProviderSupportedInSSIS resolves a DSN,
' provider name or extended property string to a driver name. It then passes that name to
' SearchProviderInfoByDriverName and reads the matching record's SSISSupport.
' GetSimilarProvidersSupportedInSSIS scans the same list for alternative providers that share a
' data source.
Option Explicit On
Option Strict On

Imports System.Xml

Public Class ProviderInfoCollection

    Inherits CollectionBase

    ''' <summary>
    ''' The cast uses the index straight into the underlying list, so an index outside 0 to Count -
    ''' 1 throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As ProviderInfo
        Get
            Return CType(List.Item(index), ProviderInfo)
        End Get
    End Property

    ''' <summary>
    ''' Returns the position the record was stored at, which is the old Count.
    ''' </summary>
    Public Function Add(ByVal providerinfo As ProviderInfo) As Integer
        Return List.Add(providerinfo)
    End Function

    Public Function IndexOf(ByVal providerinfo As ProviderInfo) As Integer
        Return List.IndexOf(providerinfo)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal providerinfo As ProviderInfo)
        List.Insert(index, providerinfo)
    End Sub

    Public Sub Remove(ByVal providerinfo As ProviderInfo)
        List.Remove(providerinfo)
    End Sub

    'CollectionBase also provides "Clear" to empty the collection

    Public Sub RemoveAt(ByVal index As Integer)
        List.RemoveAt(index)
    End Sub

    Public Function Contains(ByVal providerinfo As ProviderInfo) As Boolean
        Return List.Contains(providerinfo)
    End Function

    ''' <summary>
    ''' Each provider element becomes one record, appended in document order; that order decides
    ''' which record SearchProviderInfoByDriverName returns first.
    ''' </summary>
    Public Sub LoadProvidersFromXML(ByVal sPath As String)
        ' The list is emptied first, so a second load replaces the earlier one. If a later element
        ' fails to parse, the records added before it stay.
        Me.Clear()

        Dim oRdr As New XmlTextReader(sPath)
        ' With no resolver, external DTDs and entities referenced by the file are not fetched.
        oRdr.XmlResolver = Nothing
        Dim oProvInfo As ProviderInfo
        Dim sStr As String
        Try
            While oRdr.Read
                If oRdr.NodeType = XmlNodeType.Element Then
                    If oRdr.Name = "provider" Then
                        Try
                            oProvInfo = New ProviderInfo

                            ' CInt throws on a non-numeric id, which ends the whole load.
                            oProvInfo.ID = CInt(Me.GetAttributeValue(oRdr, "id"))
                            ' Only the exact, case-sensitive text "YES" marks a third-party
                            ' driver. "yes" or "Yes" gives False.
                            oProvInfo.Is3rdPartyDriver = CBool(IIf(Me.GetAttributeValue(oRdr, "3rdparty") = "YES", True, False))
                            oProvInfo.ProviderName = Me.GetAttributeValue(oRdr, "provider_name")
                            oProvInfo.FriendlyName = Me.GetAttributeValue(oRdr, "friendly_name")
                            oProvInfo.LikeSearch = Me.ParseSupportState(Me.GetAttributeValue(oRdr, "like"))
                            oProvInfo.DataSource = Me.GetAttributeValue(oRdr, "datasource")
                            oProvInfo.APIType = Me.ParseApiType(oRdr.GetAttribute("apitype", ""))
                            oProvInfo.SSISSupport = Me.ParseSupportState(Me.GetAttributeValue(oRdr, "ssis"))
                            oProvInfo.QueryParamSupport = Me.ParseSupportState(Me.GetAttributeValue(oRdr, "queryparam"))
                            oProvInfo.StoredProcParamSupport = Me.ParseSupportState(Me.GetAttributeValue(oRdr, "storedprocparam"))
                            oProvInfo.Vendor = Me.GetAttributeValue(oRdr, "vendor")
                            oProvInfo.SupportedVersions = Me.GetAttributeValue(oRdr, "version")
                            oProvInfo.PreferenceOrder = CInt(Me.GetAttributeValue(oRdr, "preference_order"))
                            oProvInfo.ConnectionStringFormat = Me.GetAttributeValue(oRdr, "connstring_format")
                            oProvInfo.Qualifier = Me.GetAttributeValue(oRdr, "3rdparty")
                            oProvInfo.IntegratedSecurityValue = Me.GetAttributeValue(oRdr, "integrated_security_value")
                            sStr = Me.GetAttributeValue(oRdr, "x64")
                            ' GetAttribute gives Nothing when the attribute is absent. It is
                            ' turned into an empty string so the ToUpper calls below cannot fail
                            ' on Nothing.
                            If String.IsNullOrEmpty(sStr) = True Then sStr = ""
                            oProvInfo.Has64bitSupport = Me.ParseSupportState(sStr)

                            ' The block runs only when x64 is present and does not parse to NO.
                            ' For example, "No - fully supported" parses to YES and enters, while
                            ' "NO" or "n/a" skips, leaving the three platform fields unset here.
                            If (sStr = "" OrElse oProvInfo.Has64bitSupport = enumSupportState.NO) = False Then
                                oProvInfo.Has64bitSupport = enumSupportState.YES
                                ' Each platform flag is a substring test on the raw x64 text. For
                                ' "No - fully supported", the text contains "NO", so x64Support is
                                ' YES. It lacks "NOT WOW" and "NOT SUPPORTED", so IA64Support and
                                ' HPIntegrity are NO.
                                oProvInfo.x64Support = CType(IIf(sStr.ToUpper.IndexOf("NO") >= 0, enumSupportState.YES, enumSupportState.NO), enumSupportState)
                                oProvInfo.IA64Support = CType(IIf(sStr.ToUpper.IndexOf("NOT WOW") >= 0, enumSupportState.YES, enumSupportState.NO), enumSupportState)
                                oProvInfo.HPIntegrity = CType(IIf(sStr.ToUpper.IndexOf("NOT SUPPORTED") >= 0, enumSupportState.YES, enumSupportState.NO), enumSupportState)
                            End If
                            Me.Add(oProvInfo)
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                End If
            End While
            oRdr.Close()
        Catch ex As Exception
            Throw ex
        Finally
            oRdr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the attribute in the empty namespace and returns Nothing when it is absent.
    ''' </summary>
    Private Function GetAttributeValue(ByVal xmlRdr As XmlTextReader, ByVal sAttrIdentifier As String) As String
        Return xmlRdr.GetAttribute(sAttrIdentifier, "")
    End Function

    ''' <summary>
    ''' Case and surrounding spaces are ignored, so " ole db " gives OLEDB and "Ado.Net" gives
    ''' ADONET. Empty or unrecognised text gives UNKNOWN.
    ''' </summary>
    Private Function ParseApiType(ByVal sAPIType As String) As enumProviderType
        If String.IsNullOrEmpty(sAPIType) = True Then Return enumProviderType.UNKNOWN

        Dim sNormalized As String = sAPIType.Trim.ToUpper
        If sNormalized = "OLEDB" OrElse sNormalized = "OLE DB" Then Return enumProviderType.OLEDB
        If sNormalized = "ODBC" Then Return enumProviderType.ODBC
        If sNormalized = "DBNET" OrElse sNormalized = "ADO.NET" OrElse sNormalized = "ADODOTNET" Then Return enumProviderType.ADONET

        Return enumProviderType.UNKNOWN
    End Function

    ''' <summary>
    ''' Empty gives UNKNOWN and "No", "n/a" or "unknown" give NO. Every other non-empty text gives
    ''' YES, including unlisted values such as "partial".
    ''' </summary>
    Private Function ParseSupportState(ByVal xmlSupportFlagValue As String) As enumSupportState
        If String.IsNullOrEmpty(xmlSupportFlagValue) = True Then Return enumSupportState.UNKNOWN

        Dim sNormalized As String = xmlSupportFlagValue.Trim.ToUpper
        If sNormalized = "YES" OrElse sNormalized = "NO - FULLY SUPPORTED" OrElse sNormalized = "YES - WITH WIN32" Then Return enumSupportState.YES
        If sNormalized = "NO" OrElse sNormalized = "UNKNOWN" OrElse sNormalized = "N/A" Then Return enumSupportState.NO

        Return enumSupportState.YES
    End Function

    ''' <summary>
    ''' A non-empty DSN takes priority over the provider name. When sProviderName matches
    ''' SQL_DSN_NAME, the result is True without any lookup.
    ''' </summary>
    Public Function IsProviderSupportedInSSIS(ByVal sProviderName As String, _
                                              ByVal sExtendedProps As String, _
                                              ByVal sDsn As String, _
                                              ByVal iConnType As enumProviderType, _
                                              ByRef bRetRDBMS As String, _
                                              ByRef bRetDriverName As String, _
                                              ByRef oRetProviderInfo As ProviderInfo) As Boolean
        Try
            Dim sFinalProvName As String
            If Not String.IsNullOrEmpty(sDsn) Then
                'Occurs only for 2000 Conn.
                Dim ds As ODBCDSN = Nothing
                Try
                    ' The user DSN is tried only when the system DSN lookup throws. Failures of
                    ' both lookups are swallowed, and the explicit check below reports the missing
                    ' DSN.
                    ds = ODBCManager.GetSystemDSN(sDsn)
                Catch ex As Exception
                    If ds Is Nothing Then
                        Try
                            ds = ODBCManager.GetUserDSN(sDsn)
                        Catch ex1 As Exception

                        End Try
                    End If
                End Try
                If ds Is Nothing Then Throw New Exception(Constants.MSG_NO_DSN_DEFINED1 & sDsn & Constants.MSG_NO_DSN_DEFINED2)
                sFinalProvName = ds.GetDSNDriverName()
                oRetProviderInfo = Me.SearchProviderInfoByDriverName(sFinalProvName, iConnType)
                If oRetProviderInfo Is Nothing Then Throw New Exception(Constants.MSG_CANT_FIND_PROVIDER1 & sFinalProvName & Constants.MSG_CANT_FIND_PROVIDER2)
                ' The DSN branch always returns here, so the provider name checks below are never
                ' reached for DSN connections.
                If oRetProviderInfo.SSISSupport = enumSupportState.YES Then
                    Return True
                Else : Return False
                End If
            End If

            If sProviderName.ToUpper Like Constants.SQL_PROVNAME Then
                ' For provider names matching SQL_PROVNAME, the real driver comes from the
                ' extended properties. PROP_SERVER is read first, then "provider", and an error is
                ' raised if neither is present.
                sFinalProvName = Me.GetExtendedPropertyValue(sExtendedProps, Constants.PROP_SERVER)
                If String.IsNullOrEmpty(sFinalProvName) = True Then
                    sFinalProvName = Me.GetExtendedPropertyValue(sExtendedProps, "provider")
                    If String.IsNullOrEmpty(sFinalProvName) = True Then
                        Throw New Exception(Constants.MSG_EXTD_SERV_DRV_MISSING)
                    End If
                End If
            ElseIf sProviderName.ToUpper Like Constants.SQL_DSN_NAME Then
                Return True
            Else : sFinalProvName = sProviderName
            End If

            oRetProviderInfo = Me.SearchProviderInfoByDriverName(sFinalProvName, iConnType)
            If oRetProviderInfo Is Nothing Then
                ' An unlisted driver whose name contains SQL_PROVNAME raises no error. The
                ' function then ends without a Return and yields False.
                If sFinalProvName.ToUpper.IndexOf(Constants.SQL_PROVNAME) >= 0 Then
                    'An SQL connection type!
                Else : Throw New Exception(Constants.MSG_CANT_FIND_PROVIDER1 & sFinalProvName & Constants.MSG_CANT_FIND_PROVIDER2)
                End If
            Else
                If oRetProviderInfo.SSISSupport = enumSupportState.YES Then
                    Return True
                Else : Return False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the first record in collection order that matches both the cleaned name and the API
    ''' type. If none matches, it returns Nothing.
    ''' </summary>
    Public Function SearchProviderInfoByDriverName(ByVal sDriverName As String, ByVal iConnType As enumProviderType) As ProviderInfo
        Try
            ' Removes the vendor and version placeholder tokens. Any name containing
            ' SQL_DRV_PATTERN is then collapsed to the single SQL_DRIVER_STR entry.
            sDriverName = sDriverName.Replace(Constants.SEARCH_PARAM_VENDOR_NAME, "").Replace(Constants.SEARCH_PARAM_VERSION_NAME, "")
            sDriverName = sDriverName.Trim
            If Not sDriverName.ToUpper.IndexOf(Constants.SQL_DRV_PATTERN) < 0 Then
                sDriverName = Constants.SQL_DRIVER_STR
            End If

            Dim oThisInfo As ProviderInfo
            For Each oThisInfo In Me
                If oThisInfo.LikeSearch = enumSupportState.YES Then
                    ' For like-search records, the stored ProviderName is a Like pattern. Both
                    ' sides are upper-cased, so a stored "MYDRV*" matches "mydrv 5.1".
                    If sDriverName.ToUpper Like oThisInfo.ProviderName.ToUpper() & "" _
                        AndAlso (oThisInfo.APIType = iConnType Or iConnType = enumProviderType.UNKNOWN) Then
                        Return oThisInfo
                    End If
                Else
                    ' Other records need the whole name to be equal, ignoring case.
                    If oThisInfo.ProviderName.ToUpper = sDriverName.ToUpper _
                        AndAlso (oThisInfo.APIType = iConnType Or iConnType = enumProviderType.UNKNOWN) Then
                        Return oThisInfo
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Candidates share the given provider's DataSource, ignoring case, and have SSISSupport YES.
    ''' Each flag then removes one group. The platform checks drop only records marked NO, so
    ''' UNKNOWN and unset values still pass.
    ''' </summary>
    Public Function GetSimilarProvidersSupportedInSSIS( _
                        ByVal oProviderInfo As ProviderInfo, _
                        ByVal bIncludeODBC As Boolean, _
                        ByVal bIncludeADONET As Boolean, _
                        ByVal bCheckSupportForX64 As Boolean, _
                        ByVal bCheckSupportForIA64 As Boolean, _
                        ByVal bCheckSupportForHPIntegrity As Boolean, _
                        ByVal bInclude3rdPartyDrivers As Boolean _
                                                     ) As ProviderInfoCollection
        Dim oThisInfo As ProviderInfo
        Dim oRetActiveProvs As New ProviderInfoCollection
        For Each oThisInfo In Me
            If (oProviderInfo.DataSource.ToUpper = oThisInfo.DataSource.ToUpper) And _
                (oThisInfo.ID = oProviderInfo.ID = False) And _
                (oThisInfo.SSISSupport = enumSupportState.YES) Then
                If bIncludeODBC = False AndAlso oThisInfo.APIType = enumProviderType.ODBC Then Continue For
                If bIncludeADONET = False AndAlso oThisInfo.APIType = enumProviderType.ADONET Then Continue For
                If bCheckSupportForX64 = True AndAlso oThisInfo.x64Support = enumSupportState.NO Then Continue For
                If bCheckSupportForIA64 = True AndAlso oThisInfo.IA64Support = enumSupportState.NO Then Continue For
                If bCheckSupportForHPIntegrity = True AndAlso oThisInfo.HPIntegrity = enumSupportState.NO Then Continue For
                If bInclude3rdPartyDrivers = False AndAlso oThisInfo.Is3rdPartyDriver = True Then Continue For
                oRetActiveProvs.Add(oThisInfo)
            End If
        Next
        ' The result is a new collection holding the same ProviderInfo objects as this one, so
        ' changes to an element show in both.
        Return oRetActiveProvs
    End Function

    'Supports only one-level and simple syntax!
    Private Function GetExtendedPropertyValue(ByVal sExtProp As String, ByVal sConnTag As String) As String
        Dim m As Text.RegularExpressions.Match
        ' The value must end in a semicolon, and one pair of braces is dropped. For
        ' "Server={abc};" with tag "Server", the value is "abc", while "Server=abc" with no
        ' trailing ";" does not match.
        m = Text.RegularExpressions.Regex.Match(sExtProp, "" & sConnTag & "=\{?(?<value>[^;}]+)\}?;", Text.RegularExpressions.RegexOptions.IgnoreCase)
        ' When nothing matches, the named group's Value is an empty string, and callers treat that
        ' as missing.
        Dim sFoundVal As String = m.Groups.Item("value").Value
        If sFoundVal.IndexOf(";") >= 0 Then
            sFoundVal = sFoundVal.Substring(0, sFoundVal.IndexOf(";"))
        End If
        Return sFoundVal
    End Function

End Class
