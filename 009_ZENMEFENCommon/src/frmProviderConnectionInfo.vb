''' <summary>
''' A dialog that lets the user pick a replacement data provider for a connection and review or edit
''' the connection-string attributes it will use. The caller sets the Show and Support flags, the
''' connection values, Providers and OriginalProviderInfo before showing the form. On Shown, the
''' form asks Providers for similar providers, preselects the one with the lowest PreferenceOrder,
''' and splits that provider's built connection string into key/value rows in the grid. Grid edits
''' and provider changes rebuild a preview string with passwords masked. OK closes with
''' DialogResult.OK only when a provider is selected and the rebuilt string is non-empty; the caller
''' then reads NewConnectionString and RememberSettingOption.
''' </summary>
Public Class frmProviderConnectionInfo

#Region "Member Variables"

    'Variables for connection manager data
    Private m_bShow3rdPartyDrivers As Boolean
    Private m_bShowODBC As Boolean
    Private m_bShowOLEDB As Boolean
    Private m_bShowADONET As Boolean
    Private m_bSupportForX64 As Boolean
    Private m_bSupportForIA64 As Boolean
    Private m_bSupportForHPIntegrity As Boolean
    Private m_sCatalog As String
    Private m_sUserID As String
    Private m_sPassword As String
    Private m_sDataSource As String
    Private m_bUseTrustedConnection As Boolean
    ''' <summary>
    ''' Holds the key and value columns that back dgNewAttributes. It is created in frm_Load, and
    ''' PopulateDataGrid refills it for each provider selection.
    ''' </summary>
    Private m_dtAttributes As DataTable
    Private m_Providers As ProviderInfoCollection
    Private m_ProviderInfo As ProviderInfo
    ''' <summary>
    ''' Drives the list of suggested providers in frm_Shown and supplies the third placeholder in
    ''' RefreshNotes, so it must be set before the form is shown.
    ''' </summary>
    Private m_OriginalProviderInfo As ProviderInfo
    Private m_sOldConnectionString As String
    Private m_RememberSettingOption As WrapperGlobalDef.enumRememberSettingsOption

#End Region

