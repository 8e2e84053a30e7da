' A wizard control that takes the user through choosing a source connection and one package, then
' a snippet, then the snippet's parameters, and finally a summary page with a log viewer where the
' job runs. When the host sets AppSettings, the saved snippet settings are loaded into the
' controls, and the Version setter creates the engine on first use; SaveSettings later reads the
' controls back into the same settings object. Page changes in WizardControl1 check each step in
' order, and LoadPackage prepares the summary page. Cancel and finish clicks from the inner
' wizard, and a successful run with close-on-success checked, are raised again as this control's
' own events. _InitFlag is True while construction or settings loading runs.
#Region "Imports"
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.SSISCommon
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraWizard
#End Region

Public Class SnippetWizard
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IPackageWizard

#Region "Class"
    Public Sub New()
        ' The help topic is set before the Try, so it is in place even if component setup throws.
        _CurrentHelpTopic = "BIxPress_Snippets.htm"
        Try
            ' The Finally block resets _InitFlag, so it returns to False even when
            ' InitializeComponent or InitializeInstance throws.
            _InitFlag = True
            InitializeComponent()
            InitializeInstance()
        Catch ex As Exception
        Finally
            _InitFlag = False
        End Try
    End Sub

    Private Sub InitializeInstance()
        ' Both browsers get a reference back to this wizard; this must run after
        ' InitializeComponent has created them.
        Me.SnippetParameterBrowser1.ParentWizard = Me
        Me.SnippetBrowser1.ParentWizard = Me
    End Sub

    Private WithEvents _Engine As IPackageManagerFramework
    Dim _InitFlag As Boolean
    Dim _AllowCancel As Boolean
    Public Event CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements ZENMEFEN.Common.IPackageWizard.CancelClick
    Public Event FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements ZENMEFEN.Common.IPackageWizard.FinishClick
    Private _AppSettings As IAppSettings
    Private _ShowWelcomePage As Boolean
    Private _ShowPackageSelectionPage As Boolean
    Private _ShowSummaryPage As Boolean
    Private _Version As WrapperGlobalDef.enumSqlVersion
    Private _CurrentHelpTopic As String
#End Region

