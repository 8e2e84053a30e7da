' Edits one new variable: its name, data type and value, then creates it through an engine.
' SetVariable fills the controls and stores the engine, variables container, description and site
' that the create button later passes to AddSSISVariable. The data type shown in the combo has the
' type prefix removed, and the DataType property adds it back on read. Each edit of the name
' re-runs validation, which also enables or disables the create button. A successful create raises
' VariableCreated with the name carrying the user prefix.
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

Partial Public Class SSISVariableEdit
    Inherits DevExpress.XtraEditors.XtraUserControl


#Region "Mamber variables"

    ''' <summary>
    ''' When this is Nothing, the create button does nothing.
    ''' </summary>
    Private m_oEngine As IPackageManagerFramework

    ''' <summary>
    ''' This is passed unchanged to AddSSISVariable as the container that receives the new variable.
    ''' </summary>
    Private m_sInstance As Object

    Public Description As String

    Public Site As ComponentModel.ISite

#End Region

#Region "Events"

    Public Event VariableCreated(ByVal VariableName As String, ByVal DataType As String, ByVal Value As Object)

#End Region

#Region "Public"

    Public Sub SetVariable(ByVal sVarName As String, ByVal sVarDataType As String _
                        , ByVal oVal As Object, ByVal oVariables As Object _
                        , ByVal oEngine As IPackageManagerFramework _
                        , ByVal sDesc As String, ByVal oSite As ComponentModel.ISite _
                        , Optional ByVal sLookupValues As String = "" _
                        , Optional ByVal sLookupValueSap As String = "|" _
                        , Optional ByVal sPasswordChar As String = "")

        Me.m_oEngine = oEngine
        Me.m_sInstance = oVariables
        Me.Description = sDesc
        Me.VariableName = sVarName
        Me.DataType = sVarDataType

        Me.Site = oSite

        ' Lookup values are split by the separator argument, which defaults to "|", and an empty
        ' password char is passed through as given.
        Me.ValueEditNewVar.SetValue(oVal, Me.DataType, sLookupValues, sLookupValueSap, sPasswordChar)

    End Sub

    Public Function GetVariable() As SnippetVariable

        Dim var As New SnippetVariable

        var.TypeName = Me.DataType
        var.Value = Me.DataType
        var.Value = Me.ValueEditNewVar.GetValue
        var.Name = Me.VariableName

        Return var

    End Function


#End Region

#Region "Control Properties"

    Public Property VariableName() As String
        Get
            Return Me.txtNewVarName.Text
        End Get
        Set(ByVal value As String)
            Me.txtNewVarName.Text = value
        End Set
    End Property

    Public Function ValidateVarname() As Boolean

        Dim bIsValid As Boolean = True

        ' An empty name fails with A1. A name that contains the user-prefix resource text anywhere
        ' fails with A2.
        If String.IsNullOrEmpty(Me.txtNewVarName.Text) Then
            txtNewVarName.ErrorText = MyFrameworkMessage.A1
            bIsValid = False
        Else
            If Me.txtNewVarName.Text.IndexOf(My.Resources.str_SSISVariableWithUser) >= 0 Then
                txtNewVarName.ErrorText = MyFrameworkMessage.A2
                bIsValid = False
            End If
        End If

        If bIsValid Then
            txtNewVarName.ErrorText = ""
        End If

        ' The create button tracks validity, so an invalid name cannot be submitted from the UI.
        Me.cmdCreateVar.Enabled = bIsValid

        Return bIsValid

    End Function

    Public Property DataType() As String
        Get
            ' valid pattern is "System.Int32"
            ' valid pattern is "User.System.Int32"

            Dim o As String = CStr(Me.cmbNewVarDataType.SelectedItem)

            If String.IsNullOrEmpty(o) Then
                Return ""
            Else
                ' When no item is selected the property returns "", and the prefix is not added.
                Return My.Resources.str_SSISVariableType + Me.cmbNewVarDataType.SelectedItem.ToString
            End If

        End Get

        Set(ByVal value As String)


            ' Replace removes the prefix wherever it occurs, not only at the start, before the
            ' combo item is matched by text.
            Dim newValue As String = value.Replace(My.Resources.str_SSISVariableType, "")

            BIxPressUtil.SetComboItemByText_DevX(Me.cmbNewVarDataType, newValue, True)

        End Set
    End Property

#End Region

#Region "Control events"

    Private Sub cmbNewVarDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNewVarDataType.SelectedIndexChanged

        Try
            ' The current value is re-sent with the new data type and default lookup settings. Any
            ' exception from the conversion is swallowed, so the type change still stands.
            Me.ValueEditNewVar.SetValue(Me.ValueEditNewVar.GetValue, Me.DataType, "", "|", "")
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdCreateVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreateVar.Click

        Dim oValue As Object
        Dim sName As String

        Try

            If m_oEngine Is Nothing Then
                Return
            End If

            oValue = Me.ValueEditNewVar.GetValue
            m_oEngine.SSISToolsInstance.AddSSISVariable(m_sInstance, Me.VariableName, Me.DataType, oValue, Me.Description, Me.Site, Nothing)

            txtNewVarName.ErrorText = ""

            sName = Me.VariableName
            ' The event always reports the prefixed name. A name that already contains the prefix
            ' is left as it is.
            If sName.IndexOf(My.Resources.str_SSISVariableWithUser) < 0 Then
                sName = My.Resources.str_SSISVariableWithUser + Me.VariableName
            End If

            RaiseEvent VariableCreated(sName, Me.DataType, oValue)

        Catch ex As Exception
            ' A failure from AddSSISVariable appears as the name field's error text, and no event
            ' is raised.
            txtNewVarName.ErrorText = ex.Message
        End Try

    End Sub

    Private Sub txtNewVarName_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewVarName.EditValueChanged

        Try
            ValidateVarname()
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
