''' <summary>
''' Declares the data a credential dialog exposes: machine, user, password, domain and remember
''' flag, plus a machine-name edit switch.
''' </summary>
Public Interface ICredentialDialog
#Region " Methods "

    Property AllowMachineNameEdit() As Boolean
    Property MachineName() As String
    Property UserName() As String
    Property Password() As String
    Property Domain() As String
    Property RememberPassword() As Boolean

#End Region
End Interface