#Region "Properties"

    ''' <summary>
    ''' The value is kept on the summary page. Setting it also enables or disables the inner
    ''' wizard's Finish button, and any reflection failure there is only printed to debug output.
    ''' </summary>
    Public Property AllowCancel() As Boolean Implements ZENMEFEN.Common.IPackageWizard.AllowCancel
        Get
            Return wpSummary.AllowCancel
        End Get
        Set(ByVal value As Boolean)
            wpSummary.AllowCancel = value
            Try
                SetWizardButtonState(Me.WizardControl1, value)
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        End Set
    End Property

    Public Property Engine() As ZENMEFEN.Common.IPackageManagerFramework Implements ZENMEFEN.Common.IPackageWizard.Engine
        Get
            Return _Engine
        End Get
        Set(ByVal value As ZENMEFEN.Common.IPackageManagerFramework)
            ' Only the reference is stored; unlike InitializeSSISHelper, this setter does not call
            ' Initialize on the engine.
            _Engine = value

        End Set
    End Property

    Public Property AppSettings() As ZENMEFEN.Common.IAppSettings Implements ZENMEFEN.Common.IPackageWizard.AppSettings
        Get
            Return _AppSettings
        End Get
        Set(ByVal value As ZENMEFEN.Common.IAppSettings)
            _AppSettings = value
            ' The cast requires an SSISAppSettings instance. SetCurrentConfiguration returns at
            ' once when SnippetSettings is Nothing, so the controls keep their current state.
            SetCurrentConfiguration(CType(_AppSettings, SSISAppSettings).SnippetSettings)
        End Set
    End Property

    Public ReadOnly Property ActionPara() As ZENMEFEN.Common.IWizardAction Implements ZENMEFEN.Common.IPackageWizard.ActionPara
        Get
            ' GetCurrentConfiguration, LoadPackage and the language handler each fetch this object
            ' and set fields on it, and SaveSettings stores what GetCurrentConfiguration returns.
            Return CType(AppSettings, SSISAppSettings).SnippetSettings
        End Get
    End Property

    Public Property SourceLocation() As ZENMEFEN.Common.ConnectionInfo Implements ZENMEFEN.Common.IPackageWizard.SourceLocation
        Get
            ' The connection is built from the connection control each time the property is read,
            ' not cached.
            Return Me.ucBiObjectSelection.ucConnection.GetConnection()
        End Get
        Set(ByVal value As ZENMEFEN.Common.ConnectionInfo)
            ' Nothing is ignored, so a settings object without a saved connection leaves the
            ' control as it is. The location type is set before the connection itself.
            If (value IsNot Nothing) Then
                Me.ucBiObjectSelection.ucLocation.LocationType = value.ConnectionLocationType
                Me.ucBiObjectSelection.ucConnection.SetConnection(value)
            End If
        End Set
    End Property


    Public Property SelectedPackages() As System.Collections.IList Implements ZENMEFEN.Common.IPackageWizard.SelectedPackages
        Get
            Return Me.ucBiObjectSelection.ucItemSelection.SelectedPackages
        End Get
        Set(ByVal value As System.Collections.IList)
            Me.ucBiObjectSelection.ucItemSelection.SelectedPackages = value
        End Set
    End Property

    Public Property ShowWelcomePage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowWelcomePage
        Get
            Return _ShowWelcomePage
        End Get
        Set(ByVal value As Boolean)
            If _ShowWelcomePage = value Then
                Return
            End If
            _ShowWelcomePage = value

        End Set
    End Property

    Public Property ShowPackageSelectionPage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowPackageSelectionPage
        Get
            Return _ShowPackageSelectionPage
        End Get
        Set(ByVal value As Boolean)
            If _ShowPackageSelectionPage = value Then
                Return
            End If
            _ShowPackageSelectionPage = value

        End Set
    End Property

    Public Property ShowSummaryPage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowSummaryPage
        Get
            Return _ShowSummaryPage
        End Get
        Set(ByVal value As Boolean)
            If _ShowSummaryPage = value Then
                Return
            End If
            _ShowSummaryPage = value

        End Set
    End Property


    Public Property CloseAfterProcess() As Boolean Implements ZENMEFEN.Common.IPackageWizard.CloseAfterProcess
        Get
            ' The check box is also read by logViewer_ProcessCompleted to decide whether a
            ' successful run raises FinishClick.
            Return Me.ucLogViewer.chkCloseOnSuccess.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.ucLogViewer.chkCloseOnSuccess.Checked = value
        End Set
    End Property

    Public Property CurrentHelpTopic() As String Implements ZENMEFEN.Common.IPackageWizard.CurrentHelpTopic
        Get
            Return _CurrentHelpTopic
        End Get
        Set(ByVal value As String)
            _CurrentHelpTopic = value
        End Set
    End Property

    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements ZENMEFEN.Common.IPackageWizard.Version
        Get
            Return _Version
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            ' The engine is created only once, when none exists, the value differs from the
            ' current one and it is not None. For example, a first set from None to SQL_V_100
            ' creates it, and a later change to another version keeps the same engine.
            If _Engine Is Nothing AndAlso _Version <> value AndAlso value <> enumSqlVersion.None Then
                InitializeSSISHelper(value)
            End If
            _Version = value
            ' The new version is passed on to the connection control and to both snippet browsers,
            ' so they all work with the same version.
            Me.ucBiObjectSelection.ucConnection.Version = value
            Me.SnippetBrowser1.Version = value
            Me.SnippetParameterBrowser1.Version = value
        End Set
    End Property


#End Region

