Imports System.Windows.Forms
Imports ZENMEFEN.Common

''' <summary>
''' Each property reads or writes its text box or check box directly, so the dialog keeps no
''' separate copy of the credentials.
''' </summary>
Public Class frmRemoteCredentials
    Inherits DevExpress.XtraEditors.XtraForm
    Implements ICredentialDialog


    Public Property AllowMachineNameEdit() As Boolean Implements ICredentialDialog.AllowMachineNameEdit
        Get
            ' Whether the machine name can be edited is simply the Enabled state of its text box.
            Return txtMachineName.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtMachineName.Enabled = value
        End Set
    End Property

    Public Property MachineName() As String Implements ICredentialDialog.MachineName
        Get
            Return txtMachineName.Text
        End Get
        Set(ByVal value As String)
            txtMachineName.Text = value
            ' The title follows the machine name when it is set in code; typed changes reach the
            ' title only when the field is validated.
            Me.Text = "Remote Credentials for " & value
        End Set
    End Property

    Public Property UserName() As String Implements ICredentialDialog.UserName
        Get
            Return txtUserName.Text
        End Get
        Set(ByVal value As String)
            txtUserName.Text = value
        End Set
    End Property

    Public Property Password() As String Implements ICredentialDialog.Password
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    Public Property Domain() As String Implements ICredentialDialog.Domain
        Get
            If txtUserName.Text.IndexOf("\") > 0 Then
                Return txtUserName.Text.Substring(0, txtUserName.Text.IndexOf("\")).TrimEnd("\".ToCharArray())
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' The domain is prepended only when the user name has no backslash past its first
            ' character. So UserName must be set before Domain, because setting UserName later
            ' replaces the whole text. Setting Domain twice does not add it twice.
            If txtUserName.Text.IndexOf("\") > 0 Then
                'do nothing - already specified
            Else
                txtUserName.Text = value & "\" & txtUserName.Text
            End If
        End Set
    End Property

    Public Property RememberPassword() As Boolean Implements ICredentialDialog.RememberPassword
        Get
            ' Backed by the "Remember User Name" check box.
            Return chkRememberSettings.Checked
        End Get
        Set(ByVal value As Boolean)
            chkRememberSettings.Checked = value
        End Set
    End Property

    Private Sub frmRemoteCredentials_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' This one handler covers both the user name and password boxes, so the OK state is rechecked
    ''' on every keystroke in either box; any exception is discarded.
    ''' </summary>
    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged, txtPassword.TextChanged
        Try
            ValidateFields()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables cmdOK to match the result and also returns it, so callers can check the
    ''' fields before accepting the dialog.
    ''' </summary>
    Public Function ValidateFields() As Boolean
        ' Whitespace-only fields count as empty, so OK stays disabled until all three hold visible
        ' text.
        If (txtUserName.Text.Trim = "" Or txtPassword.Text.Trim = "") OrElse txtMachineName.Text.Trim = "" Then
            cmdOK.Enabled = False
            Return False
        Else
            cmdOK.Enabled = True
            Return True
        End If
    End Function

    ''' <summary>
    ''' Typing in the machine name also rechecks the OK state, but it does not change the title.
    ''' </summary>
    Private Sub txtMachineName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMachineName.TextChanged
        Try
            ValidateFields()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validated runs once the field passes validation, usually as focus leaves it, so the title
    ''' catches up with typed edits at that point.
    ''' </summary>
    Private Sub txtMachineName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMachineName.Validated
        Try
            Me.Text = "Remote Credentials for " & txtMachineName.Text
        Catch ex As Exception

        End Try
    End Sub
End Class
