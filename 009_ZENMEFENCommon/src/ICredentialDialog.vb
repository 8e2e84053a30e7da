Partial Public Interface ICredentialDialog
    ''' <summary>
    ''' Location, StartPosition and ShowDialog match Form members, so a Form subclass provides them
    ''' without extra code. GetCredential casts implementers to Form.
    ''' </summary>
    Property MachineName() As String
    WriteOnly Property AllowMachineNameEdit() As Boolean

    Property Location() As System.Drawing.Point
    Property StartPosition() As System.Windows.Forms.FormStartPosition

    Function ShowDialog() As System.Windows.Forms.DialogResult

    ReadOnly Property UserName() As String
    ReadOnly Property Password() As String
    ReadOnly Property Domain() As String
    ReadOnly Property RememberPassword() As Boolean

End Interface