#Region "Methods"

    Private Sub SetWizardButtonState(ByVal wizard As WizardControl, ByVal enabled As Boolean)
        Dim button As WizardButton
        ' The Finish button is not public on WizardControl, so it is found by reflection under the
        ' field name in GlobalDeclare.XTRAWIZARD_FIELD_FINISHBTN. If no such field exists,
        ' GetField returns Nothing and the next line throws.
        Dim field As FieldInfo = GetType(WizardControl).GetField(GlobalDeclare.XTRAWIZARD_FIELD_FINISHBTN, BindingFlags.Instance Or BindingFlags.NonPublic)
        button = CType(field.GetValue(wizard), WizardButton)
        button.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Copies the state of the controls into the ActionPara object and returns it. The MRU server
    ''' list is copied into AppSettings as a side effect.
    ''' </summary>
    Private Function GetCurrentConfiguration() As IWizardAction
        Dim o As ArgSnippet = ActionPara

        o.SelectedPkgSrcConnInfo = SourceLocation
        If Me.cmbScriptLanguage.SelectedItem IsNot Nothing Then
            ' C# is forced when the version is SQL_V_100 or when the combo has no selection; in
            ' every other case the combo's text is parsed.
            If Version = enumSqlVersion.SQL_V_100 Then
                o.ScriptLanguage = enumLanguage.CS
            Else
                o.ScriptLanguage = WrapperGlobalDef.ParseScriptLanguage(Me.cmbScriptLanguage.SelectedItem.ToString)
            End If
        Else
            o.ScriptLanguage = enumLanguage.CS
        End If
        o.LastSelectedPath = Me.SnippetBrowser1.LastSelectedPath
        o.SelectedPackages = ucBiObjectSelection.ucItemSelection.SelectedPackagesAsListItems

        CType(AppSettings, SSISAppSettings).MRUServers = BIObjectConnection.MRUServers

        Return o
    End Function

    Private Sub SetCurrentConfiguration(ByVal value As ArgSnippet)
        If value Is Nothing Then
            Return
        End If


        _InitFlag = True
        Try
            ' Version is set first, so the engine and the version of each child control are in
            ' place before the connection, packages and snippets are restored.
            Me.Version = value.Version
            Me.SourceLocation = value.SelectedPkgSrcConnInfo
            If value.SelectedPackages IsNot Nothing Then
                Me.ucBiObjectSelection.ItemSelectionControl.lstSelected.Items.Clear()
                Me.SelectedPackages = value.SelectedPackages
            End If
            ' With SQL_V_100 the combo is locked at index 0 and the browsers keep their language.
            ' Otherwise the saved enum value is used directly as the combo index, so the combo's
            ' item order must match the numbering of enumLanguage.
            If Version = enumSqlVersion.SQL_V_100 Then
                Me.cmbScriptLanguage.Enabled = False
                Me.cmbScriptLanguage.SelectedIndex = 0
            Else
                Me.cmbScriptLanguage.Enabled = True
                Me.cmbScriptLanguage.SelectedIndex = value.ScriptLanguage
                Me.SnippetParameterBrowser1.ScriptLanguage = value.ScriptLanguage
                Me.SnippetBrowser1.ScriptLanguage = value.ScriptLanguage
            End If
            Me.SnippetBrowser1.LastSelectedPath = value.LastSelectedPath

            BIxPressUtil.SetMRU_DevX(BIObjectConnection.MRUServers, Me.ucBiObjectSelection.ucConnection.mruServer, 15)
            ' Snippets are loaded last, after version, language and last path have been set on the
            ' browser.
            Me.SnippetBrowser1.LoadSnippets()
        Catch ex As Exception
            ' Any failure while restoring produces one error message made of the resource text
            ' plus the exception message.
            BIxPressUtil.ShowErrorMessage(ResString.ERROR_Failed_to_load_selected_server & ex.Message, False, , Nothing)
        Finally
            _InitFlag = False
        End Try
    End Sub

    Private Sub SnippetWizard_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        Try
            RaiseEvent CancelClick(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Public Function SaveSettings() As Boolean Implements ZENMEFEN.Common.IPackageWizard.SaveSettings
        Dim o As ZENMEFEN.Common.IWizardAction = GetCurrentConfiguration()
        CType(AppSettings, SSISAppSettings).SnippetSettings = o
        ' Always returns True; a failure while reading the controls or saving comes out as an
        ' exception, not as False.
        AppSettings.SaveSettings(enumProfileType.SSIS)
        Return True
    End Function

    Private Sub SnippetWizard_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        Try
            RaiseEvent FinishClick(sender, e)
        Catch ex As Exception
        End Try


    End Sub

    Public Sub ResetCurrentPackage()
        ' Called when moving to the snippet page, so a package loaded for an earlier selection is
        ' not reused after the selection changes.
        Me.SnippetParameterBrowser1.CurrentPackage = Nothing
    End Sub
    ''' <summary>
    ''' e.Page is the page about to be shown. Forward moves are checked against that target page,
    ''' and Cancel keeps the user where they are. An exception is shown as a message and does not
    ''' cancel the change.
    ''' </summary>
    Private Sub wizard_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        Try
            If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
                Dim w As WizardControl = e.Page.Owner
                ' Pages are compared by Name. When the target is the last page, Finish is
                ' disabled; the AllowCancel setter can enable it again.
                If w.Pages(w.Pages.Count - 1).Name = e.Page.Name Then
                    SetWizardButtonState(Me.WizardControl1, False)
                End If

                If e.Page Is Me.wpSelectItems Then
                    ucBiObjectSelection.LoadItems(False, True)
                ElseIf e.Page Is Me.wpSelectSnippet Then
                    ' For example, with two packages selected the one-package warning appears and
                    ' the user stays on the item page. With zero or one package, the selection
                    ' control's own field checks decide.
                    If SelectedPackages.Count > 1 Then
                        BIxPressUtil.ShowErrorMessage(ResString.WARNING_Snippet_Supports_one_SSIS_Package_only, False, , Nothing)
                        e.Cancel = True
                    ElseIf Not Me.ucBiObjectSelection.ValidateFields() Then
                        e.Cancel = True
                    End If
                    Me.ResetCurrentPackage()
                ElseIf e.Page Is Me.wpFillParameters Then
                    If Not ValidateSnippet() Then
                        e.Cancel = True
                    Else
                        LoadParameterGrid()
                        ' A snippet with no parameter nodes skips the parameter page. LoadPackage
                        ' prepares the summary page, and the target is switched to wpSummary.
                        If Me.SnippetParameterBrowser1.tvParameters.Nodes.Count = 0 Then
                            If Not LoadPackage() Then
                                e.Cancel = True
                            Else
                                e.Page = wpSummary
                            End If
                        End If
                    End If
                ElseIf e.Page Is Me.wpSummary Then
                    ' Moving from the parameter page to the summary runs LoadPackage, which first
                    ' checks the entered parameter values.
                    If Not LoadPackage() Then
                        e.Cancel = True
                    End If
                End If
            ElseIf e.Direction = DevExpress.XtraWizard.Direction.Backward Then
                ' Going back only reloads the item list when the target is the item page.
                If e.Page Is Me.wpSelectItems Then
                    ucBiObjectSelection.LoadItems(False, True)
                End If

            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' Returns False only when parameter validation fails. Otherwise it stores the selected snippet
    ''' on ActionPara and fills the summary page from the selected items and the log viewer.
    ''' </summary>
    Private Function LoadPackage() As Boolean
        If Not ValidateArguments() Then
            Return False
        End If

        ' The log viewer gets the package only when exactly one is selected and it is the package
        ' open in the designer (a project item); a copy loaded from the file would take the snippet
        ' without being saved, so the engine loads and saves the file itself then.
        If SelectedPackages.Count = 1 AndAlso TypeOf CType(SelectedPackages(0), ListItem).Tag Is IProjectItem Then
            ucLogViewer.CurrentPackage = Me.SnippetParameterBrowser1.CurrentPackage
        End If

        Dim args As ArgSnippet = ActionPara
        args.Snippet = SnippetBrowser1.SelectedSnippet

        BIxPressUtil.LoadSummaryPage(ucBiObjectSelection, ucLogViewer)

        Return True
    End Function

    Private Sub LoadParameterGrid()
        ' The first argument is False when the parameter browser already holds a snippet with the
        ' same FilePath as the selected one, and True when it holds another snippet or none.
        ' SelectedSnippet must not be Nothing here; ValidateSnippet checks this before the call.
        If Not Me.SnippetParameterBrowser1.Snippet Is Nothing AndAlso Me.SnippetParameterBrowser1.Snippet.FilePath = Me.SnippetBrowser1.SelectedSnippet.FilePath Then
            Me.SnippetParameterBrowser1.LoadControls(False, Me.SnippetBrowser1.SelectedSnippet, False)
        Else
            Me.SnippetParameterBrowser1.LoadControls(True, Me.SnippetBrowser1.SelectedSnippet, False)
        End If
    End Sub

    Private Sub InitializeSSISHelper(ByVal version As enumSqlVersion)
        ' Both helpers are loaded for the given version through ReflectionHelper, from names held
        ' in resources. The second is attached as SSISToolsInstance before Initialize is called on
        ' the first.
        _Engine = ReflectionHelper.GetSSISHelper(version, My.Resources.PW_BIxPress_Update_SettingsManagement, True)
        _Engine.SSISToolsInstance = ReflectionHelper.GetSSISHelper(version, My.Resources.PW_BIxPress_SSISEngine_TransferSSIS, True)
        _Engine.Initialize()
        Try
            ' The log viewer is given this wizard as its caller once the engine is ready.
            Me.ucLogViewer.SetCaller(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Function ValidateSnippet() As Boolean
        ' A missing snippet produces its own warning; other checks are left to the snippet
        ' browser.
        If SnippetBrowser1.SelectedSnippet Is Nothing Then
            BIxPressUtil.ShowErrorMessage(ResString.WARNING_No_Snippet_selected, False, , Nothing)
            Return False
        End If
        If Not SnippetBrowser1.ValidateSnippet() Then
            Return False
        End If
        Return True
    End Function

    Private Function ValidateArguments() As Boolean
        If Not SnippetParameterBrowser1.ValidateParameters() Then
            Return False
        End If
        Return True
    End Function

    Private Sub logViewer_ProcessCompleted(ByVal sender As Object, ByVal e As ProcessStatusEventArgs) Handles ucLogViewer.ProcessCompleted
        Try
            ' FinishClick is raised only after a successful run with close-on-success checked. Its
            ' event args are Nothing, so host handlers must allow for that.
            If Not e.Success OrElse Not Me.ucLogViewer.chkCloseOnSuccess.Checked Then
                Return
            End If

            RaiseEvent FinishClick(sender, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbScriptLanguage.SelectedIndexChanged
        Try
            ' The language is parsed once into the parameter browser, and the snippet browser and
            ' ActionPara copy it from there, so all three agree. If no item is selected,
            ' SelectedItem is Nothing and the exception is caught.
            Me.SnippetParameterBrowser1.ScriptLanguage = WrapperGlobalDef.ParseScriptLanguage(Me.cmbScriptLanguage.SelectedItem.ToString())
            Me.SnippetBrowser1.ScriptLanguage = Me.SnippetParameterBrowser1.ScriptLanguage
            Dim args As ArgSnippet = ActionPara
            args.ScriptLanguage = Me.SnippetParameterBrowser1.ScriptLanguage
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SnippetBrowser1_OnSnippetChanged(ByVal path As Snippet) Handles SnippetBrowser1.OnSnippetChanged
        Try
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
