Public Class frmComponents

    ''' <summary>
    ''' Image keys and status texts of the component list.
    ''' </summary>
    Private Const LANG_CHECK As String = "Check"
    Private Const LANG_X As String = "X"
    Private Const LANG_INSTALLED As String = "Installed"
    Private Const LANG_NEEDS_INSTALL As String = "Needs install"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Methods "
    Public Sub Clear()
        lvComponents.Items.Clear()
    End Sub

    Public Sub AddComponentToList(ByVal sComponnet As String, ByVal iStatus As enumComponentStatus, ByVal sAction As String)
        Dim oItem As New ListViewItem
        oItem.Text = sComponnet
        ' Any status other than INSTALLED is shown as needing install.
        If iStatus = enumComponentStatus.INSTALLED Then
            oItem.ImageKey = LANG_CHECK
            oItem.SubItems.Add(LANG_INSTALLED)
        Else
            oItem.ImageKey = LANG_X
            oItem.SubItems.Add(LANG_NEEDS_INSTALL)
        End If
        ' Sub-items must follow the column order, status first and then action, or the values land
        ' under the wrong headers.
        oItem.SubItems.Add(sAction)
        lvComponents.Items.Add(oItem)
    End Sub
#End Region

#Region " Events "
    Private Sub cmd_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
