Public Class frmNewFolder

    ''' <summary>
    ''' Set only by Cancel, so it stays False whenever OK closes the dialog with a valid name.
    ''' </summary>
    Public IsCancelled As Boolean

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' An invalid name leaves the dialog open for another attempt.
        If (Not ValidateName(txtName.Text)) Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    'MODULE: ValidateName
    '
    ' PURPOSE: Check the values entered by the end user
    '
    ' RETURNS: True or False
    '***********************************************************************
    Public Function ValidateName(ByVal sName As String) As Boolean
        'Estrablish a local variable for the default
        'error message
        Dim strDefErr As String

        strDefErr = "There is a problem creating your folder"

        'Checks for invalid filename/foldername characters
        'Invalid characters:  \/:*?<>|
        If sName.Length > 0 Then
            ' Any of \ / < > : " * ? | fails the name; an empty name fails below.
            If sName.IndexOfAny("\/<>:""*?|".ToCharArray) <> -1 Then
                BIxPressUtil.ShowErrorMessage("Please enter a valid folder name" & vbNewLine & _
                                 "Invalid characters: \ / : * ? <> |", False, strDefErr, Nothing)
                Return False
            End If
        Else
            BIxPressUtil.ShowErrorMessage("Please enter a valid folder name", False, strDefErr, Nothing)
            Return False
        End If

        Return True
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        IsCancelled = True
        Me.Close()
    End Sub
End Class
