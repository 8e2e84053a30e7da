' Lists snippet parameters in a tree so the user can rename them, edit their values in a popup
' editor and then create an SSIS variable in the current package for each checked row. SetValues
' must run first: it stores the package and tools object and adds one node per parameter, with the
' parameter in the node's Tag. The popup handlers share _oSnippetPara and _CloseDialogResult.
' QueryPopUp loads the selected parameter and presets Cancel, the OK button switches it to OK, and
' CloseUp writes the edited value back only in that case.
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils

Public Class frmAddVariableList
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Set only when a name cell is edited, so the caller can check it after the form closes.
    ''' </summary>
    Public ShouldRefreshParent As Boolean

    ''' <summary>
    ''' Weak references let this list track open forms without keeping closed ones alive.
    ''' </summary>
    Private Shared _oFormInstances As New ArrayList 'Weak references to all open instances of this form
    ''' <summary>
    ''' The parameter whose value the popup is editing; set in QueryPopUp and read in CloseUp.
    ''' </summary>
    Private _oSnippetPara As SSISCommon.SnippetParameter

    Public CurrentPackage As Object
    Public SSISToolsInst As ISSISTools


#Region " Constructors "

    Public Sub New()
        MyBase.New()

        _oFormInstances.Add(New WeakReference(Me))

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        BIxPressUtil.SetupTreeList(tvParameters, ControlsHelper.SmallImageList, False, False)
    End Sub

#End Region

    ''' <summary>
    ''' Each node has no parent and holds the columns name, value and description in that order;
    ''' CellValueChanged relies on the name being column 0, and other handlers cast the Tag back to
    ''' the parameter.
    ''' </summary>
    Public Sub SetValues(ByVal oSnippetParaList As ArrayList, ByVal oCurrentPackage As Object, ByVal oSSISTools As ISSISTools)
        CurrentPackage = oCurrentPackage
        SSISToolsInst = oSSISTools

        For Each oSnippetPara As SSISCommon.SnippetParameter In oSnippetParaList

            Dim oParaValues As Object = New Object() {oSnippetPara.BoundObjectName, oSnippetPara.Value, oSnippetPara.Description}
            BIxPressUtil.AddTreeListNode(tvParameters, Nothing, oParaValues, oSnippetPara, "", "", True, False)
        Next
    End Sub

#Region " Private Methods "

    ''' <summary>
    ''' Cancels rather than closes the popup, so CloseUp sees a cancel close mode and rejects the
    ''' value.
    ''' </summary>
    Private Sub HidePopUp()
        If PopupContainerControl1.OwnerEdit IsNot Nothing Then
            CType(PopupContainerControl1.OwnerEdit, DevExpress.XtraEditors.PopupBaseEdit).CancelPopup()
        End If
    End Sub

    Private Sub ClosePopUp()
        If PopupContainerControl1.OwnerEdit IsNot Nothing Then
            CType(PopupContainerControl1.OwnerEdit, DevExpress.XtraEditors.PopupBaseEdit).ClosePopup()
        End If
    End Sub


    ''' <summary>
    ''' Reset to Cancel whenever the popup opens, so only a click on the popup's OK button lets
    ''' CloseUp accept the edit.
    ''' </summary>
    Dim _CloseDialogResult As Windows.Forms.DialogResult

    Private Sub cmdPopupEditOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPopupEditOK.Click
        Try
            _CloseDialogResult = Windows.Forms.DialogResult.OK
            ClosePopUp()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdPopupEditCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPopupEditCancel.Click
        Try
            _CloseDialogResult = Windows.Forms.DialogResult.Cancel
            HidePopUp()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub RepositoryItemPopupContainerEdit1_CloseUp(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles RepositoryItemPopupContainerEdit1.CloseUp
        Try
            ' Any close that is not through OK leaves both the cell and the parameter unchanged.
            If _CloseDialogResult = Windows.Forms.DialogResult.Cancel OrElse _
              e.CloseMode = PopupCloseMode.Cancel OrElse _
              e.CloseMode = PopupCloseMode.Immediate Then
                'Popup for editing canceled or closed without OK.
                e.AcceptValue = False
                Exit Sub
            End If

            ' Updates the parameter object itself; QueryResultValue separately supplies the value
            ' the cell shows.
            _oSnippetPara.Value = ValueEditConst.GetValue()

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try

    End Sub

    Private Sub RepositoryItemPopupContainerEdit1_QueryPopUp(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RepositoryItemPopupContainerEdit1.QueryPopUp
        Try
            _CloseDialogResult = Windows.Forms.DialogResult.Cancel

            ' With no selected node, this throws and the message is shown; the popup's value
            ' editor is then not loaded.
            Dim oSnippetPara As SSISCommon.SnippetParameter = CType(tvParameters.Selection(0).Tag, SSISCommon.SnippetParameter)

            If oSnippetPara IsNot Nothing Then
                _oSnippetPara = oSnippetPara
                ValueEditConst.SetValue(oSnippetPara.Value, oSnippetPara.DataType, oSnippetPara.LookupValues, oSnippetPara.LookupValueSap, "")
            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub RepositoryItemPopupContainerEdit1_QueryResultValue(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.QueryResultValueEventArgs) Handles RepositoryItemPopupContainerEdit1.QueryResultValue
        Try
            e.Value = ValueEditConst.GetValue()

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub


    Private Sub tvParameters_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles tvParameters.CellValueChanged
        Try
            ' Only name edits are copied here; values reach the parameter through the popup
            ' instead.
            If e.Column.AbsoluteIndex = 0 Then
                Dim oSSISVariable As SSISCommon.SnippetParameter = CType(e.Node.Tag, SSISCommon.SnippetParameter)
                oSSISVariable.BoundObjectName = CType(e.Value, String)
                Me.ShouldRefreshParent = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCreateVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateVar.Click
        Try
            lblErrorMsg.Visible = False
            Dim sErrorMsg As String = ""

            ' Walks the top-level nodes, which is where SetValues puts every parameter.
            For Each oCurrentNode As DevExpress.XtraTreeList.Nodes.TreeListNode In tvParameters.Nodes
                If oCurrentNode.Checked Then
                    Dim snippetVar As SnippetParameter = CType(oCurrentNode.Tag, SnippetParameter)
                    Try
                        ' CurrentPackage is an Object, so Variables and Site are resolved late-bound
                        ' at run time.
                        SSISToolsInst.AddSSISVariable(CurrentPackage.Variables, snippetVar.BoundObjectName, snippetVar.DataType, snippetVar.Value, snippetVar.Description, CurrentPackage.Site, Nothing)
                        ' Unchecking each success means that pressing Create again after a partial
                        ' failure retries only the rows that failed.
                        oCurrentNode.Checked = False
                    Catch ex As Exception
                        ' Failures are collected rather than rethrown, so one bad variable does
                        ' not stop the remaining rows, and all messages appear together.
                        sErrorMsg &= "Add SSIS Variable: " & snippetVar.BoundObjectName & " Failed. " & ex.Message & vbNewLine
                    End Try
                End If
            Next

            ' On any failure the form stays open with the failed rows still checked.
            If Not String.IsNullOrEmpty(sErrorMsg) Then
                BIxPressUtil.ShowErrorMessage(sErrorMsg)
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a message in the form's label; cmdCreateVar_Click hides it again at the start of each
    ''' attempt.
    ''' </summary>
    Public Sub ShowError(sMsg As String)
        lblErrorMsg.ErrorText = sMsg
        lblErrorMsg.Visible = True
    End Sub


#End Region

End Class
