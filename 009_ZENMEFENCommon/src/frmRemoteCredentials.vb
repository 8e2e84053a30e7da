''' <summary>
''' Serves as a credential dialog behind ICredentialDialog by reading and writing its text boxes
''' directly, so each property reflects whatever the user has typed at the moment it is read.
''' </summary>
Public Class frmRemoteCredentials
    Implements ICredentialDialog

    Public Property AllowMachineNameEdit() As Boolean Implements ICredentialDialog.AllowMachineNameEdit
        Get
            ' Editability is kept only as the text box's Enabled state, so code can still set and
            ' read MachineName while the user cannot change it.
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
        End Set
    End Property
    Public Property UserName() As String Implements ZENMEFEN.Common.ICredentialDialog.UserName
        Get
            Return txtUserName.Text
        End Get
        Set(ByVal value As String)
            txtUserName.Text = value
        End Set
    End Property

    Public Property Password() As String Implements ZENMEFEN.Common.ICredentialDialog.Password
        Get
            ' Returns the password as plain text, exactly as typed.
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    Public Property Domain() As String Implements ZENMEFEN.Common.ICredentialDialog.Domain
        Get
            Return txtDomain.Text
        End Get
        Set(ByVal value As String)
            txtDomain.Text = value
        End Set
    End Property

    Public Property RememberPassword() As Boolean Implements ZENMEFEN.Common.ICredentialDialog.RememberPassword
        Get
            ' Always reports False and discards assignments, so a caller's request to remember the
            ' password is not kept by this dialog.
            Return False
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

End Class
