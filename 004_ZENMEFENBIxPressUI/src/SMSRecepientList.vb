''' <summary>
''' List of SMS recipients for the notification wizard. Each entry is a phone number at the e-mail
''' gateway of its provider (number@gateway); the providers come from My.Resources.SMSProviderList,
''' one "Provider=gateway" a line. ItemAdded and ItemRemoved are raised once for each row.
''' </summary>
Public Class SMSRecepientList

    Public Event ItemAdded(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ItemRemoved(ByVal sender As Object, ByVal e As System.EventArgs)

    Private m_Providers As New Hashtable

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Try
            ListView1.Columns.Add("Recipient", 200)
            Dim sLine As String
            For Each sLine In Split(My.Resources.SMSProviderList, vbLf)
                sLine = sLine.Trim
                If sLine.IndexOf("=") > 0 Then
                    m_Providers(sLine.Substring(0, sLine.IndexOf("="))) = sLine.Substring(sLine.IndexOf("=") + 1)
                    cmbProvider.Properties.Items.Add(sLine.Substring(0, sLine.IndexOf("=")))
                End If
            Next
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' All entries joined by sSeperator; setting it replaces the list with the split entries.
    ''' </summary>
    Default Public Property Item(ByVal sSeperator As String) As String
        Get
            Dim arr As New ArrayList
            For Each oItem As ListViewItem In ListView1.Items
                arr.Add(oItem.Text)
            Next
            Return Join(arr.ToArray, sSeperator)
        End Get
        Set(ByVal value As String)
            ListView1.Items.Clear()
            If String.IsNullOrEmpty(value) Then Return
            For Each sEntry As String In Split(value, sSeperator)
                If sEntry.Trim <> "" Then ListView1.Items.Add(sEntry.Trim)
            Next
        End Set
    End Property

    Public Property SelectedProvider() As String
        Get
            Return cmbProvider.Text
        End Get
        Set(ByVal value As String)
            BIxPressUtil.SetComboItemByText_DevX(cmbProvider, value, False)
        End Set
    End Property

    ''' <summary>
    ''' The selected entry, or the first one when none is selected ("" for an empty list).
    ''' </summary>
    Public ReadOnly Property SelectedPhoneEntry() As String
        Get
            If ListView1.SelectedItems.Count > 0 Then Return ListView1.SelectedItems(0).Text
            If ListView1.Items.Count > 0 Then Return ListView1.Items(0).Text
            Return ""
        End Get
    End Property

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim sPhone As String = txtPhone.Text.Trim
            If sPhone = "" OrElse Not m_Providers.ContainsKey(SelectedProvider) Then
                BIxPressUtil.ShowErrorMessage("Enter the phone number and select its provider.", False, "SMS Recipients", Nothing)
                Return
            End If
            Dim sEntry As String = sPhone & "@" & CStr(m_Providers(SelectedProvider))
            For Each oItem As ListViewItem In ListView1.Items
                If oItem.Text = sEntry Then Return
            Next
            ListView1.Items.Add(sEntry)
            txtPhone.Text = ""
            RaiseEvent ItemAdded(Me, New EventArgs)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
                If ListView1.Items(i).Selected Then
                    ListView1.Items.RemoveAt(i)
                    RaiseEvent ItemRemoved(Me, New EventArgs)
                End If
            Next
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub
End Class
