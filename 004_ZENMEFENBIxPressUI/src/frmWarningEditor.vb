' A dialog for editing the alert list table, which is loaded from and saved back through a table
' adapter whose connection string comes from DbConnection1. The OK, Cancel and window-close paths
' all pass through CommitToDB, so pending edits are either saved, discarded or the close is
' aborted. Load also registers process-wide exception handlers, and FormClosed removes them again.
Option Explicit On 

Public Class frmWarningEditor
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Reads and writes the adapter's own connection, so setting it changes where later Fill and
    ''' Update calls go.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return Me.SSISPackageAlertListTableAdapter.Connection.ConnectionString
        End Get
        Set(ByVal value As String)
            Me.SSISPackageAlertListTableAdapter.Connection.ConnectionString = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Close raises FormClosing, which calls CommitToDB a second time; after a save or discard
        ' that second check normally finds no pending changes, so the prompt does not appear
        ' twice.
        If Not CommitToDB() Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns False only when the user picks Cancel; Yes saves, and No rejects all pending row
    ''' changes, both returning True so the close can go ahead.
    ''' </summary>
    Private Function CommitToDB() As Boolean
        If Me.SSISOpsAlertListDataSet.SSISPackageAlertList.DataSet.HasChanges = True Then
            Dim result As Windows.Forms.DialogResult = BIxPressUtil.ShowMessage(My.Resources.UnsavedChangesQuery, My.Resources.UnsavedChanges, Windows.Forms.MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Question, Nothing)
            If result = Windows.Forms.DialogResult.Yes Then
                ' Nothing is passed as the event args because the save handler does not read them.
                SSISPackageAlertListBindingNavigatorSaveItem_Click(Me, Nothing)
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Return False
            Else
                Me.SSISOpsAlertListDataSet.SSISPackageAlertList.DataSet.RejectChanges()
            End If
        End If
        Return True
    End Function
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If Not CommitToDB() Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub SSISPackageAlertListBindingNavigatorSaveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSISPackageAlertListBindingNavigatorSaveItem.Click
        ' Validate and EndEdit push any cell still being edited into the bound row; without them
        ' the last edit would be left out of Update.
        Me.Validate()
        Me.SSISPackageAlertListBindingSource.EndEdit()
        Me.SSISPackageAlertListTableAdapter.Update(Me.SSISOpsAlertListDataSet.SSISPackageAlertList)
    End Sub

    Private Sub WarningFilterEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here keeps the form open when the user chose Cancel at the unsaved-changes
        ' prompt, including closes that come from the window frame.
        If Not CommitToDB() Then e.Cancel = True
    End Sub
    Private Sub frmWarningEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removing a handler that was never added, for example when LoadGrid failed, has no
        ' effect.
        RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomain_CurrentDomain_UnhandledException
        RemoveHandler Application.ThreadException, AddressOf Application_ThreadException
    End Sub
    Private Sub frmWarningEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If LoadGrid throws, the exception handlers below are never registered.
            LoadGrid()
            Try

                AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomain_CurrentDomain_UnhandledException
                AddHandler Application.ThreadException, AddressOf Application_ThreadException

            Catch ex As Exception
            End Try

        Catch ex As Exception

            ' Only errors whose message starts with this resource text get the extra hint appended
            ' and close the form; other load errors leave it open with an empty grid.
            If ex.Message.StartsWith(My.Resources.SQLMessageText1) Then
                BIxPressUtil.ShowErrorMessage(ex.Message & My.Resources.SQLMessageText2, False, My.Resources.Msgbox_Tag, Nothing)
                Me.Close()
            Else
                BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.Msgbox_Tag, Nothing)
            End If

        End Try
    End Sub
    Public Sub LoadGrid()
        Me.ConnectionString = DbConnection1.ConnectionString
        Me.SSISPackageAlertListTableAdapter.Fill(Me.SSISOpsAlertListDataSet.SSISPackageAlertList)
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Try
            Me.ConnectionString = DbConnection1.ConnectionString
            LoadGrid()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.Msgbox_Tag, Nothing)
        End Try

    End Sub

    Private Sub SSISPackageAlertListBindingSource_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.BindingManagerDataErrorEventArgs) Handles SSISPackageAlertListBindingSource.DataError
        Try
            ' Errors from showing the message are swallowed so the binding error event cannot
            ' raise a second exception.
            BIxPressUtil.ShowErrorMessage(My.Resources.BindingSourceDataError & e.Exception.Message, False, My.Resources.Msgbox_Tag, Nothing)
        Catch ex As Exception
        End Try
    End Sub

#Region "Exception handlers"

    ' Handle the UnhandledException event.
    Private Sub AppDomain_CurrentDomain_UnhandledException( _
        ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)

        ' This only shows the stack trace of the exception.
        BIxPressUtil.ShowErrorMessage(My.Resources.UnhandledExceptionOccured & CType(e.ExceptionObject, Exception).StackTrace, False, My.Resources.Msgbox_Tag, Nothing)
        ' Since the CLR will terminate the process after this event has 
        ' returned, this is the last chance to react to the exception.
        Try

        Catch ex As Exception
        End Try

    End Sub

    ' Handle the UnhandledException event for Windows Forms.
    Private Sub Application_ThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        ' The user sees the message, and the application keeps running once the box is dismissed.
        MsgBox(My.Resources.UnhandledExceptionOccured & e.Exception.Message & My.Resources.ExceptionContinueQuery & e.Exception.StackTrace, MsgBoxStyle.Critical, My.Resources.AlertWarningsQuery)

        ' The CLR will not automatically terminate the process 
        ' when the event handler returns.
        Try

        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
