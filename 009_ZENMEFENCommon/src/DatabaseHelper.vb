#Region ""
'--------------------------------------------------
'THIS IS A COMMON FILE (DO NOT MODIFY IN OTHER REPOSITORIES)
'SOURCE (VSS): $/SSIS_Common/ZENMEFEN.Common/DatabaseHelper.vb
'SOURCE ROOT: needs to be specified per project
'RELATIVE PATH: $/Utilities/DatabaseHelper.vb
'--------------------------------------------------
#End Region

''' <summary>
''' Wraps SQL Server access through System.Data.SqlClient around module-level settings:
''' GetConnectionString turns Server, the credentials, DefaultCatalog and OLEDBProvider into a
''' string, and GetDBConnection rebuilds and uses it whenever no explicit string is passed. The
''' command, scalar, reader, table and data-set helpers get connections from GetDBConnection when
''' they need one and commands from GetDBCommand. So assigning the fields, as DeleteOldRecords and
''' the ConnectionInfo overloads of ExecuteDBCommand and GetDBTable do, redirects later calls. The
''' other ConnectionInfo helpers that connect pass an explicit string and leave the fields alone.
''' Remaining members assemble SQL text from fixed fragments and resource templates, read
''' connection-string attributes, and map host, provider and version names.
''' </summary>
Public Module DatabaseHelper
    ''' <summary>
    ''' Starts at the ab.ai.awa() value, the same one GetConnectionString falls back to when its
    ''' server argument is empty.
    ''' </summary>
    Public Server As String = ab.ai.awa()
    Public UserName As String
    Public Password As String
    Public DefaultCatalog As String
    Public OLEDBProvider As String
    ''' <summary>
    ''' Outside the ab.ai.ceb() provider case, True makes GetConnectionString emit the integrated
    ''' form without user name or password, while False writes UserName and Password into the
    ''' string.
    ''' </summary>
    Public UseWindowsAuthentication As Boolean = True
    ''' <summary>
    ''' Seconds applied by GetDBCommand: the connection overload always uses it, and the other
    ''' overload uses it whenever its CmdTimeout argument is 0 or negative.
    ''' </summary>
    Public CommandTimeOut As Integer = 300
    Public ConnectionTimeOut As Integer = 60
    ''' <summary>
    ''' Last string produced by BuildConnectionString; GetDBConnection without an argument and
    ''' Refresh rewrite it, while a call with an explicit string leaves it as it was.
    ''' </summary>
    Public ConnectionString As String

    ''' <summary>
    ''' Lists SQL Server instances visible on the network through SqlDataSourceEnumerator, whose
    ''' table holds server name, instance name, clustering flag and version in columns 0 to 3; those
    ''' four values go in that order to the SqlServerInfo constructor. Any exception yields Nothing
    ''' instead of an empty collection, so callers must test for Nothing, while a network with no
    ''' visible instance yields an empty collection.
    ''' </summary>
    Public Function GetSQLInstanceOnNetwork() As System.Collections.ObjectModel.Collection(Of SqlServerInfo)

        Try
            Dim lstSQLServerInfo As New System.Collections.ObjectModel.Collection(Of SqlServerInfo)
            Dim DTSQLServerInfo As DataTable = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources()

            For Each row As DataRow In DTSQLServerInfo.Rows
                Dim oSQLInfo As New SqlServerInfo _
                    (StringHelper.GetString(row(0)), _
                     StringHelper.GetString(row(1)), _
                     StringHelper.GetString(row(2)), _
                     StringHelper.GetString(row(3)))
                lstSQLServerInfo.Add(oSQLInfo)
            Next

            Return lstSQLServerInfo

        Catch ex As Exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Reduces a server or instance name to its machine part. Text from the first ab.ai.aua()
    ''' onward is cut only when that separator sits after position 0, so HOST plus separator plus
    ''' INST gives HOST, while a name starting with the separator is kept whole. If the result,
    ''' trimmed and upper-cased, starts with any of the five ab.ai values tested below,
    ''' My.Computer.Name is returned; otherwise the cut name comes back in its original case and
    ''' untrimmed. sMachine must not be Nothing.
    ''' </summary>
    Public Function GetMachineNameFromInstance(ByVal sMachine As String) As String
        If sMachine.IndexOf(ab.ai.aua()) > 0 Then
            sMachine = sMachine.Substring(0, sMachine.IndexOf(ab.ai.aua()))
        End If
        ' Upper-casing makes the prefix tests below case-insensitive; this trimmed copy is used
        ' only for testing and never returned.
        Dim sMachineUC As String = sMachine.Trim().ToUpper()
        If sMachineUC.StartsWith(ab.ai.bun()) Or _
            sMachineUC.StartsWith(ab.ai.bbx()) Or _
            sMachineUC.StartsWith(ab.ai.buo()) Or _
            sMachineUC.StartsWith(ab.ai.ced()) Or _
            sMachineUC.StartsWith(ab.ai.bup()) Then

            sMachine = My.Computer.Name

        End If

        Return sMachine
    End Function

    ''' <summary>
    ''' Creates, but does not open, a SqlConnection; callers open and close it. Without an argument
    ''' the string is rebuilt from the module fields and stored in ConnectionString first, so field
    ''' changes made since the last call take effect. With an argument the string is used as given
    ''' and ConnectionString is untouched. When OLEDBProvider equals ab.ai.ceb(), both paths return
    ''' Nothing.
    ''' </summary>
    Public Function GetDBConnection(Optional ByVal cnnstr As String = "") As IDbConnection

        Try
            If cnnstr = "" Then
                ConnectionString = BuildConnectionString()
                If OLEDBProvider = ab.ai.ceb() Then
                    Return Nothing
                Else
                    Return New System.Data.SqlClient.SqlConnection(ConnectionString)
                End If
            Else
                If OLEDBProvider = ab.ai.ceb() Then
                    Return Nothing
                Else
                    Return New System.Data.SqlClient.SqlConnection(cnnstr)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Brings ConnectionString up to date with the fields without creating a connection, for code
    ''' that reads ConnectionString directly after changing Server or the credentials.
    ''' </summary>
    Public Sub Refresh()
        ConnectionString = BuildConnectionString()

    End Sub
    ''' <summary>
    ''' Passes the six module fields positionally, so reordering GetConnectionString's parameters
    ''' would swap values here without any compile error, since most of them are strings.
    ''' </summary>
    Public Function BuildConnectionString() As String
        Return GetConnectionString(Server, UseWindowsAuthentication, _
            DefaultCatalog, UserName, Password, OLEDBProvider)
    End Function
    ''' <summary>
    ''' Builds a connection string by joining fixed ab.ai fragments and the arguments in a set
    ''' order. The outer branch depends on the module field OLEDBProvider. For ab.ai.ceb() the
    ''' result is avz, server, awc, user, awd, password when a user name is given, and otherwise cec
    ''' followed by the server, with no catalog and no fallback server. Other providers take the SQL
    ''' branch below, where bUseWinAuth chooses the form.
    ''' </summary>
    Public Function GetConnectionString(ByVal sServer As String, _
    Optional ByVal bUseWinAuth As Boolean = True, Optional ByVal sDefaultCatalog As String = "", _
    Optional ByVal sUserName As String = "", Optional ByVal sPassword As String = "", _
    Optional ByVal sOLEDBProvider As String = "") As String

        If OLEDBProvider = ab.ai.ceb() Then
            If sUserName <> "" Then
                Return ab.ai.avz() & sServer & ab.ai.awc() & sUserName & ab.ai.awd() & sPassword
            Else
                Return String.Concat(ab.ai.cec(), sServer)
            End If
        Else
            ' In this branch an empty sServer is replaced by ab.ai.awa(), and an empty
            ' sDefaultCatalog drops the whole awb segment. With Server empty and catalog Logs, the
            ' result is avz, awa, awb, Logs, awc, user, awd, password in that order.
            If bUseWinAuth = False Then
                Return ab.ai.avz() & IIf(sServer <> "", sServer, ab.ai.awa()) & _
                   IIf(sDefaultCatalog = "", "", ab.ai.awb() & sDefaultCatalog) & ab.ai.awc() & sUserName & _
                   ab.ai.awd() & sPassword
            Else
                ' Integrated form: only server and optional catalog, so UserName and Password are
                ' ignored whatever they hold.
                Return ab.ai.awe() & IIf(sServer <> "", sServer, ab.ai.awa()) & _
                   IIf(sDefaultCatalog = "", "", ab.ai.awb() & sDefaultCatalog)
            End If
        End If

    End Function

    ''' <summary>
    ''' Creates a SqlCommand with no connection yet; ExecuteDBCommand(cmd),
    ''' ExecuteDBScalerCommand(cmd), GetDBTable(cmd) or the caller attach one later. The command
    ''' type defaults to Text.
    ''' </summary>
    Public Function GetDBCommand(Optional ByVal sql As String = "", Optional ByVal CmdType As CommandType = CommandType.Text, _
        Optional ByVal CmdTimeout As Integer = 0) As IDbCommand

        Try
            Dim cmd As IDbCommand
            If OLEDBProvider = ab.ai.ceb() Then

            Else
                cmd = New System.Data.SqlClient.SqlCommand(sql)
            End If
            ' 0 or a negative value means the module CommandTimeOut: with the default field,
            ' CmdTimeout 0 gives 300 seconds, while 45 gives 45.
            If CmdTimeout <= 0 Then
                cmd.CommandTimeout = CommandTimeOut
            Else
                cmd.CommandTimeout = CmdTimeout
            End If
            cmd.CommandType = CmdType

            Return cmd
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Like the overload above, but attaches cn (not opened here) and always takes the module
    ''' CommandTimeOut; callers needing another limit, such as GetDBTable(oConn, ...), overwrite
    ''' CommandTimeout afterwards.
    ''' </summary>
    Public Function GetDBCommand(ByVal cn As IDbConnection, Optional ByVal sql As String = "", Optional ByVal CmdType As CommandType = CommandType.Text) As IDbCommand
        Try
            Dim cmd As IDbCommand
            If OLEDBProvider = ab.ai.ceb() Then

            Else
                cmd = New System.Data.SqlClient.SqlCommand(sql)
            End If
            cmd.CommandTimeout = CommandTimeOut
            cmd.Connection = cn
            cmd.CommandType = CmdType

            Return cmd
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Runs sql on a new connection built from the module fields and opened here. True is returned
    ''' only after ExecuteNonQuery succeeds; a failure propagates as an exception rather than as
    ''' False. The Finally closes the connection either way.
    ''' </summary>
    Public Function ExecuteDBCommand(ByVal sql As String, Optional ByVal CmdType As CommandType = CommandType.Text) As Boolean
        Dim cn As IDbConnection
        Try
            cn = GetDBConnection()
            cn.Open()
            Dim cmd As IDbCommand = GetDBCommand(cn, sql, CmdType)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Executes a prepared command. A command without a connection gets a new one built from the
    ''' module fields and keeps it afterwards, while a command that already has one uses it. The
    ''' Finally closes the connection however it was obtained, so running the same command again
    ''' depends on the state check below to reopen it.
    ''' </summary>
    Public Function ExecuteDBCommand(ByVal cmd As IDbCommand) As Boolean
        Dim cn As IDbConnection
        Dim bHasOwnPrivateConnection As Boolean

        Try

            If cmd.Connection Is Nothing Then
                cn = GetDBConnection()
                bHasOwnPrivateConnection = False
                cn.Open()
                cmd.Connection = cn
            Else
                cn = cmd.Connection
            End If


            ' Needed for commands carrying a connection closed by an earlier run, as when
            ' CreateLogDBandTable reuses one command object.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            cmd.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            Throw ex
        Finally
            If bHasOwnPrivateConnection = False Then
                cn.Close()
            End If
        End Try

    End Function
    'Returns Scaler value

    Public Function ExecuteDBScalerCommand(ByVal cmd As IDbCommand) As Object
        ' Returns ExecuteScalar's result, the first column of the first row, or Nothing when the
        ' query returns no rows. Connection handling matches ExecuteDBCommand(cmd): a missing
        ' connection is created from the module fields and stays on the command, a closed one is
        ' opened, and the Finally closes it again.
        Dim cn As IDbConnection

        Try

            If cmd.Connection Is Nothing Then
                cn = GetDBConnection()
                cmd.Connection = cn
            Else
                cn = cmd.Connection
            End If


            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Return cmd.ExecuteScalar()


        Catch ex As Exception
            Throw ex
        Finally

            cn.Close()

        End Try

    End Function

    Public Function ExecuteDBScalerCommand(ByVal sql As String) As Object
        ' Builds both command and connection itself, so the command takes the module
        ' CommandTimeOut and the connection the module fields; the connection is closed in the
        ' Finally after the value is read.
        Dim cmd As IDbCommand
        Dim cn As IDbConnection

        Try
            cmd = GetDBCommand(sql, CommandType.Text)
            cn = GetDBConnection()
            cn.Open()
            cmd.Connection = cn
            Return cmd.ExecuteScalar()


        Catch ex As Exception
            Throw ex
        Finally

            cn.Close()

        End Try


    End Function


    ''' <summary>
    ''' Wraps cmd in a SqlDataAdapter as its select command, or returns Nothing when OLEDBProvider
    ''' equals ab.ai.ceb(). Fill on such an adapter opens a closed connection and closes it again
    ''' itself, which is why GetDBDataSet and the GetDBTable overloads never call Open.
    ''' </summary>
    Public Function GetDBAdapter(ByVal cmd As IDbCommand) As IDbDataAdapter
        Try
            If OLEDBProvider = ab.ai.ceb() Then
                Return Nothing
            Else
                Return New System.Data.SqlClient.SqlDataAdapter(cmd)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Adapter without a select command; the caller must set one before Fill.
    ''' </summary>
    Public Function GetDBAdapter() As IDbDataAdapter
        Try
            If OLEDBProvider = ab.ai.ceb() Then
                Return Nothing
            Else
                Return New System.Data.SqlClient.SqlDataAdapter()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Gives cmd a fresh connection from the module fields, replacing any it had. With
    ''' CommandBehavior.CloseConnection that connection closes when the caller closes the reader, so
    ''' the caller owns the reader and must close it; the connection is closed here only if opening
    ''' or executing fails.
    ''' </summary>
    Public Function GetDBDataReader(ByVal cmd As IDbCommand) As IDataReader
        Dim cn As IDbConnection = GetDBConnection()
        Try

            cn.Open()
            cmd.Connection = cn
            Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As Exception
            If Not (cn Is Nothing) Then cn.Close()
            Throw ex
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Same ownership rule as the command overload: the returned reader keeps its connection open
    ''' until the caller closes the reader.
    ''' </summary>
    Public Function GetDBDataReader(ByVal sql As String, Optional ByVal CmdType As CommandType = CommandType.Text) As IDataReader
        Dim cn As IDbConnection = GetDBConnection()
        Try

            cn.Open()
            Dim cmd As IDbCommand = GetDBCommand(cn, sql, CmdType)
            Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As Exception
            If Not (cn Is Nothing) Then cn.Close()
            Throw ex
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Fills a new DataSet through the adapter, one DataTable per result set the batch returns;
    ''' Fill opens and closes the connection, so the Close in the Finally meets a closed connection.
    ''' </summary>
    Public Function GetDBDataSet(ByVal sql As String, Optional ByVal CmdType As CommandType = CommandType.Text) As DataSet
        Dim cn As IDbConnection
        Dim ds As New DataSet
        Try
            cn = GetDBConnection()
            Dim cmd As IDbCommand = GetDBCommand(cn, sql, CmdType)
            Dim da As IDbDataAdapter = GetDBAdapter(cmd)
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
        End Try
    End Function

    Public Function GetDBParameter(Optional ByVal ParaName As String = Nothing, Optional ByVal ParaValue As Object = Nothing, _
    Optional ByVal ParaType As Integer = 0, Optional ByVal ParaSize As Integer = 0, _
    Optional ByVal ParaDir As ParameterDirection = ParameterDirection.Input) As IDataParameter

        If OLEDBProvider = ab.ai.ceb() Then
            Return Nothing
        End If
        Dim para As New System.Data.SqlClient.SqlParameter
        If ParaType = 0 Then
            ParaType = System.Data.SqlDbType.VarChar
        End If

        Try

            If ParaName Is Nothing = False Then
                para.ParameterName = ParaName
            End If
            para.Direction = ParaDir

            ' Bit goes out as TinyInt, but the checks below still test the requested type, so a
            ' Bit parameter counts as numeric in the empty-value test.
            If ParaType = SqlDbType.Bit Then
                para.SqlDbType = SqlDbType.TinyInt
            Else
                para.SqlDbType = ParaType
            End If

            If ParaValue Is Nothing = False Then
                If IsNumericType(CType(ParaType, SqlDbType)) Or _
                IsDateTimeType(CType(ParaType, SqlDbType)) Then
                    ' Trim converts the value to its text, so this test works on any object; 0
                    ' stays 0 because its text is not empty, while a blank string becomes DBNull.
                    If Trim(ParaValue) <> "" Then
                        para.Value = ParaValue
                    Else
                        para.Value = DBNull.Value
                    End If
                Else
                    para.Value = ParaValue

                End If
            Else
                ' A Nothing value is assigned unchanged whatever the type.
                para.Value = ParaValue
            End If
            ' A positive size wins; size 0 on Char, NChar, VarChar or NVarChar becomes 4000; a
            ' negative size or any other type leaves Size at its default.
            If ParaSize > 0 Then
                para.Size = ParaSize
            ElseIf ParaSize = 0 And (ParaType = SqlDbType.Char Or ParaType = SqlDbType.NChar Or ParaType = SqlDbType.VarChar Or ParaType = SqlDbType.NVarChar) Then
                para.Size = 4000
            End If

            GetDBParameter = para
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' True for the ten integer, decimal, money, floating-point and Bit types; GetDBParameter uses
    ''' it to decide when a blank value becomes DBNull.
    ''' </summary>
    Public Function IsNumericType(ByVal DBType As SqlDbType) As Boolean
        Select Case DBType
            Case SqlDbType.BigInt, SqlDbType.Decimal, _
             SqlDbType.Int, SqlDbType.Money, SqlDbType.Real, _
             SqlDbType.SmallInt, SqlDbType.SmallMoney, _
             SqlDbType.TinyInt, SqlDbType.Float, SqlDbType.Bit
                Return True

            Case Else
                Return False

        End Select

    End Function

    ''' <summary>
    ''' The six character types, fixed and variable length, Unicode or not; NText and Text also
    ''' count as blobs in IsBlobType.
    ''' </summary>
    Public Function IsTextType(ByVal DBType As SqlDbType) As Boolean
        Select Case DBType

            Case SqlDbType.NVarChar, SqlDbType.NText, SqlDbType.Text, SqlDbType.VarChar, _
             SqlDbType.Char, SqlDbType.NChar
                Return True

            Case Else
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Only Image, NText and Text; VarBinary and VarChar return False whatever their declared
    ''' length.
    ''' </summary>
    Public Function IsBlobType(ByVal DBType As SqlDbType) As Boolean
        Select Case DBType

            Case SqlDbType.Image, SqlDbType.NText, SqlDbType.Text
                Return True

            Case Else
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Only DateTime and SmallDateTime; Date, Time, DateTime2 and DateTimeOffset return False, so
    ''' GetDBParameter passes blank strings through unchanged for them.
    ''' </summary>
    Public Function IsDateTimeType(ByVal DBType As SqlDbType) As Boolean

        Select Case DBType

            Case SqlDbType.DateTime, SqlDbType.SmallDateTime
                Return True
            Case Else
                Return False

        End Select

    End Function


    ''' <summary>
    ''' Uses the command's connection or creates one from the module fields and attaches it; Fill
    ''' opens it as needed and the Finally closes it. Only the first result set is returned, so a
    ''' statement producing none leaves ds.Tables empty and Tables(0) throws.
    ''' </summary>
    Public Function GetDBTable(ByVal cmd As IDbCommand) As DataTable
        Dim cn As IDbConnection
        Dim ds As New DataSet
        Try

            If cmd.Connection Is Nothing Then
                cn = GetDBConnection()
                cmd.Connection = cn
            Else
                cn = cmd.Connection
            End If
            Dim da As IDataAdapter = GetDBAdapter(cmd)
            da.Fill(ds)
            Return ds.Tables(0)
        Catch ex As Exception
            Throw ex
        Finally

            cn.Close()

        End Try

    End Function

    Public Function GetDBTable(ByVal sql As String, Optional ByVal QryType As CommandType = CommandType.Text) As DataTable
        Dim cn As IDbConnection
        Dim ds As New DataSet
        Try

            cn = GetDBConnection()
            Dim cmd As IDbCommand = GetDBCommand(sql, CommandType.Text)
            cmd.Connection = cn
            Dim da As IDataAdapter = GetDBAdapter(cmd)
            ' The command was created as Text; the requested type set here still applies because
            ' the adapter holds this same command object and Fill reads the type when it runs.
            cmd.CommandType = QryType
            da.Fill(ds)
            Return ds.Tables(0)
        Catch ex As System.Data.SqlClient.SqlException
            Throw ex
        Catch ex As Exception
            Throw ex
        Finally

            cn.Close()

        End Try

    End Function


    ''' <summary>
    ''' Writes the added, changed and deleted rows of dt back to the database. selectqry must be a
    ''' SELECT over the target table: SqlCommandBuilder derives the INSERT, UPDATE and DELETE
    ''' statements from its schema, and updates and deletes need a primary key or unique column
    ''' among the selected columns. Returns dt, typed as Object because no return type is declared.
    ''' </summary>
    Public Function DBUpdateDataTable(ByVal dt As DataTable, ByVal selectqry As String)
        Dim cn As IDbConnection
        Try
            cn = GetDBConnection()
            Dim cmd As IDbCommand = GetDBCommand(cn, selectqry, CommandType.Text)
            Dim da As New System.Data.SqlClient.SqlDataAdapter(CType(cmd, System.Data.SqlClient.SqlCommand))
            ' Creating the builder attaches it to da; without it, Update would have no INSERT,
            ' UPDATE or DELETE command for the first changed row.
            Dim cb As New System.Data.SqlClient.SqlCommandBuilder(da)
            da.Update(dt)
            ' Marks every row unchanged, so a second call with the same table finds nothing to
            ' write.
            dt.AcceptChanges()
            Return dt
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Turns DBNull into Nothing; any other value, Nothing included, comes back unchanged.
    ''' </summary>
    Public Function GetDBVal(ByVal obj As Object) As Object
        If obj Is DBNull.Value Then
            Return Nothing
        End If

        GetDBVal = obj
    End Function

    ''' <summary>
    ''' For Bit the value is compared with True through late binding, so True gives 1 and False
    ''' gives 0, and a value that cannot be converted to Boolean throws. Other types pass through
    ''' unchanged.
    ''' </summary>
    Public Function GetDBVal(ByVal obj As Object, ByVal datatype As SqlDbType) As Object
        If obj Is DBNull.Value Then
            Return Nothing
        End If
        If datatype = SqlDbType.Bit Then
            If obj = True Then
                GetDBVal = 1
            Else
                GetDBVal = 0
            End If
        Else
            GetDBVal = obj
        End If

    End Function

    ''' <summary>
    ''' Same as the SqlDbType overload, but the bit case is found by comparing the lower-cased type
    ''' name with ab.ai.cea(), so the case of datatype does not matter; datatype must not be
    ''' Nothing.
    ''' </summary>
    Public Function GetDBVal(ByVal obj As Object, ByVal datatype As String) As Object
        If obj Is DBNull.Value Then
            Return Nothing
        End If
        Dim strDataType As String = datatype.ToLower
        If strDataType = ab.ai.cea() Then
            If obj = True Then
                Return 1
            Else
                Return 0
            End If
        Else
            Return obj
        End If

    End Function

    ''' <summary>
    ''' Linear, case-insensitive search by ColumnName returning the first matching index or -1; for
    ''' example, ID finds a column named Id at index 0.
    ''' </summary>
    Public Function GetDBColIndex(ByVal ColName As String, ByVal dt As DataTable) As Integer
        Dim colcount, i As Integer
        colcount = dt.Columns.Count
        For i = 0 To colcount - 1
            If dt.Columns(i).ColumnName.ToLower = ColName.ToLower Then
                Return i
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Wraps inStr in ab.ai.bmi() and replaces every bmi inside with ab.ai.bmj(), the same
    ''' substitution IsTableFoundInDB, GetLatestPackages and GetSSISOpsObjectCreationScript apply
    ''' before placing names in SQL. Unlike DBString it has no Nothing check, so inStr must not be
    ''' Nothing.
    ''' </summary>
    Public Function SQLStr(ByVal inStr As String) As String
        Return String.Concat(ab.ai.bmi(), inStr.Replace(ab.ai.bmi(), ab.ai.bmj()), ab.ai.bmi())
    End Function

    ''' <summary>
    ''' Text as a SQL string literal's content: Nothing gives "", each single quote is doubled.
    ''' </summary>
    Public Function DBString(ByVal inStr As String) As String
        If inStr Is Nothing Then Return ""
        Return inStr.Replace(WrapperGlobalDef.sq, WrapperGlobalDef.sq2)
    End Function

    ''' <summary>
    ''' The deployment credential (DeployConfiguration): Windows authentication stands for the
    ''' current user.
    ''' </summary>
    Public Function CredUseCurrent(ByVal oCredential As ConnectionInfo) As Boolean
        Return oCredential.UseWindowsAuthentication
    End Function

    Public Function CredUserName(ByVal oCredential As ConnectionInfo) As String
        Return oCredential.UserName
    End Function

    Public Function CredPassword(ByVal oCredential As ConnectionInfo) As String
        Return oCredential.Password
    End Function

    ''' <summary>
    ''' Connection string for a provider of the provider list: its provider name (OLE DB providers),
    ''' the data source, then the integrated security attribute when sTrustedConnection is given (the
    ''' provider's own value for it where the list names one) or else user and password, then the
    ''' extended attributes. Empty parts are left out.
    ''' </summary>
    Public Function BuildConnectionString(ByVal oProvider As ProviderInfo, ByVal sDataSource As String, ByVal sUserName As String, _
                                          ByVal sPassword As String, ByVal sTrustedConnection As String, ByVal sExtendedAttr As String) As String
        Dim sb As New System.Text.StringBuilder
        If oProvider.APIType = enumProviderType.OLEDB AndAlso Not String.IsNullOrEmpty(oProvider.ProviderName) Then
            sb.Append("Provider=").Append(oProvider.ProviderName).Append(";")
        End If
        If Not String.IsNullOrEmpty(sDataSource) Then sb.Append(WrapperGlobalDef.CONNECTION_DATASOURCE).Append("=").Append(sDataSource).Append(";")
        If Not String.IsNullOrEmpty(sTrustedConnection) Then
            ' The provider's own value replaces the caller's, so sTrustedConnection only decides
            ' whether the attribute is written: with the provider value SSPI and the caller
            ' passing true, SSPI is written. User and password are then left out even when given.
            If Not String.IsNullOrEmpty(oProvider.IntegratedSecurityValue) Then sTrustedConnection = oProvider.IntegratedSecurityValue
            sb.Append(WrapperGlobalDef.CONNECTION_INTEGRATEDSEURITY).Append("=").Append(sTrustedConnection).Append(";")
        Else
            If Not String.IsNullOrEmpty(sUserName) Then sb.Append(WrapperGlobalDef.CONNECTION_USER_ID).Append("=").Append(sUserName).Append(";")
            If Not String.IsNullOrEmpty(sPassword) Then sb.Append(WrapperGlobalDef.CONNECTION_PASSWORD).Append("=").Append(sPassword).Append(";")
        End If
        ' Blanks and trailing semicolons are removed before one semicolon is appended, so "
        ' A=1;B=2;; " becomes "A=1;B=2;".
        If Not String.IsNullOrEmpty(sExtendedAttr) Then sb.Append(sExtendedAttr.Trim.TrimEnd(";"c)).Append(";")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Assembles the text of a log insert for pre- or post-execute events by joining ab.ai
    ''' fragments with the scope name and with asy() or asz() for each Boolean flag. An event equal
    ''' to cds() takes the first form; one equal to cdw() takes the second, which also encodes
    ''' bRowCountSupport. Any other event name leaves the base text empty. A scope equal to
    ''' ab.ai.ajo() reads bCustLoggingPackageScope, while every other scope reads
    ''' bCustLoggingTaskScope. The custom-column fragments from GetCustomLogParaString are appended
    ''' in every case.
    ''' </summary>
    Public Function GetLogInsertSQL_OnPrePostExecute(ByVal sScope As String, ByVal sEventName As String, ByVal bRowCountSupport As Boolean, _
                                                ByVal bCustLoggingSupport As Boolean, ByVal bCustLoggingPackageScope As Boolean, _
                                                ByVal bCustLoggingTaskScope As Boolean, _
                                                ByVal varCustomValue_Num_1 As String, ByVal varCustomValue_Num_2 As String, ByVal varCustomValue_Num_3 As String, _
                                                ByVal varCustomValue_Dt_1 As String, _
                                                ByVal varCustomValue_Dt_2 As String, ByVal varCustomValue_Dt_3 As String, _
                                                ByVal varCustomValue_Str_1 As String, _
                                                ByVal varCustomValue_Str_2 As String, ByVal varCustomValue_Str_3 As String) As String
        Dim sSQL As String = ""

        'For OnPreExecute / OnPostExecute
        If sEventName = ab.ai.cds() Then
            If sScope = ab.ai.ajo() Then
                'Package Scope
                sSQL = ab.ai.cdt() & sScope & ab.ai.cdu() _
                    & IIf(bCustLoggingPackageScope, ab.ai.asy(), ab.ai.asz()) & ""
            Else
                'Task Scope
                sSQL = ab.ai.cdt() & sScope & ab.ai.cdv() _
                    & IIf(bCustLoggingTaskScope, ab.ai.asy(), ab.ai.asz()) & ""

            End If

            'For OnPostExecute
        ElseIf sEventName = ab.ai.cdw() Then
            If sScope = ab.ai.ajo() Then
                'Package Scope
                sSQL = ab.ai.cdx() & sScope & ab.ai.cdy() _
                    & IIf(bRowCountSupport, ab.ai.asy(), ab.ai.asz()) _
                    & ab.ai.cdz() _
                    & IIf(bCustLoggingPackageScope, ab.ai.asy(), ab.ai.asz())

            Else
                'Task Scope
                sSQL = ab.ai.cdx() & sScope & ab.ai.cdy() _
                    & IIf(bRowCountSupport, ab.ai.asy(), ab.ai.asz()) _
                    & ab.ai.cdz() _
                    & IIf(bCustLoggingTaskScope, ab.ai.asy(), ab.ai.asz())

            End If

        End If

        sSQL &= GetCustomLogParaString(sScope, bCustLoggingSupport, bCustLoggingPackageScope, bCustLoggingTaskScope, _
                    varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                    varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                    varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3)

        Return sSQL
    End Function

    ''' <summary>
    ''' Builds the alert log text from cdp(), the scope, cdq(), a status and cdr(), followed by the
    ''' custom-column fragments. The status is bcf() only when sEventName equals cdo(); every other
    ''' event name, an empty one included, gets bch().
    ''' </summary>
    Public Function GetLogInsertSQL_OnAlert(ByVal sScope As String, ByVal sEventName As String, _
                                                ByVal bCustLoggingSupport As Boolean, ByVal bCustLoggingPackageScope As Boolean, _
                                                ByVal bCustLoggingTaskScope As Boolean, _
                                                ByVal varCustomValue_Num_1 As String, ByVal varCustomValue_Num_2 As String, ByVal varCustomValue_Num_3 As String, _
                                                ByVal varCustomValue_Dt_1 As String, _
                                                ByVal varCustomValue_Dt_2 As String, ByVal varCustomValue_Dt_3 As String, _
                                                ByVal varCustomValue_Str_1 As String, _
                                                ByVal varCustomValue_Str_2 As String, ByVal varCustomValue_Str_3 As String) As String

        'For Alert Start/Finished
        Dim sExeStatus As String
        If sEventName = ab.ai.cdo() Then
            sExeStatus = ab.ai.bcf()
        Else
            sExeStatus = ab.ai.bch()
        End If

        Dim sSQL As String = String.Concat(ab.ai.cdp(), sScope, ab.ai.cdq(), sExeStatus, ab.ai.cdr())

        sSQL = String.Concat(sSQL, GetCustomLogParaString(sScope, bCustLoggingSupport, bCustLoggingPackageScope, bCustLoggingTaskScope, _
                    varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                    varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                    varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3))
        Return sSQL
    End Function

    ''' <summary>
    ''' Returns the custom-column fragments for a log insert, or an empty string. Fragments are
    ''' produced only when bCustLoggingSupport is set and a scope flag matches the scope: the
    ''' package flag with scope ab.ai.ajo(), or the task flag with scope ab.ai.bdn(). A scope equal
    ''' to neither value yields an empty string whatever the flags.
    ''' </summary>
    Public Function GetCustomLogParaString(ByVal sScope As String, _
                                            ByVal bCustLoggingSupport As Boolean, ByVal bCustLoggingPackageScope As Boolean, _
                                            ByVal bCustLoggingTaskScope As Boolean, _
                                            ByVal varCustomValue_Num_1 As String, ByVal varCustomValue_Num_2 As String, ByVal varCustomValue_Num_3 As String, _
                                            ByVal varCustomValue_Dt_1 As String, _
                                            ByVal varCustomValue_Dt_2 As String, ByVal varCustomValue_Dt_3 As String, _
                                            ByVal varCustomValue_Str_1 As String, _
                                            ByVal varCustomValue_Str_2 As String, ByVal varCustomValue_Str_3 As String) As String

        Dim bScope As Boolean
        Dim sSQL As String = ""

        If bCustLoggingSupport = False OrElse Not ((bCustLoggingPackageScope And sScope = ab.ai.ajo()) _
                Or (bCustLoggingTaskScope And sScope = ab.ai.bdn())) Then
            bScope = False
        Else
            bScope = True
        End If

        'Determine if Any Log Column is used as output variable
        If bScope Then
            ' Each nonblank variable adds its own fragment in the fixed order Num 1 to 3, Dt 1 to
            ' 3, Str 1 to 3; Trim turns Nothing and whitespace-only values into blanks. With only
            ' Num_2 and Str_1 set, the result is cdg() followed by cdl().
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Num_1))) Then
                sSQL &= ab.ai.cdf()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Num_2))) Then
                sSQL &= ab.ai.cdg()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Num_3))) Then
                sSQL &= ab.ai.cdh()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Dt_1))) Then
                sSQL &= ab.ai.cdi()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Dt_2))) Then
                sSQL &= ab.ai.cdj()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Dt_3))) Then
                sSQL &= ab.ai.cdk()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Str_1))) Then
                sSQL &= ab.ai.cdl()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Str_2))) Then
                sSQL &= ab.ai.cdm()
            End If
            If Not (String.IsNullOrEmpty(Trim(varCustomValue_Str_3))) Then
                sSQL &= ab.ai.cdn()
            End If
        End If

        Return sSQL
    End Function

    ''' <summary>
    ''' Returns the SSISOpsObjectCheck_Sql resource, with the database-name placeholder replaced
    ''' when sDBName is given; with no name, the placeholder stays in the text.
    ''' </summary>
    Public Function GetSSISOpsObjectCheckScript(ByVal sDBName As String) As String
        'Check Object Existing in ssisops_framework_ver and quit if objects has already existed

        Dim sSQL As String

        If String.IsNullOrEmpty(sDBName) Then
            sSQL = My.Resources.SSISOpsObjectCheck_Sql
        Else
            sSQL = My.Resources.SSISOpsObjectCheck_Sql.Replace(WrapperGlobalDef.PLACEHOLDER_DBNAME, sDBName)
        End If

        Return sSQL
    End Function

    ''' <summary>
    ''' The database-name and framework-version placeholders are both replaced only when sDBName is
    ''' given; an empty name returns the resource untouched, version placeholder included.
    ''' </summary>
    Public Function GetSSISOpsFrameworkSyncScript(ByVal sDBName As String) As String

        Dim sSQL As String

        If String.IsNullOrEmpty(sDBName) Then
            sSQL = My.Resources.SSISOpsFrameworkSync_Sql
        Else
            sSQL = My.Resources.SSISOpsFrameworkSync_Sql.Replace(WrapperGlobalDef.PLACEHOLDER_DBNAME, sDBName) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_SSISOPS_FRAMEWORK_VERSION, CStr(WrapperGlobalDef.SSISOPS_FRAMEWORK_VERSION))
        End If

        Return sSQL
    End Function


    ''' <summary>
    ''' Fills the object-creation resource with the version argument (empty by default), today's
    ''' date converted with CType, the framework version, and the name from My.User.Name. The
    ''' database-name placeholder is replaced only when sDBName is given, and the other four
    ''' placeholders are replaced in both branches.
    ''' </summary>
    Public Function GetSSISOpsObjectCreationScript(ByVal sDBName As String, Optional ByVal sVersion As String = "") As String


        Dim sSQL As String

        Dim sLoginUsername As String
        sLoginUsername = My.User.Name
        ' A Nothing name skips this substitution, and the Replace calls below then remove the
        ' user-name placeholder, because String.Replace treats Nothing as an empty replacement.
        If String.IsNullOrEmpty(sLoginUsername) = False Then
            sLoginUsername = sLoginUsername.Replace(ab.ai.bmi(), ab.ai.bmj())
        End If

        If String.IsNullOrEmpty(sDBName) Then
            sSQL = My.Resources.SSISOpsObjectCreate_Sql.Replace(WrapperGlobalDef.PLACEHOLDER_VERSION, sVersion) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_DATE, CType(System.DateTime.Today, String)) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_SSISOPS_FRAMEWORK_VERSION, CType(WrapperGlobalDef.SSISOPS_FRAMEWORK_VERSION, String)) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_USER_NAME, sLoginUsername)

        Else
            sSQL = My.Resources.SSISOpsObjectCreate_Sql.Replace(WrapperGlobalDef.PLACEHOLDER_DBNAME, sDBName) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_VERSION, sVersion) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_DATE, CType(System.DateTime.Today, String)) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_SSISOPS_FRAMEWORK_VERSION, CType(WrapperGlobalDef.SSISOPS_FRAMEWORK_VERSION, String)) _
                .Replace(WrapperGlobalDef.PLACEHOLDER_USER_NAME, sLoginUsername)
        End If

        Return sSQL
    End Function
    ''' <summary>
    ''' Produces two lines: the first uses sDBName twice plus the data file path, and the second the
    ''' log file path. Both paths combine sDBPath with sDBName plus the ccw() or ccx() suffix, so
    ''' D:\Data and Log give D:\Data\Log followed by each suffix. Path.Combine throws if sDBPath is
    ''' Nothing.
    ''' </summary>
    Public Function GetLogCreateDBSQL(ByVal sDBName As String, ByVal sDBPath As String) As String
        Dim sSQL As New System.Text.StringBuilder
        Dim sMSDFPath As String = System.IO.Path.Combine(sDBPath, String.Concat(sDBName, ab.ai.ccw()))
        Dim sLDFPath As String = System.IO.Path.Combine(sDBPath, String.Concat(sDBName, ab.ai.ccx()))

        sSQL.AppendLine(String.Concat(ab.ai.ccy(), sDBName, ab.ai.ccz(), sDBName, ab.ai.cda(), _
            sMSDFPath, ab.ai.cdb()))
        sSQL.AppendLine(String.Concat(ab.ai.cdc(), sDBName, ab.ai.cdd(), sLDFPath, _
            ab.ai.cde()))

        Return sSQL.ToString
    End Function

    'Returns Log table structure
    Public Function GetLogCreateTableSQL(ByVal sTableName As String, ByVal sDBName As String) As String
        ' Emits a fixed sequence of fragments, one per line via AppendLine. sDBName goes only into
        ' the first line, and sTableName into the lines built from cci/ccj and cck/ccl.
        ' GetRowCountCreateTableSQL shares the first three lines and every line from ccf() on.
        Dim sSQL As New System.Text.StringBuilder()

        sSQL.AppendLine(String.Concat(ab.ai.cbj(), sDBName, ab.ai.cbk(), sTableName, ab.ai.cbl()))
        sSQL.AppendLine(ab.ai.cbm())
        sSQL.AppendLine(ab.ai.cbn())
        sSQL.AppendLine(ab.ai.ccq())
        sSQL.AppendLine(ab.ai.ccr())
        sSQL.AppendLine(ab.ai.ccs())
        sSQL.AppendLine(ab.ai.ccc())
        sSQL.AppendLine(ab.ai.cct())
        sSQL.AppendLine(ab.ai.ccu())
        sSQL.AppendLine(ab.ai.ccv())

        sSQL.AppendLine(ab.ai.ccf())
        sSQL.AppendLine(ab.ai.ccg())
        sSQL.AppendLine(ab.ai.cch())
        sSQL.AppendLine(String.Concat(ab.ai.cci(), sTableName, ab.ai.ccj()))
        sSQL.AppendLine(String.Concat(ab.ai.cck(), sTableName, ab.ai.ccl()))

        sSQL.AppendLine(ab.ai.ccm())
        sSQL.AppendLine(ab.ai.ccn())
        sSQL.AppendLine(ab.ai.cco())
        sSQL.AppendLine(ab.ai.ccp())

        Return sSQL.ToString

    End Function

    'Returns Log table structure for "RowCount" support
    Public Function GetRowCountCreateTableSQL(ByVal sTableName As String, ByVal sDBName As String) As String

        ' Same head and tail as GetLogCreateTableSQL; only the middle differs, running from cbo()
        ' to cce() and including the ccc() line the other builder also uses.
        Dim sSQL As New System.Text.StringBuilder

        sSQL.AppendLine(String.Concat(ab.ai.cbj(), sDBName, ab.ai.cbk(), sTableName, ab.ai.cbl()))
        sSQL.AppendLine(ab.ai.cbm())
        sSQL.AppendLine(ab.ai.cbn())
        sSQL.AppendLine(ab.ai.cbo())
        sSQL.AppendLine(ab.ai.cbp())
        sSQL.AppendLine(ab.ai.cbq())
        sSQL.AppendLine(ab.ai.cbr())
        sSQL.AppendLine(ab.ai.cbs())
        sSQL.AppendLine(ab.ai.cbt())
        sSQL.AppendLine(ab.ai.cbu())
        sSQL.AppendLine(ab.ai.cbv())
        sSQL.AppendLine(ab.ai.cbw())
        sSQL.AppendLine(ab.ai.cbx())

        sSQL.AppendLine(ab.ai.cby())
        sSQL.AppendLine(ab.ai.cbz())
        sSQL.AppendLine(ab.ai.cca())
        sSQL.AppendLine(ab.ai.ccb())
        sSQL.AppendLine(ab.ai.ccc())
        sSQL.AppendLine(ab.ai.ccd())
        sSQL.AppendLine(ab.ai.cce())
        sSQL.AppendLine(ab.ai.ccf())
        sSQL.AppendLine(ab.ai.ccg())
        sSQL.AppendLine(ab.ai.cch())
        sSQL.AppendLine(String.Concat(ab.ai.cci(), sTableName, ab.ai.ccj()))
        sSQL.AppendLine(String.Concat(ab.ai.cck(), sTableName, ab.ai.ccl()))


        sSQL.AppendLine(ab.ai.ccm())
        sSQL.AppendLine(ab.ai.ccn())
        sSQL.AppendLine(ab.ai.cco())
        sSQL.AppendLine(ab.ai.ccp())

        Return sSQL.ToString

    End Function

    'Check Connection Info
    'Added October 2007
    Public Function TestConnection(ByVal oConnInfo As ConnectionInfo, ByRef sError As String) As Boolean
        ' Opens a connection built from oConnInfo.SqlConnectionString(False) without touching the
        ' module fields. Returns True when Open succeeds; otherwise any exception's message goes
        ' into sError and False is returned, while on success sError keeps its previous value. The
        ' Finally closes only an open connection.
        Dim cn As IDbConnection
        Try
            cn = GetDBConnection(oConnInfo.SqlConnectionString(False))
            cn.Open()
            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            If Not (cn Is Nothing) AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    'Get List of Database in the current server from conection info
    'Added October 2007
    Public Function GetListOfDatabses(ByVal oConnInfo As ConnectionInfo) As DataTable
        ' Runs the ab.ai.cbi() query on the server from oConnInfo; GetDBTable fills the first
        ' result set and closes the connection. The module fields stay as they were, though the
        ' command takes the module CommandTimeOut.
        Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))

        Dim cmd As IDbCommand = GetDBCommand(cn, ab.ai.cbi(), CommandType.Text)
        Dim dtDB As DataTable = GetDBTable(cmd)

        Return dtDB

    End Function

    'Get I/O location information from SQL Server
    'Added October 2007
    Public Function GetMasterDBPath(ByVal oConnInfo As ConnectionInfo) As String

        ' Returns the scalar from the ab.ai.cbh() query cast to String; the connection comes from
        ' oConnInfo, and ExecuteDBScalerCommand opens and closes it.
        Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))
        Dim cmd As IDbCommand = GetDBCommand(cn, ab.ai.cbh(), CommandType.Text)

        Return CType(ExecuteDBScalerCommand(cmd), String)

    End Function

    'Create Log DB and Table from SQL Server
    'Version 3.2005.201
    Public Function CreateLogDBandTable(ByVal oConnInfo As ConnectionInfo, _
                            ByVal sCreateDBScript As String, _
                            ByVal sCreateTableScript As String, ByVal sDBName As String) As Boolean


        ' Runs two scripts through one command and one connection from oConnInfo: the database
        ' script first, then the table script after its database-name placeholder is replaced with
        ' sDBName. ExecuteDBScalerCommand closes the connection after each run and reopens it for
        ' the next. Replace runs before the emptiness test, so sCreateTableScript must not be
        ' Nothing, and an empty script skips the second run. Errors propagate as exceptions.
        Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))

        Dim cmd As IDbCommand = GetDBCommand(cn, sCreateDBScript, CommandType.Text)
        ExecuteDBScalerCommand(cmd)

        sCreateTableScript = sCreateTableScript.Replace(WrapperGlobalDef.PLACEHOLDER_DBNAME, sDBName)

        If String.IsNullOrEmpty(sCreateTableScript) = False Then
            cmd.CommandText = sCreateTableScript
            ExecuteDBScalerCommand(cmd)
        End If

        Return True

    End Function

    'Create Log Table from SQL Server
    'Added October 2007
    Public Function CreateLogTable(ByVal oConnInfo As ConnectionInfo, _
                            ByVal sCreateTableScript As String) As Boolean

        ' Runs the table script once as passed; unlike CreateLogDBandTable it replaces no
        ' placeholder, so the caller supplies finished SQL.
        Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))
        Dim cmd As IDbCommand = GetDBCommand(cn, sCreateTableScript, CommandType.Text)

        ExecuteDBScalerCommand(cmd)

        Return True

    End Function

    'Check Log Table is beyond the sDBName
    'Added October 2007
    Public Function IsTableFoundInDB(ByVal oConnInfo As ConnectionInfo, ByVal sTableName As String, ByVal sDBName As String) As Boolean
        ' Builds a count query from cbf(), sDBName, cbg(), the table name with each bmi() replaced
        ' by bmj(), and a closing bmi(); a Nothing table name counts as empty. sDBName is inserted
        ' as given. The scalar is cast to Integer, so a count of 1 or more gives True and 0 gives
        ' False.
        Dim iCount As Integer
        Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))

        Dim cmd As IDbCommand = GetDBCommand(cn, String.Concat(ab.ai.cbf(), sDBName, _
            ab.ai.cbg(), If(sTableName, "").Replace(ab.ai.bmi(), ab.ai.bmj()), ab.ai.bmi()), CommandType.Text)
        iCount = CType(ExecuteDBScalerCommand(cmd), Integer)
        If iCount > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Joins one fragment per True flag in parameter order, then trims the result and replaces
    ''' every ab.ai.ayq() with ab.ai.cbe(). With all twelve flags False the result is an empty
    ''' string; with only OnError and OnWarning True it is cas() followed by cbc(), trimmed and then
    ''' replaced.
    ''' </summary>
    Public Function GetEventFilter(ByVal OnError As Boolean, ByVal OnExecStatusChanged As Boolean, _
                               ByVal OnInformation As Boolean, ByVal OnPostExecute As Boolean, _
                               ByVal OnPostValidate As Boolean, ByVal OnPreExecute As Boolean, _
                               ByVal OnPreValidate As Boolean, ByVal OnQueryCancel As Boolean, _
                               ByVal OnTaskFailed As Boolean, ByVal OnVariableValueChanged As Boolean, _
                               ByVal OnWarning As Boolean, ByVal Diagnostic As Boolean) As String
        Dim sEventFilter As String = ""

        If OnError Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cas())
        End If
        If OnExecStatusChanged Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cat())
        End If
        If OnInformation Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cau())
        End If
        If OnPostExecute Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cav())
        End If
        If OnPostValidate Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.caw())
        End If
        If OnPreExecute Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cax())
        End If
        If OnPreValidate Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cay())
        End If
        If OnQueryCancel Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.caz())
        End If

        If OnTaskFailed Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cba())
        End If
        If OnVariableValueChanged Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cbb())
        End If
        If OnWarning Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cbc())
        End If
        If Diagnostic Then
            sEventFilter = String.Concat(sEventFilter, ab.ai.cbd())
        End If

        sEventFilter = sEventFilter.Trim().Replace(ab.ai.ayq(), ab.ai.cbe())

        Return sEventFilter

    End Function

    'Create from UDL from infomraiton in connection manager setting
    'Added June 2008
    Public Function GetUDLConnectionString(ByVal sUDLPath As String, _
                ByVal oConnInfo As ConnectionInfo) As String

        ' Returns the first attribute line of a UDL file. The file is read locally when oConnInfo
        ' is Nothing, or when its DataSource, trimmed and upper-cased, equals one of four ab.ai
        ' values or this machine's name. Otherwise the server from oConnInfo is asked with a query
        ' built around the path.
        Dim sUDLConnStrID As String
        Dim bUseConnInfo As Boolean

        Try

            If Not (oConnInfo Is Nothing) Then
                If oConnInfo.DataSource.Trim().ToUpper() = ab.ai.bup() Or oConnInfo.DataSource.Trim.ToUpper = ab.ai.buo() Or _
                    oConnInfo.DataSource.Trim.ToUpper = ab.ai.bun() Or oConnInfo.DataSource.Trim.ToUpper = ab.ai.bbx() Or _
                    oConnInfo.DataSource.Trim.ToUpper = My.Computer.Name.ToUpper Then
                    bUseConnInfo = True
                Else
                    bUseConnInfo = False
                End If
            Else
                bUseConnInfo = True
            End If

            ' A file that exists at sUDLPath on this machine is read locally whatever the
            ' DataSource test decided.
            If IO.File.Exists(sUDLPath) Then
                bUseConnInfo = True
            End If

            Dim sUDLConnInfo As String = ""
            If bUseConnInfo = False Then
                ' oConnInfo cannot be Nothing here, because a Nothing oConnInfo already forced the
                ' local read.
                Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))
                sUDLConnStrID = String.Concat(ab.ai.can(), sUDLPath, ab.ai.cao())
                Dim cmd As IDbCommand = GetDBCommand(cn, sUDLConnStrID, CommandType.Text)

                Dim dt As DataTable = GetDBTable(cmd)
                For Each dr As DataRow In dt.Rows
                    ' Each row's first column is trimmed and followed by avt(), so each row
                    ' becomes one piece of the split below.
                    sUDLConnInfo &= StringHelper.GetString(dr(0)).Trim() & ab.ai.avt()
                Next
            Else
                sUDLConnInfo = FileFodersHelper.GetFileContents(sUDLPath, "")
            End If

            ' The text is split on ab.ai.avt(). Pieces that start, after trimming, with bee() or
            ' alv() are skipped. The first other piece that contains alw() is returned, while a
            ' piece without alw() ends the search by throwing with the piece as its message.
            Dim sArryAttr As String() = Split(sUDLConnInfo, ab.ai.avt())

            Dim sAttr As String
            For Each sAttr In sArryAttr
                If sAttr.Trim.StartsWith(ab.ai.bee()) _
                        Or sAttr.Trim.StartsWith(ab.ai.alv()) Then

                ElseIf sAttr.IndexOf(ab.ai.alw()) < 0 Then
                    Throw New Exception(sAttr)
                Else
                    Return sAttr
                End If
            Next

            ' Reached only when every piece was skipped.
            Throw New Exception(ab.ai.cap())
        Catch ex As Exception
            ' Every failure, including those thrown above and any file or query error, is rethrown
            ' as a new exception whose message joins caq(), the path, car() and the original
            ' message.
            Throw New Exception(ab.ai.caq() & sUDLPath & ab.ai.car() & ex.Message)
        End Try


    End Function

    Public Function GetLatestPackages(ByVal oConnInfo As ConnectionInfo, _
                    Optional ByVal sPackageName As String = "") As DataTable
        ' Selects every latest package with the ab.ai.cal() query, or one name's latest through
        ' cam(), the name with each bmi() replaced by bmj(), and a closing bmi(). GetDBTable
        ' closes the connection after filling.
        Dim cn As IDbConnection = GetDBConnection(oConnInfo.SqlConnectionString(False))
        Dim cmd As IDbCommand
        If String.IsNullOrEmpty(sPackageName) = True Then 'get all latest packages
            cmd = GetDBCommand(cn, ab.ai.cal(), CommandType.Text)
        Else 'get latest package with the same name
            cmd = GetDBCommand(cn, String.Concat(ab.ai.cam(), sPackageName.Replace(ab.ai.bmi(), ab.ai.bmj()), _
                ab.ai.bmi()), CommandType.Text)
        End If

        Dim dt As DataTable = GetDBTable(cmd)
        Return dt
    End Function

    'Get Attribute value from from connection string
    'attribute name is not case sensitive
    'Added June 2008
    Public Function GetAttributeValueFromConnectionString(ByVal sConnStr As String, _
                            ByVal AttrName As String) As String
        ' Splits sConnStr on ab.ai.alv() and takes the first nonempty piece whose trimmed,
        ' upper-cased text starts with AttrName, so a prefix also matches: DATA finds a Data
        ' Source piece. The value starts one character past the name, which for a four-letter name
        ' is the sixth character. Blanks and alw() characters are then trimmed from both ends and
        ' alv() characters from the end. When the value starts and ends with bcv(), those
        ' characters are trimmed too. No match returns an empty string.
        Dim sAttr As String
        Dim sInfoArry As String() = Split(sConnStr, ab.ai.alv())
        Dim sResult As String
        Dim iIndex As Integer

        For Each sAttr In sInfoArry
            If Not String.IsNullOrEmpty(sAttr) Then
                iIndex = sAttr.Trim.ToUpper.IndexOf(AttrName.ToUpper)
                If iIndex = 0 Then
                    sResult = sAttr.Substring(iIndex + AttrName.Length + 1)
                    sResult = sResult.Trim().Trim(ab.ai.alw().ToCharArray())

                    sResult = sResult.TrimEnd(ab.ai.alv().ToCharArray())
                    If sResult.StartsWith(ab.ai.bcv()) And sResult.EndsWith(ab.ai.bcv()) Then
                        Return sResult.Trim(ab.ai.bcv().ToCharArray()) 'remove quoted char
                    Else
                        Return sResult
                    End If
                End If

            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' Looks up a standard attribute under each alternative name in turn and keeps the first
    ''' nonempty result, so for the catalog the earliest of six names found wins even if a later
    ''' alias is also present. CONN_ATTR_OTHER uses sOtherAttrName. An enum value without a Case
    ''' leaves the result at Nothing rather than an empty string.
    ''' </summary>
    Public Function GetStandardConnStrAttributeVlaue(ByVal sConnStr As String, _
                ByVal StandardAttr As enumStandardConnectionAttr, Optional ByVal sOtherAttrName As String = "") As String
        Select Case StandardAttr
            Case enumStandardConnectionAttr.CONN_ATTR_CATALOG
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzt())
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzu())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzv())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.auk())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzw())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzx())
                End If

            Case enumStandardConnectionAttr.CONN_ATTR_PASSWORD
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.asp())

            Case enumStandardConnectionAttr.CONN_ATTR_DATASOURCE
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.asq())

            Case enumStandardConnectionAttr.CONN_ATTR_PROVIDER_NAME
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.akz())
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzy())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.alp())
                End If


            Case enumStandardConnectionAttr.CONN_ATTR_USER_ID
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.bzz())
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.caa())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cab())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cac())
                End If

            Case enumStandardConnectionAttr.CONN_ATTR_PORT
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cad())
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cae())
                End If
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.caf())
                End If

            Case enumStandardConnectionAttr.CONN_ATTR_OPTION
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cag())
                If String.IsNullOrEmpty(GetStandardConnStrAttributeVlaue) Then
                    GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cah())
                End If

            Case enumStandardConnectionAttr.CONN_ATTR_FILENAME
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cai())

            Case enumStandardConnectionAttr.CONN_ATTR_URL
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.caj())

            Case enumStandardConnectionAttr.CONN_ATTR_OTHER
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, sOtherAttrName)

            Case enumStandardConnectionAttr.CONN_ATTR_DOMAIN
                GetStandardConnStrAttributeVlaue = GetAttributeValueFromConnectionString(sConnStr, ab.ai.cak())

        End Select


    End Function

    'Translate OLEDB Provide name to Frinedly descriptive name
    'if bParseGUID = False: only for standard providers
    'If gly provider is used, return orginal provider name
    'if bParseGUID = True: use GUI parsing for non-standard providers
    'Added June 2008
    Public Function ParseProvider(ByVal sProvider As String, _
                        Optional ByVal bParseGUID As Boolean = False) As String

        ' Maps a provider name, compared upper-cased, to a canonical name; each pair of accepted
        ' spellings returns one value, in most branches the first of the pair. With bParseGUID the
        ' name is also tested against six identifier values after removing ab.ai.ash() and asi().
        ' An unmatched name comes back exactly as passed, in its original case, and sProvider must
        ' not be Nothing.
        Dim sProviderUC As String = sProvider.ToUpper()

        If (sProviderUC = ab.ai.awq() OrElse sProviderUC = ab.ai.ask()) Then
            Return ab.ai.awq()
        ElseIf (sProviderUC = ab.ai.bgx() OrElse sProviderUC = ab.ai.bzd()) Then
            Return ab.ai.bgx()
        ElseIf (sProviderUC = ab.ai.bgy() OrElse sProviderUC = ab.ai.bze()) Then
            Return ab.ai.bgy()
        ElseIf (sProviderUC = ab.ai.bgt() OrElse sProviderUC = ab.ai.bzf()) Then
            Return ab.ai.bgt()
        ElseIf (sProviderUC = ab.ai.bzg() OrElse sProviderUC = ab.ai.bzh()) Then
            Return ab.ai.bzi()
        ElseIf (sProviderUC = ab.ai.bzg() OrElse sProviderUC = ab.ai.bzh()) Then
            Return ab.ai.bzi()
        ElseIf (sProviderUC = ab.ai.bzj() OrElse sProviderUC = ab.ai.bzk()) Then
            Return ab.ai.bzj()
        ElseIf (sProviderUC = ab.ai.bzl() OrElse sProviderUC = ab.ai.bzm()) Then
            Return ab.ai.bzl()
        ElseIf (sProviderUC = ab.ai.bgv() OrElse sProviderUC = ab.ai.bzn()) Then
            Return ab.ai.bgv()
        ElseIf bParseGUID Then
            Dim sProvider2 As String = sProvider.ToUpper().Replace(ab.ai.ash(), "").Replace(ab.ai.asi(), "")
            If (sProvider2 = ab.ai.asj()) Then
                Return ab.ai.awq()
            ElseIf (sProvider2 = ab.ai.bzo()) Then
                Return ab.ai.bzg()
            ElseIf (sProvider2 = ab.ai.bzp()) Then
                Return ab.ai.bgy()
            ElseIf (sProvider2 = ab.ai.bzq()) Then
                Return ab.ai.bzj()
            ElseIf (sProvider2 = ab.ai.bzr()) Then
                Return ab.ai.bgt()
            ElseIf (sProvider2 = ab.ai.bzs()) Then
                Return ab.ai.bgx()
            Else
                'return orginal value
                Return sProvider
            End If
        Else
            Return sProvider
        End If

    End Function

    'Get Error Code from SQL Exception Message
    'Text string in () is hex-string of SQL Error code (HResult)
    Public Function GetHresultFromException(ByVal exMessage As String) As String
        ' Finds ab.ai.bzb() case-insensitively and returns the text right after it, exactly as
        ' long as ab.ai.bzc(). For a marker at index 10 of length 2 and a bzc() of length 8,
        ' characters 12 to 19 are returned. A missing marker, a Nothing message, or a message too
        ' short for the full length, which makes Substring throw, yields an empty string.
        Try
            Dim sMsg As String = exMessage
            Dim sHresult As String
            If exMessage.ToUpper().IndexOf(ab.ai.bzb()) >= 0 Then
                sHresult = exMessage.Substring( _
                exMessage.ToUpper().IndexOf(ab.ai.bzb()) + ab.ai.bzb().Length _
                , ab.ai.bzc().Length)

            End If


            If String.IsNullOrEmpty(sHresult) = True Then
                Return ""
            Else
                Return sHresult
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    Public Function GetHresultFromException(ByVal ex As Exception) As String
        ' ex must not be Nothing, since reading its Message happens before the guarded overload
        ' runs.
        Return GetHresultFromException(ex.Message)
    End Function

    ''' <summary>
    ''' Maps a .NET type to a SqlDbType by converting the type's Name through the DbType enum
    ''' converter and letting SqlParameter translate the DbType: Int32 gives Int, String gives
    ''' NVarChar, Boolean gives Bit. Both branches attempt the same conversion, but only the second
    ''' swallows a failure. In that case the parameter keeps its default DbType, and the default
    ''' SqlDbType of a new SqlParameter, NVarChar, is returned.
    ''' </summary>
    Function GetDBType(ByVal theType As System.Type) As System.Data.SqlDbType

        Dim param As New System.Data.SqlClient.SqlParameter()
        Dim tc As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(param.DbType)

        If tc.CanConvertFrom(theType) Then

            param.DbType = CType(tc.ConvertFrom(theType.Name), System.Data.DbType)

        Else

            Try
                param.DbType = CType(tc.ConvertFrom(theType.Name), System.Data.DbType)
            Catch ex As System.Exception

            End Try

        End If

        Return param.SqlDbType

    End Function
    'Delete Record record from table
    'Since v2.0.150
    Public Sub DeleteOldRecords(ByVal oConn As ConnectionInfo, ByVal iOlderThanDays As Integer, _
       ByVal sDateField As String, ByVal sTableName As String)

        ' Overwrites the module's Server, credential, catalog and authentication fields with
        ' oConn's values; they stay in effect for every later call that builds its connection from
        ' the fields, while OLEDBProvider is left unchanged.
        Server = oConn.DataSource
        UserName = oConn.UserName
        Password = oConn.Password
        DefaultCatalog = oConn.DefaultCatalog
        UseWindowsAuthentication = oConn.UseWindowsAuthentication
        Dim cmd As IDbCommand
        ' An empty table name or a day count of 0 or less selects this path. The byw() statement
        ' is tried first, and if it throws for any reason the byx() statement on the same table
        ' runs instead. CommandTimeout 0 removes the time limit in both paths.
        If String.IsNullOrEmpty(sTableName) Or iOlderThanDays <= 0 Then

            Try
                Dim sSql As String = String.Concat(ab.ai.byw(), sTableName)
                cmd = GetDBCommand(sSql, CommandType.Text)
                cmd.CommandTimeout = 0
                ExecuteDBCommand(cmd)
            Catch oex As Exception
                Dim sSql As String = String.Concat(ab.ai.byx(), sTableName)
                cmd = GetDBCommand(sSql, CommandType.Text)
                cmd.CommandTimeout = 0
                ExecuteDBCommand(cmd)

            End Try

        Else 'delete records based on oldest days

            ' Reached only with a nonempty table name and at least one day; the text joins byx(),
            ' the table, byy(), sDateField and byz(), and the cut-off is bound as a parameter
            ' instead of being written into the text.
            Dim sSql As String = String.Concat(ab.ai.byx(), sTableName, _
                ab.ai.byy(), sDateField, ab.ai.byz())
            cmd = GetDBCommand(sSql, CommandType.Text)
            cmd.CommandTimeout = 0
            Dim ParaDelDay As IDataParameter
            ' The cut-off goes out as a DateTime parameter. It
            ' keeps the time of day: 30 days means exactly 30 x 24 hours before the current local
            ' time.
            ParaDelDay = GetDBParameter(ab.ai.bza(), _
                DateAdd(DateInterval.Day, 0 - iOlderThanDays, Now()), SqlDbType.DateTime)
            cmd.Parameters.Add(ParaDelDay)
            ExecuteDBCommand(cmd)

        End If

    End Sub

    'Execute SQL script command / store procedure
    'Since v2.0.150
    Public Function ExecuteDBCommand(ByVal oConn As ConnectionInfo, ByVal sSqlCommand As String, _
                    Optional ByVal bReturnScalerValue As Boolean = False) As Object

        ' Overwrites the module connection fields from oConn, as DeleteOldRecords does, then runs
        ' the text with no time limit. With bReturnScalerValue the first column of the first row
        ' is returned; otherwise Nothing is returned after the statement runs. Nothing therefore
        ' does not signal failure, which propagates as an exception.
        Server = oConn.DataSource
        UserName = oConn.UserName
        Password = oConn.Password
        DefaultCatalog = oConn.DefaultCatalog
        UseWindowsAuthentication = oConn.UseWindowsAuthentication

        Dim cmd As IDbCommand = GetDBCommand(sSqlCommand, CommandType.Text)
        cmd.CommandTimeout = 0
        If bReturnScalerValue Then
            Return ExecuteDBScalerCommand(cmd)

        Else
            ExecuteDBCommand(cmd)
            Return Nothing
        End If


    End Function

    'Execute SQL script command and return table
    'No transaction rollback
    'Since v2.0.150
    Public Function GetDBTable(ByVal oConn As ConnectionInfo, ByVal sSqlCommand As String) As DataTable
        ' Also overwrites the module connection fields before building the connection. The command
        ' runs with no time limit, Fill opens and closes the connection, and only the first result
        ' set is returned.
        Dim cn As IDbConnection
        Dim ds As New DataSet
        Try
            Server = oConn.DataSource
            UserName = oConn.UserName
            Password = oConn.Password
            DefaultCatalog = oConn.DefaultCatalog
            UseWindowsAuthentication = oConn.UseWindowsAuthentication

            cn = GetDBConnection()
            Dim cmd As IDbCommand = GetDBCommand(cn, sSqlCommand, CommandType.Text)
            cmd.CommandTimeout = 0
            Dim da As IDataAdapter = GetDBAdapter(cmd)

            da.Fill(ds)
            Return ds.Tables(0)
        Catch ex As Exception
            Throw ex
        Finally

            cn.Close()

        End Try

    End Function
    'Check whether server in connection info is the same machine
    'Since v2.0.150
    Public Function IsLocalHost(ByVal sName As String) As Boolean

        ' Case-insensitive test that passes when the name equals one of buo(), bun(), bbx() or
        ' bup(), or starts with one of bys(), byt(), byu() or byv(). sName must not be Nothing.
        Return ((sName.ToUpper() = ab.ai.buo() Or sName.ToUpper() = ab.ai.bun() _
                 Or sName.ToUpper() = ab.ai.bbx() Or sName.ToUpper() = ab.ai.bup()) _
                 OrElse (sName.ToUpper().StartsWith(ab.ai.bys()) _
                 Or sName.ToUpper().StartsWith(ab.ai.byt()) Or sName.ToUpper().StartsWith(ab.ai.byu()) _
                 Or sName.ToUpper().StartsWith(ab.ai.byv())))

    End Function

    ''' <summary>
    ''' Swaps a local server name for sMachineOrIPName. An exact match of one of the four local
    ''' values returns sMachineOrIPName alone. A name starting with one of the four prefixes is
    ''' upper-cased and has that prefix replaced by sMachineOrIPName followed by ab.ai.aua(), so the
    ''' instance part also comes back upper-cased. Tests run in the order shown and the first match
    ''' wins; any other name is returned unchanged.
    ''' </summary>
    Public Function ReplaceLocalToMachineName(ByVal sLocalName As String, _
                                            ByVal sMachineOrIPName As String) As String

        If sLocalName.ToUpper().StartsWith(ab.ai.bys()) Then
            Return sLocalName.ToUpper().Replace(ab.ai.bys(), _
                            sMachineOrIPName & ab.ai.aua())
        ElseIf sLocalName.ToUpper() = ab.ai.buo() Then
            Return sMachineOrIPName
        ElseIf sLocalName.ToUpper().StartsWith(ab.ai.byt()) Then
            Return sLocalName.ToUpper().Replace(ab.ai.byt(), _
                            sMachineOrIPName & ab.ai.aua())
        ElseIf sLocalName.ToUpper() = ab.ai.bun() Then
            Return sMachineOrIPName
        ElseIf sLocalName.ToUpper().StartsWith(ab.ai.byu()) Then
            Return sLocalName.ToUpper().Replace(ab.ai.byu(), _
                            sMachineOrIPName & ab.ai.aua())
        ElseIf sLocalName.ToUpper() = ab.ai.bbx() Then
            Return sMachineOrIPName
        ElseIf sLocalName.ToUpper().StartsWith(ab.ai.byv()) Then
            Return sLocalName.ToUpper().Replace(ab.ai.byv(), _
                            sMachineOrIPName & ab.ai.aua())
        ElseIf sLocalName.ToUpper() = ab.ai.bup() Then
            Return sMachineOrIPName
        Else
            Return sLocalName
        End If

    End Function

    ''' <summary>
    ''' Returns the label paired with the first Like pattern the string matches, testing pairs
    ''' strictly top to bottom, so a broader pattern placed above a narrower one would hide it. An
    ''' unmatched string is returned as passed, and case handling in Like follows the project's
    ''' Option Compare setting.
    ''' </summary>
    Public Function GetSQLFriendlyVersion(ByVal sVer As String) As String
        Dim sVername As String = sVer

        If sVername Like ab.ai.bve() Then
            Return ab.ai.bvf()
        ElseIf sVername Like ab.ai.bvg() Then
            Return ab.ai.bvh()
        ElseIf sVername Like ab.ai.bvi() Then
            Return ab.ai.bvj()
        ElseIf sVername Like ab.ai.bvk() Then
            Return ab.ai.bvl()

        ElseIf sVername Like ab.ai.bvm() Then
            Return ab.ai.bvn()
        ElseIf sVername Like ab.ai.bvo() Then
            Return ab.ai.bvp()
        ElseIf sVername Like ab.ai.bvq() Then
            Return ab.ai.bvr()

        ElseIf sVername Like ab.ai.bvs() Then
            Return ab.ai.bvt()
        ElseIf sVername Like ab.ai.bvu() Then
            Return ab.ai.bvv()
        ElseIf sVername Like ab.ai.bvw() Then
            Return ab.ai.bvx()

        ElseIf sVername Like ab.ai.bvy() Then
            Return ab.ai.bvz()
        ElseIf sVername Like ab.ai.bwa() Then
            Return ab.ai.bwb()
        ElseIf sVername Like ab.ai.bwc() Then
            Return ab.ai.bwd()

        ElseIf sVername Like ab.ai.bwe() Then
            Return ab.ai.bwf()
        ElseIf sVername Like ab.ai.bwg() Then
            Return ab.ai.bwh()
        ElseIf sVername Like ab.ai.bwi() Then
            Return ab.ai.bwj()
        ElseIf sVername Like ab.ai.bwk() Then
            Return ab.ai.bwl()

        ElseIf sVername Like ab.ai.bwm() Then
            Return ab.ai.bwn()
        ElseIf sVername Like ab.ai.bwo() Then
            Return ab.ai.bwp()
        ElseIf sVername Like ab.ai.bwq() Then
            Return ab.ai.bwr()


        ElseIf sVername Like ab.ai.bws() Then
            Return ab.ai.bwt()
        ElseIf sVername Like ab.ai.bwu() Then
            Return ab.ai.bwv()
        ElseIf sVername Like ab.ai.bww() Then
            Return ab.ai.bwx()

        ElseIf sVername Like ab.ai.bwy() Then
            Return ab.ai.bwz()
        ElseIf sVername Like ab.ai.bxa() Then
            Return ab.ai.bxb()
        ElseIf sVername Like ab.ai.bxc() Then
            Return ab.ai.bxd()

        ElseIf sVername Like ab.ai.bxe() Then
            Return ab.ai.bxf()
        ElseIf sVername Like ab.ai.bxg() Then
            Return ab.ai.bxh()
        ElseIf sVername Like ab.ai.bxi() Then
            Return ab.ai.bxj()

        ElseIf sVername Like ab.ai.bxk() Then
            Return ab.ai.bxl()
        ElseIf sVername Like ab.ai.bxm() Then
            Return ab.ai.bxn()
        ElseIf sVername Like ab.ai.bxo() Then
            Return ab.ai.bxp()

        ElseIf sVername Like ab.ai.bxq() Then
            Return ab.ai.bxr()
        ElseIf sVername Like ab.ai.bxs() Then
            Return ab.ai.bxt()
        ElseIf sVername Like ab.ai.bxu() Then
            Return ab.ai.bxv()

        ElseIf sVername Like ab.ai.bxw() Then
            Return ab.ai.bxx()
        ElseIf sVername Like ab.ai.bxy() Then
            Return ab.ai.bxz()
        ElseIf sVername Like ab.ai.bya() Then
            Return ab.ai.byb()

        ElseIf sVername Like ab.ai.byc() Then
            Return ab.ai.byd()
        ElseIf sVername Like ab.ai.bye() Then
            Return ab.ai.byf()
        ElseIf sVername Like ab.ai.byg() Then
            Return ab.ai.byh()

        ElseIf sVername Like ab.ai.byi() Then
            Return ab.ai.byj()
        ElseIf sVername Like ab.ai.byk() Then
            Return ab.ai.byl()
        ElseIf sVername Like ab.ai.bym() Then
            Return ab.ai.byn()

        ElseIf sVername Like ab.ai.byo() Then
            Return ab.ai.byp()
        ElseIf sVername Like ab.ai.byq() Then
            Return ab.ai.byr()
        End If

        Return sVername
    End Function

    ''' <summary>
    ''' Reads a version string from the registry. SQL_V_90 and SQL_V_100 read value bva() under
    ''' their own keys, SQL_V_80 reads bvd() under bvc(), and any other value reads bva() under
    ''' bvc(). Registry.GetValue returns the default empty string when the value is missing, but
    ''' Nothing when the key is missing. For every release except SQL_V_80, an empty or Nothing
    ''' result is retried with bva() under bvc().
    ''' </summary>
    Public Function GetSQLVersionFromRegistry(ByVal iSQLCheckVersion As WrapperGlobalDef.enumSqlVersion) As String
        Dim sVersion As String
        If iSQLCheckVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
            sVersion = CType(Microsoft.Win32.Registry.GetValue(ab.ai.buz(), ab.ai.bva(), ""), String)

        ElseIf iSQLCheckVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_100 Then
            sVersion = CType(Microsoft.Win32.Registry.GetValue(ab.ai.bvb(), ab.ai.bva(), ""), String)

        ElseIf iSQLCheckVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_80 Then
            sVersion = CType(Microsoft.Win32.Registry.GetValue(ab.ai.bvc(), ab.ai.bvd(), ""), String)

        Else
            sVersion = CType(Microsoft.Win32.Registry.GetValue(ab.ai.bvc(), ab.ai.bva(), ""), String)
        End If

        If iSQLCheckVersion <> WrapperGlobalDef.enumSqlVersion.SQL_V_80 AndAlso String.IsNullOrEmpty(sVersion) Then
            sVersion = CType(Microsoft.Win32.Registry.GetValue(ab.ai.bvc(), ab.ai.bva(), ""), String)
        End If

        Return sVersion
    End Function

End Module

''' <summary>
''' Choices for an integrated-security setting with fixed integer values; NONE, being 0, is what an
''' uninitialised variable of this type holds.
''' </summary>
Public Enum enumSqlIntegratedSecurityValue
    NONE = 0
    TRUE_VALUE = 1 ' name conflict with very low level built
    FALSE_VALUE = 2 'name conflict with very low level built
    SSPI = 3
End Enum
