' A user control that lets the user build a list of alert codes. A DevExpress image combo is
' filled from an alert file under the application path. Each combo item carries its AlertInfo
' object, and the chosen or typed alerts are copied into a two-column ListView. AlertList turns
' the ListView codes into one separated string and back again. The host is told about each row
' added or removed through the ItemAdded and ItemRemoved events.
Imports ZENMEFEN.Common

Public Class SSISAlertList

    Public AlertInfoList As System.Collections.ObjectModel.Collection(Of ZENMEFEN.Common.AlertInfo)

    Private Const sSSISAlerts_DATAFILE As String = "SSISAlerts_DataFile.txt"

    Public m_SelectedSSISAlert As String
    ''' <summary>
    ''' Reads the selected combo item's text, or "" when nothing is selected. Setting it hands the
    ''' text to the shared helper, which picks the matching combo item.
    ''' </summary>
    Public Property SelectedSSISAlert() As String
        Get
            If cmbAlerts.SelectedItem Is Nothing Then
                Return ""
            End If
            Return cmbAlerts.SelectedItem.ToString
        End Get
        Set(ByVal value As String)
            BIxPressUtil.SetComboItemByText_DevX(cmbAlerts, value, True)
        End Set
    End Property

    Public ReadOnly Property SelectedListViewItem() As String
        Get
            Dim sSelectedSSISAlert As String
            If Me.Listview1.SelectedItems.Count > 0 Then
                ' Joins the Text and Tag of the first selected row only. Any other selected rows
                ' are ignored.
                sSelectedSSISAlert = Me.Listview1.SelectedItems(0).Text & Me.Listview1.SelectedItems(0).Tag
            Else
                sSelectedSSISAlert = ""
            End If
            Return sSelectedSSISAlert
        End Get
    End Property

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Try
            ' Column widths are 100 and 200 pixels, for the code and the description that
            ' AddToList puts in each row. Both columns must exist before PopulateSSISAlertList
            ' runs.
            Listview1.Columns.Add(a.g.bof, 100)
            Listview1.Columns.Add(a.g.bcd, 200)
            PopulateSSISAlertList()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, a.g.asb, Nothing)
        End Try
    End Sub

    Public Sub PopulateSSISAlertList()
        Try
            ' The items are cleared first, so calling this again from the reload button rebuilds
            ' the combo rather than adding duplicates.
            cmbAlerts.Properties.Items.Clear()

            AlertInfoList = ZENMEFEN.Common.ResourceHelper.GetSSISAlertList(AlertFilePath)

            For Each aInfo As ZENMEFEN.Common.AlertInfo In AlertInfoList
                Dim newCategory As New DevExpress.XtraEditors.Controls.ImageComboBoxItem
                Try
                    ' Error alerts get image key a.g.bnt and every other type gets a.g.bnu. If the
                    ' image lookup fails, the error is swallowed so the item is still added
                    ' without an image.
                    newCategory.ImageIndex = ZENMEFEN.Common.ControlsHelper.GetImageIndexFromKey(ImageList1, IIf(aInfo.AlertType = ZENMEFEN.Common.enumAlertType.ErrorAlert, a.g.bnt, a.g.bnu))
                Catch ex As Exception

                End Try

                ' The shown text is the code, then a.g.boe, then the description. The AlertInfo
                ' goes in Value so cmdAdd_Click can get it back without parsing the text.
                newCategory.Description = aInfo.AlertCode & a.g.boe & aInfo.AlertDescription
                newCategory.Value = aInfo
                cmbAlerts.Properties.Items.Add(newCategory)
            Next
        Catch ex As Exception
            ' A failure part way through is only written to the debug output, so the combo may
            ' stay partly filled.
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the combo's free text, whether it was typed or selected. The code is the part before
    ''' the first a.g.bhs, with colons and whitespace trimmed off, or the whole trimmed text if
    ''' there is no marker. That code must pass IsNumeric. For example, text that starts with
    ''' a.g.bhs gives an empty code and fails.
    ''' </summary>
    Public Function ValidateAlertEntry() As Boolean
        Dim sAlertCode As String
        Dim aAlerts As String = Me.cmbAlerts.Text
        If String.IsNullOrEmpty(aAlerts) Then
            BIxPressUtil.ShowErrorMessage(a.g.bob, False, a.g.boc, Nothing)
            Return False
        End If
        If aAlerts.IndexOf(a.g.bhs) < 0 Then
            sAlertCode = aAlerts.Trim
        Else
            sAlertCode = aAlerts.Substring(0, aAlerts.IndexOf(a.g.bhs)).Trim(New Char() {":"c}).Trim
        End If
        If Not IsNumeric(sAlertCode) Then
            BIxPressUtil.ShowErrorMessage(a.g.bod, False, a.g.boc, Nothing)
            Return False
        End If
        Return True
    End Function

    Private Sub Listview1_GotFocus(ByVal sender As Object, _
                     ByVal e As System.EventArgs) _
                     Handles Listview1.GotFocus

    End Sub

    Private Sub Listview1_LostFocus(ByVal sender As Object, _
                     ByVal e As System.EventArgs) _
                     Handles Listview1.LostFocus
    End Sub

    Private Sub Listview1_SelectedIndexChanged(ByVal sender As Object, _
                     ByVal e As System.EventArgs) _
                     Handles Listview1.SelectedIndexChanged

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles cmdRemove.Click
        Try
            If Listview1.SelectedItems.Count > 0 Then
                ' Walks backwards so that RemoveAt does not shift the rows still to be checked.
                ' ItemRemoved is raised once for each row removed.
                For i As Integer = Listview1.Items.Count - 1 To 0 Step -1
                    If Listview1.Items(i).Selected Then
                        Listview1.Items.RemoveAt(i)
                        RaiseEvent ItemRemoved(Me, New EventArgs)
                    End If
                Next
            Else
                ' With nothing selected, one message is shown if the list has rows and another if
                ' it is empty.
                If Listview1.Items.Count > 0 Then
                    BIxPressUtil.ShowErrorMessage(a.g.bnx, False, a.g.bny, Nothing)
                Else
                    BIxPressUtil.ShowErrorMessage(a.g.bnz, False, a.g.boa, Nothing)
                End If

            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, a.g.asb, Nothing)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles cmdAdd.Click
        Try
            If ValidateAlertEntry() Then
                Dim sAlertCode As String
                Dim sAlertDescription As String
                Dim curAlert As AlertInfo
                If cmbAlerts.SelectedItem Is Nothing Then
                    Dim sSelectedItem As String = cmbAlerts.Text
                    ' Validation already rejects a marker at position 0, so only a marker at a
                    ' position above 0 reaches here. The description is taken from the marker
                    ' onward, with colons and whitespace trimmed from both ends.
                    If sSelectedItem.IndexOf(a.g.bhs) > 0 Then
                        sAlertCode = sSelectedItem.Substring(0, sSelectedItem.IndexOf(a.g.bhs)).Trim(New Char() {":"c}).Trim
                        sAlertDescription = sSelectedItem.Substring(sSelectedItem.IndexOf(a.g.bhs)).Trim(New Char() {":"c}).Trim
                    Else
                        sAlertCode = sSelectedItem.Trim
                        sAlertDescription = a.g.bnw
                    End If


                    ' Free text that matches no combo item becomes an AlertInfo of type Unknown.
                    ' CInt succeeds here because validation has already required a numeric code.
                    curAlert = New AlertInfo(sAlertDescription, CInt(sAlertCode), "", "", ZENMEFEN.Common.enumAlertType.Unknown)
                Else
                    Dim curItem As DevExpress.XtraEditors.Controls.ImageComboBoxItem = CType(cmbAlerts.SelectedItem, DevExpress.XtraEditors.Controls.ImageComboBoxItem)
                    curAlert = CType(curItem.Value, AlertInfo)
                End If
                AddToList(CStr(curAlert.AlertCode), curAlert.AlertDescription, curAlert.AlertType)
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, a.g.asb, Nothing)
        End Try
    End Sub

    Private Sub AddToList(ByVal sCode As String, ByVal sDescription As String, ByVal eAlertType As ZENMEFEN.Common.enumAlertType)
        ' A code already in the list is rejected with a message. No row is added and no event is
        ' raised.
        For Each oitem As ListViewItem In Listview1.Items
            If oitem.Text = sCode Then
                BIxPressUtil.ShowErrorMessage(a.g.bnr, False, a.g.bns, Nothing)
                Return
            End If
        Next
        Dim newItem As New ListViewItem
        newItem.Text = sCode


        ' The image key is a.g.bnt for error alerts, a.g.bnu for warnings, and a.g.bnv for
        ' anything else, such as Unknown.
        newItem.ImageKey = IIf(eAlertType = ZENMEFEN.Common.enumAlertType.ErrorAlert, a.g.bnt, IIf(eAlertType = ZENMEFEN.Common.enumAlertType.WarningAlert, a.g.bnu, a.g.bnv))

        newItem.SubItems.Add(sDescription)
        Listview1.Items.Add(newItem)
        RaiseEvent ItemAdded(Me, New EventArgs)
    End Sub

    Public Property AlertList(ByVal Seperator As String) As String
        Get
            Dim sAlertList As String = ""
            Dim aItem As ListViewItem
            For Each aItem In Listview1.Items
                sAlertList = sAlertList & aItem.Text & Seperator
            Next
            ' For example, codes 101 and 205 with separator "," build "101,205,", which TrimEnd
            ' cuts to "101,205".
            Return sAlertList.TrimEnd(Seperator.ToCharArray)
        End Get
        Set(ByVal Value As String)
            ' Split treats each character of Seperator as its own separator. Empty pieces, such as
            ' the middle of "101,,205", are skipped below.
            Dim laAlerts() As String = Value.Split(Seperator.ToCharArray)
            ' The ListView is rebuilt from scratch, and AddToList raises ItemAdded for each code
            ' restored.
            Listview1.Items.Clear()
            Dim curAlert As AlertInfo
            For Each alert As String In laAlerts
                If String.IsNullOrEmpty(alert) Then
                    Continue For
                End If

                curAlert = Me.LookupAlertInfoByAlertCode(alert)
                If curAlert Is Nothing Then
                    ' A code that is not in the loaded alert list still gets a row, with
                    ' description a.g.bnq and type Unknown.
                    curAlert = New AlertInfo(a.g.bnq, CInt(alert), "", "", ZENMEFEN.Common.enumAlertType.Unknown)
                End If
                AddToList(CStr(curAlert.AlertCode), curAlert.AlertDescription, curAlert.AlertType)
            Next
        End Set
    End Property

    ''' <summary>
    ''' A linear scan that returns the first entry whose AlertCode equals sCode, or Nothing. It
    ''' depends on AlertInfoList having been filled by PopulateSSISAlertList.
    ''' </summary>
    Public Function LookupAlertInfoByAlertCode(ByVal sCode As String) As AlertInfo
        For Each aInfo As ZENMEFEN.Common.AlertInfo In AlertInfoList
            If aInfo.AlertCode = sCode Then
                Return aInfo
            End If
        Next
        Return Nothing
    End Function

    Public Event ItemAdded(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ItemRemoved(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub cmbAlerts_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cmbAlerts.ButtonClick
        Try
            ' Button 1 opens the alert file with its default shell handler, and button 2 reloads
            ' the combo from that file. Any error from either is swallowed.
            If e.Button.Index = 1 Then
                System.Diagnostics.Process.Start(Me.AlertFilePath)
            ElseIf e.Button.Index = 2 Then
                PopulateSSISAlertList()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Public ReadOnly Property AlertFilePath() As String
        Get
            ' The path is rebuilt on each read from the application folder and a.g.bnp. Both
            ' loading and opening the file use this property.
            Return IO.Path.Combine(FileFodersHelper.AppPath, a.g.bnp)
        End Get
    End Property
End Class