#Region "Properties"

    ''' <summary>
    ''' The caller must set these flags before Shown, because frm_Shown passes them to
    ''' GetSimilarProvidersSupportedInSSIS once.
    ''' </summary>
    Public Property Show3rdPartyDrivers() As Boolean
        Get
            Return m_bShow3rdPartyDrivers
        End Get
        Set(ByVal Value As Boolean)
            m_bShow3rdPartyDrivers = Value
        End Set
    End Property

    Public Property ShowODBC() As Boolean
        Get
            Return m_bShowODBC
        End Get
        Set(ByVal Value As Boolean)
            m_bShowODBC = Value
        End Set
    End Property

    Public Property ShowOLEDB() As Boolean
        Get
            Return m_bShowOLEDB
        End Get
        Set(ByVal Value As Boolean)
            m_bShowOLEDB = Value
        End Set
    End Property

    Public Property ShowADONET() As Boolean
        Get
            Return m_bShowADONET
        End Get
        Set(ByVal Value As Boolean)
            m_bShowADONET = Value
        End Set
    End Property

    Public Property SupportForX64() As Boolean
        Get
            Return m_bSupportForX64
        End Get
        Set(ByVal Value As Boolean)
            m_bSupportForX64 = Value
        End Set
    End Property

    Public Property SupportForIA64() As Boolean
        Get
            Return m_bSupportForIA64
        End Get
        Set(ByVal Value As Boolean)
            m_bSupportForIA64 = Value
        End Set
    End Property

    Public Property SupportForHPIntegrity() As Boolean
        Get
            Return m_bSupportForHPIntegrity
        End Get
        Set(ByVal Value As Boolean)
            m_bSupportForHPIntegrity = Value
        End Set
    End Property

    ''' <summary>
    ''' Catalog, UserID, Password, DataSource and UseTrustedConnection are read only when
    ''' PopulateDataGrid builds a connection string, so changing them later has no effect until the
    ''' provider selection changes.
    ''' </summary>
    Public Property Catalog() As String
        Get
            Return m_sCatalog
        End Get
        Set(ByVal Value As String)
            m_sCatalog = Value
        End Set
    End Property

    Public Property UserID() As String
        Get
            Return m_sUserID
        End Get
        Set(ByVal Value As String)
            m_sUserID = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return m_sPassword
        End Get
        Set(ByVal Value As String)
            m_sPassword = Value
        End Set
    End Property

    Public Property DataSource() As String
        Get
            Return m_sDataSource
        End Get
        Set(ByVal Value As String)
            m_sDataSource = Value
        End Set
    End Property

    Public Property UseTrustedConnection() As Boolean
        Get
            Return m_bUseTrustedConnection
        End Get
        Set(ByVal Value As Boolean)
            m_bUseTrustedConnection = Value
        End Set
    End Property

    Public Property Providers() As ProviderInfoCollection
        Get
            Return Me.m_Providers
        End Get
        Set(ByVal Value As ProviderInfoCollection)
            Me.m_Providers = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing while the combo has no selection, which cmdOK_Click and PopulateDataGrid
    ''' both check for.
    ''' </summary>
    Public ReadOnly Property SelectedProviderInfo() As ProviderInfo
        Get
            Return CType(cmbSuggestedDataProviders.SelectedItem, ProviderInfo)
        End Get
    End Property

    Public Property OriginalProviderInfo() As ProviderInfo
        Get
            Return m_OriginalProviderInfo
        End Get
        Set(ByVal Value As ProviderInfo)
            m_OriginalProviderInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the string from the current grid rows as "key=value;" pairs, so user edits in the
    ''' grid are included. Rows whose cleaned key is empty are skipped, and every pair, including
    ''' the last one, ends with ';'.
    ''' </summary>
    Public ReadOnly Property NewConnectionString(Optional ByVal bHidePassword As Boolean = False) As Object
        Get
            Dim sNewConnectionString As String = ""
            For i As Integer = 0 To dgNewAttributes.RowCount - 1 Step 1
                Dim sKey As String = STDataProcs.RemoveControlChars(CType(dgNewAttributes(0, i).Value, String))
                Dim sValue As String = STDataProcs.RemoveControlChars(CType(dgNewAttributes(1, i).Value, String))
                If Not String.IsNullOrEmpty(sKey) Then
                    If bHidePassword Then
                        If Me.DoesElementContainPassword(sKey) Then
                            ' A non-empty password value becomes exactly eight asterisks, whatever
                            ' its length, so the preview does not reveal that length. For a
                            ' password-like key with an empty value, only "key=;" is written.
                            sNewConnectionString = CStr(sNewConnectionString & sKey & "=" & IIf(String.IsNullOrEmpty(sValue), "", "********") & ";")
                        Else
                            sNewConnectionString = sNewConnectionString & sKey & "=" & sValue & ";"
                        End If
                    Else
                        sNewConnectionString = sNewConnectionString & sKey & "=" & sValue & ";"
                    End If
                End If
            Next
            Return sNewConnectionString
        End Get
    End Property

    Public Property OldConnectionString() As String
        Get
            Return Me.m_sOldConnectionString
        End Get
        Set(ByVal Value As String)
            Me.m_sOldConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' OldProviderName, PackageName and ObjectID are stored directly in their labels rather than in
    ''' fields.
    ''' </summary>
    Public Property OldProviderName() As String
        Get
            Return lblOldDataProvider.Text
        End Get
        Set(ByVal Value As String)
            lblOldDataProvider.Text = Value
        End Set
    End Property

    Public Property PackageName() As String
        Get
            Return lblPackageName.Text
        End Get
        Set(ByVal Value As String)
            lblPackageName.Text = Value
        End Set
    End Property

    Public Property ObjectID() As String
        Get
            Return lblObjID.Text
        End Get
        Set(ByVal Value As String)
            lblObjID.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this also checks the matching radio button and clears the other two. Each change
    ''' raises CheckedChanged, and RememberThisSetting_OnChecked then derives the field again from
    ''' the buttons.
    ''' </summary>
    Public Property RememberSettingOption() As WrapperGlobalDef.enumRememberSettingsOption
        Get
            Return Me.m_RememberSettingOption
        End Get
        Set(ByVal Value As WrapperGlobalDef.enumRememberSettingsOption)
            Me.m_RememberSettingOption = Value
            ' A value other than these three is stored, but it leaves the radio buttons as they
            ' were.
            If m_RememberSettingOption = WrapperGlobalDef.enumRememberSettingsOption.SETTINGS_DONT_REMEMBER Then
                rbDontRemeberSettings.Checked = True
                rbRememberForThisPackage.Checked = False
                rbRememberForThisMigration.Checked = False
            ElseIf m_RememberSettingOption = WrapperGlobalDef.enumRememberSettingsOption.SETTINGS_REMEMBER_MIGRATION Then
                rbRememberForThisMigration.Checked = True
                rbDontRemeberSettings.Checked = False
                rbRememberForThisPackage.Checked = False
            ElseIf m_RememberSettingOption = WrapperGlobalDef.enumRememberSettingsOption.SETTINGS_REMEMBER_PACKAGE Then
                rbRememberForThisPackage.Checked = True
                rbRememberForThisMigration.Checked = False
                rbDontRemeberSettings.Checked = False
            End If
        End Set
    End Property

    Public Property Note() As String
        Get
            Return lblNote.Text
        End Get
        Set(ByVal Value As String)
            lblNote.Text = Value
        End Set
    End Property

#End Region

#Region "Event Handlers"

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The selection is checked first, and then the unmasked rebuilt string. Only when both
        ' pass does the dialog close with OK.
        If Me.cmbSuggestedDataProviders.SelectedItem Is Nothing Then
            MsgBox(STDataProcs.GetString("SETON64BITWARNING"), MsgBoxStyle.Critical)
            Exit Sub
        ElseIf String.IsNullOrEmpty(Me.NewConnectionString(False)) Then
            MsgBox(STDataProcs.GetString("PROVIDERSETTINGSNEEDED"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all three radio buttons. The first checked button found, in this order, decides
    ''' the stored option, and if none is checked the field keeps its previous value.
    ''' </summary>
    Private Sub RememberThisSetting_OnChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRememberForThisMigration.CheckedChanged, rbRememberForThisPackage.CheckedChanged, rbDontRemeberSettings.CheckedChanged
        Try
            If Me.rbDontRemeberSettings.Checked Then
                Me.m_RememberSettingOption = WrapperGlobalDef.enumRememberSettingsOption.SETTINGS_DONT_REMEMBER
            ElseIf Me.rbRememberForThisMigration.Checked Then
                Me.m_RememberSettingOption = WrapperGlobalDef.enumRememberSettingsOption.SETTINGS_REMEMBER_MIGRATION
            ElseIf Me.rbRememberForThisPackage.Checked Then
                Me.m_RememberSettingOption = WrapperGlobalDef.enumRememberSettingsOption.SETTINGS_REMEMBER_PACKAGE
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '1. Initialize the datatable for grid database
            m_dtAttributes = New DataTable
            ' The column names come from resource strings. RefreshGrid finds the value column by
            ' comparing against the same FIXED_GRID_COL_VALUE string, so the two must stay
            ' identical.
            m_dtAttributes.Columns.Add(CStr(STDataProcs.GetString("FIXED_GRID_COL_KEY")))
            m_dtAttributes.Columns.Add(CStr(STDataProcs.GetString("FIXED_GRID_COL_VALUE")))
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub frm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ' Starts at 9999, so a provider whose PreferenceOrder is above 9999 is never
            ' suggested. If all providers are above it, or none are returned, nothing is
            ' preselected.
            Dim nPreference As Integer = 9999
            Dim pInfoRet As ProviderInfoCollection
            Dim pInfoSuggested As ProviderInfo = Nothing
            Dim currProvider As ProviderInfo

            'Mark as selected the suggested type
            pInfoRet = Me.Providers.GetSimilarProvidersSupportedInSSIS(Me.OriginalProviderInfo, Me.ShowODBC, Me.ShowADONET, Me.SupportForX64, Me.SupportForIA64, Me.SupportForHPIntegrity, Me.Show3rdPartyDrivers)
            Me.cmbSuggestedDataProviders.DataSource = pInfoRet
            For Each currProvider In pInfoRet
                ' Because the test is "<=", ties go to the later provider. For example, with
                ' orders 3, 1, 1, the second provider with 1 is chosen.
                If currProvider.PreferenceOrder <= nPreference Then
                    pInfoSuggested = currProvider
                    nPreference = currProvider.PreferenceOrder
                End If
            Next
            Me.cmbSuggestedDataProviders.SelectedItem = pInfoSuggested

            ' Called explicitly after the preselection, so the grid always matches the suggested
            ' provider whatever selection events fired while the DataSource was assigned.
            Me.PopulateDataGrid()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with the "key=value" pairs of the selected provider's connection string,
    ''' built from the values passed in, and shows the provider's 64-bit support. Does nothing while
    ''' no provider is selected.
    ''' </summary>
    Private Sub PopulateDataGrid()
        Dim oProvider As ProviderInfo = Me.SelectedProviderInfo
        If oProvider Is Nothing OrElse m_dtAttributes Is Nothing Then Exit Sub
        ' The provider's own integrated-security value replaces SSPI where it has one.
        Dim sTrusted As String = CStr(IIf(Me.UseTrustedConnection, "SSPI", ""))
        ' When Catalog is "Sales", this yields the CONNECTION_CATALOG key followed by "=Sales". An
        ' empty catalog passes an empty string instead.
        Dim sCatalog As String = CStr(IIf(String.IsNullOrEmpty(Me.Catalog), "", WrapperGlobalDef.CONNECTION_CATALOG & "=" & Me.Catalog))
        Dim sConnStr As String = oProvider.BuildConnectionString(Me.DataSource, Me.UserID, Me.Password, sTrusted, sCatalog)
        ' Unbound while refilled, so the grid shows the new rows in full when bound again.
        Me.dgNewAttributes.DataSource = Nothing
        m_dtAttributes.Rows.Clear()
        ' Each pair is split at its first '=', so for "Pwd=a=b" the key is "Pwd" and the value is
        ' "a=b". Segments with no '=', or with '=' in first position, such as the empty segment
        ' after a trailing ';', add no row.
        For Each sPair As String In sConnStr.Split(";"c)
            Dim iPos As Integer = sPair.IndexOf("="c)
            If iPos > 0 Then m_dtAttributes.Rows.Add(sPair.Substring(0, iPos).Trim(), sPair.Substring(iPos + 1))
        Next
        Me.dgNewAttributes.DataSource = m_dtAttributes
        Me.lbl64BitSupport.Text = oProvider.Has64bitSupport.ToString()
        Me.RefreshNotes()
        Me.RefreshNewConnetionString()
    End Sub

    Public Sub RefreshNotes()
        ' lblNote.Text is used as the format string, where {0} is the object ID, {1} the selected
        ' provider and {2} the original provider. This needs both a selection and
        ' OriginalProviderInfo.
        Me.Note = String.Format(lblNote.Text, Me.ObjectID, Me.SelectedProviderInfo.FriendlyName, Me.OriginalProviderInfo.FriendlyName)
    End Sub


    ''' <summary>
    ''' Masks only the displayed text of password-like values. The underlying DataTable and
    ''' NewConnectionString(False) keep the real value.
    ''' </summary>
    Private Sub RefreshGrid(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgNewAttributes.CellFormatting
        Try
            Dim sColumnName As String = dgNewAttributes.Columns.Item(e.ColumnIndex).Name
            If e.ColumnIndex <> -1 And sColumnName = CStr(STDataProcs.GetString("FIXED_GRID_COL_VALUE")) Then
                If Not e.Value Is Nothing Then
                    If DoesElementContainPassword(STDataProcs.RemoveControlChars(CType(dgNewAttributes(0, e.RowIndex).Value, String))) Then
                        ' The number of asterisks equals the real value's length, so "abc" shows
                        ' as "***".
                        e.Value = New String("*"c, Len(e.Value.ToString))
                    End If
                End If
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub dgNewAttributes_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgNewAttributes.EditingControlShowing
        Dim myCell As DataGridViewCell
        myCell = DirectCast(sender, DataGridView).CurrentCell
        Try
            ' Column 1 is the value column. Setting NullChar for other keys undoes masking from an
            ' earlier edit, because the grid can reuse its editing TextBox.
            If myCell.ColumnIndex = 1 Then
                If Me.DoesElementContainPassword(STDataProcs.RemoveControlChars(CType(dgNewAttributes(0, myCell.RowIndex).Value, String))) Then
                    CType(e.Control, System.Windows.Forms.TextBox).PasswordChar = "*"c
                Else
                    CType(e.Control, System.Windows.Forms.TextBox).PasswordChar = ControlChars.NullChar
                End If
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub RefreshNewConnetionString()
        Try
            ' Always uses the masked form, so the preview text box never shows a password in clear
            ' text.
            Me.txtNewConnectionString.Text = CStr(Me.NewConnectionString(True))
        Catch ex As System.Exception
        End Try
    End Sub


    Private Function DoesElementContainPassword(ByVal sKey As String) As Boolean
        Dim bContainsUserIDPassword As Boolean
        ' The key is uppercased and then searched for any of three resource indicator strings
        ' anywhere within it. As a result, a key only matches an indicator written in uppercase,
        ' and a longer key that contains an indicator also counts.
        If sKey.ToUpper.IndexOf(CStr(STDataProcs.GetString("PROVIDERPASSWORDINDICATOR"))) >= 0 Or sKey.ToUpper.IndexOf(CStr(STDataProcs.GetString("PROVIDERPASSWORDINDICATOR1"))) >= 0 Or sKey.ToUpper.IndexOf(CStr(STDataProcs.GetString("PROVIDERPASSWORDINDICATOR2"))) >= 0 Then
            bContainsUserIDPassword = True
        Else
            bContainsUserIDPassword = False
        End If

        Return bContainsUserIDPassword
    End Function

    Private Sub cmbSuggestedDataProviders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSuggestedDataProviders.SelectedIndexChanged
        Try
            ' Rebuilds the grid for the new provider. Any grid edits made for the previous
            ' provider are discarded.
            Me.PopulateDataGrid()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, STDataProcs.GetString("UPDATEDATAPROVIDERMSG"))
        End Try
    End Sub
#End Region

#Region "Utility Functions"

    Private Sub dgNewAttributes_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgNewAttributes.RowsAdded
        Try
            ' Keeps the masked preview in step with rows added by PopulateDataGrid or by the user.
            RefreshNewConnetionString()
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub dgNewAttributes_ValidatingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgNewAttributes.RowValidating
        Try
            ' Runs when the user leaves a row, so edited values reach the preview before the next
            ' row is used. Errors here are ignored.
            RefreshNewConnetionString()
        Catch ex As System.Exception
        End Try
    End Sub

#End Region

    Private Sub lblHelpLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHelpLink.LinkClicked
        Try
            ' Opens the help topic about handling data providers. Any failure to show it is
            ' ignored.
            HelpHelper.ShowDTSxChangeHelpTopic(HelpHelper.enumDTSxChangeHelpTopic.DTSxChange_BP_HandleDataProv)
        Catch ex As System.Exception
        End Try
    End Sub

End Class
