Namespace SSISOpsAlertListDataSetTableAdapters
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
     Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObjectAttribute(True), _
     Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner" & _
        ", Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class SSISPackageAlertListTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

        Private _connection As Global.System.Data.SqlClient.SqlConnection

        Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

        Private _clearBeforeFill As Boolean

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.ClearBeforeFill = True
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter()
                End If
                Return Me._adapter
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection()
                End If
                Return Me._connection
            End Get
            Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
                Me._connection = value
                If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                    Me.Adapter.InsertCommand.Connection = value
                End If
                If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                    Me.Adapter.DeleteCommand.Connection = value
                End If
                If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                    Me.Adapter.UpdateCommand.Connection = value
                End If
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    If (Not (Me.CommandCollection(i)) Is Nothing) Then
                        CType(Me.CommandCollection(i), Global.System.Data.SqlClient.SqlCommand).Connection = value
                    End If
                    i = (i + 1)
                Loop
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected ReadOnly Property CommandCollection() As Global.System.Data.SqlClient.SqlCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection()
                End If
                Return Me._commandCollection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set(ByVal value As Boolean)
                Me._clearBeforeFill = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitAdapter()
            Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_a
            tableMapping.DataSetTable = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_b
            tableMapping.ColumnMappings.Add(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_c, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_c)
            tableMapping.ColumnMappings.Add(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_d, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_d)
            tableMapping.ColumnMappings.Add(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e)
            tableMapping.ColumnMappings.Add(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f)
            tableMapping.ColumnMappings.Add(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g)
            tableMapping.ColumnMappings.Add(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_h, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_h)
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
            Me._adapter.DeleteCommand.Connection = Me.Connection
            Me._adapter.DeleteCommand.CommandText = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_CommandText
            Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
            Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_c, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters4, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_d, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters8, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters12, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters16, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters20, Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_h, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand()
            Me._adapter.InsertCommand.Connection = Me.Connection
            Me._adapter.InsertCommand.CommandText = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_CommandText
            Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_c, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters4, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_d, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters8, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters12, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters16, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters20, Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_h, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
            Me._adapter.UpdateCommand.Connection = Me.Connection
            Me._adapter.UpdateCommand.CommandText = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetUpdateCommand_CommandText
            Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_c, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters4, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_d, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters8, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters12, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters16, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetInsertCommand_Parameters20, Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_h, Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_c, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters4, Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_d, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters8, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters12, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters16, Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
            Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetDeleteCommand_Parameters20, Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, 0, 0, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_h, Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.SqlClient.SqlConnection()
            Me._connection.ConnectionString = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetConnectionString
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitCommandCollection()
            Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
            Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
            Me._commandCollection(0).Connection = Me.Connection
            Me._commandCollection(0).CommandText = Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetFillCommand_CommandText
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True)> _
        Public Overridable Function Fill(ByVal dataTable As SSISOpsAlertListDataSet.SSISPackageAlertListDataTable) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Overridable Function GetData() As SSISOpsAlertListDataSet.SSISPackageAlertListDataTable
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            Dim dataTable As SSISOpsAlertListDataSet.SSISPackageAlertListDataTable = New SSISOpsAlertListDataSet.SSISPackageAlertListDataTable()
            Me.Adapter.Fill(dataTable)
            Return dataTable
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function Update(ByVal dataTable As SSISOpsAlertListDataSet.SSISPackageAlertListDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function Update(ByVal dataSet As SSISOpsAlertListDataSet) As Integer
            Return Me.Adapter.Update(dataSet, Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_b)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
        Public Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Overridable Function Delete(ByVal Original_AlertID As Integer, ByVal Original_AlertCode As Integer, ByVal Original_CompareAction As String, ByVal Original_AlertKeywords As String, ByVal Original_AlertDescription As String, ByVal Original_FilterThisAlert As Boolean) As Integer
            Me.Adapter.DeleteCommand.Parameters(0).Value = CType(Original_AlertID, Integer)
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(Original_AlertCode, Integer)
            If (Original_CompareAction Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetNullExceptionMessage)
            Else
                Me.Adapter.DeleteCommand.Parameters(2).Value = CType(Original_CompareAction, String)
            End If
            If (Original_AlertKeywords Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetNullExceptionMessage1)
            Else
                Me.Adapter.DeleteCommand.Parameters(3).Value = CType(Original_AlertKeywords, String)
            End If
            If (Original_AlertDescription Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetNullExceptionMessage2)
            Else
                Me.Adapter.DeleteCommand.Parameters(4).Value = CType(Original_AlertDescription, String)
            End If
            Me.Adapter.DeleteCommand.Parameters(5).Value = CType(Original_FilterThisAlert, Boolean)
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.DeleteCommand.Connection.State
            If ((Me.Adapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.DeleteCommand.Connection.Open()
            End If
            Try
                Dim returnValue As Integer = Me.Adapter.DeleteCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.DeleteCommand.Connection.Close()
                End If
            End Try
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Overridable Function Insert(ByVal AlertID As Integer, ByVal AlertCode As Integer, ByVal CompareAction As String, ByVal AlertKeywords As String, ByVal AlertDescription As String, ByVal FilterThisAlert As Boolean) As Integer
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(AlertID, Integer)
            Me.Adapter.InsertCommand.Parameters(1).Value = CType(AlertCode, Integer)
            If (CompareAction Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e)
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(CompareAction, String)
            End If
            If (AlertKeywords Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f)
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(AlertKeywords, String)
            End If
            If (AlertDescription Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(AlertDescription, String)
            End If
            Me.Adapter.InsertCommand.Parameters(5).Value = CType(FilterThisAlert, Boolean)
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open()
            End If
            Try
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close()
                End If
            End Try
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Overridable Function Update(ByVal AlertID As Integer, ByVal AlertCode As Integer, ByVal CompareAction As String, ByVal AlertKeywords As String, ByVal AlertDescription As String, ByVal FilterThisAlert As Boolean, ByVal Original_AlertID As Integer, ByVal Original_AlertCode As Integer, ByVal Original_CompareAction As String, ByVal Original_AlertKeywords As String, ByVal Original_AlertDescription As String, ByVal Original_FilterThisAlert As Boolean) As Integer
            Me.Adapter.UpdateCommand.Parameters(0).Value = CType(AlertID, Integer)
            Me.Adapter.UpdateCommand.Parameters(1).Value = CType(AlertCode, Integer)
            If (CompareAction Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_e)
            Else
                Me.Adapter.UpdateCommand.Parameters(2).Value = CType(CompareAction, String)
            End If
            If (AlertKeywords Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_f)
            Else
                Me.Adapter.UpdateCommand.Parameters(3).Value = CType(AlertKeywords, String)
            End If
            If (AlertDescription Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetTableMapping_g)
            Else
                Me.Adapter.UpdateCommand.Parameters(4).Value = CType(AlertDescription, String)
            End If
            Me.Adapter.UpdateCommand.Parameters(5).Value = CType(FilterThisAlert, Boolean)
            Me.Adapter.UpdateCommand.Parameters(6).Value = CType(Original_AlertID, Integer)
            Me.Adapter.UpdateCommand.Parameters(7).Value = CType(Original_AlertCode, Integer)
            If (Original_CompareAction Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetNullExceptionMessage)
            Else
                Me.Adapter.UpdateCommand.Parameters(8).Value = CType(Original_CompareAction, String)
            End If
            If (Original_AlertKeywords Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetNullExceptionMessage1)
            Else
                Me.Adapter.UpdateCommand.Parameters(9).Value = CType(Original_AlertKeywords, String)
            End If
            If (Original_AlertDescription Is Nothing) Then
                Throw New Global.System.ArgumentNullException(Global.ZENMEFEN.BIxPress.UI.My.Resources.AutoGen.SSISOpsAlertListDataSetNullExceptionMessage2)
            Else
                Me.Adapter.UpdateCommand.Parameters(10).Value = CType(Original_AlertDescription, String)
            End If
            Me.Adapter.UpdateCommand.Parameters(11).Value = CType(Original_FilterThisAlert, Boolean)
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
            If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.UpdateCommand.Connection.Open()
            End If
            Try
                Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.UpdateCommand.Connection.Close()
                End If
            End Try
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Overridable Function Update(ByVal AlertCode As Integer, ByVal CompareAction As String, ByVal AlertKeywords As String, ByVal AlertDescription As String, ByVal FilterThisAlert As Boolean, ByVal Original_AlertID As Integer, ByVal Original_AlertCode As Integer, ByVal Original_CompareAction As String, ByVal Original_AlertKeywords As String, ByVal Original_AlertDescription As String, ByVal Original_FilterThisAlert As Boolean) As Integer
            Return Me.Update(Original_AlertID, AlertCode, CompareAction, AlertKeywords, AlertDescription, FilterThisAlert, Original_AlertID, Original_AlertCode, Original_CompareAction, Original_AlertKeywords, Original_AlertDescription, Original_FilterThisAlert)
        End Function
    End Class

End Namespace
