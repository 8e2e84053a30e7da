' Provides the add-in's page in the Tools Options dialog, where each plugin held in
' Connect.Plugins can be switched on or off through a checked list. When the page is created,
' LoadPluginList fills the list with the plugin objects themselves, each checked according to its
' Enabled flag. When the user presses OK, SaveSelection walks the same list and writes each check
' state back onto its plugin. Because the list items are the plugin objects, no lookup by name is
' needed between the two steps.
Namespace ZENMEFEN.BIxPress.BIDSAddIn
Public Class BIxPressOptionsPage
    Implements EnvDTE.IDTToolsOptionsPage

#Region " Constructor Processing  "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#End Region

#Region " IDTToolsOptionsPage interface implementation "

    Private Sub GetProperties(ByRef PropertiesObject As Object) Implements EnvDTE.IDTToolsOptionsPage.GetProperties
        Throw New Exception("Not Implemented")
    End Sub

    Private Sub OnAfterCreated(ByVal DTEObject As EnvDTE.DTE) Implements EnvDTE.IDTToolsOptionsPage.OnAfterCreated
        Try
            Me.LoadPluginList()
        Catch ex As Exception
            ' Any failure while filling the list surfaces as a new Exception whose message is this
            ' prefix followed by the original message.
            Throw New Exception("Could not initialize the Options page.  " & ex.Message)
        End Try

    End Sub

    Private Sub OnCancel() Implements EnvDTE.IDTToolsOptionsPage.OnCancel
        Throw New Exception("Not Implemented")
    End Sub

    Private Sub OnHelp() Implements EnvDTE.IDTToolsOptionsPage.OnHelp
        Throw New Exception("Not Implemented")
    End Sub

    Private Sub OnOK() Implements EnvDTE.IDTToolsOptionsPage.OnOK
        Try
            Me.SaveSelection()
        Catch ex As Exception
            Throw New Exception("Error saving Options.  " & ex.Message)
        End Try
    End Sub
#End Region

#Region " Plugin Selection "

    Public Sub LoadPluginList()

        lstPlugins.Items.Clear()

        ' Each entry is added as the command object itself, so SaveSelection can cast it back and
        ' set Enabled on it directly.
        For Each description As BIxPressCommandBase In Connect.Plugins.Values
            ' I don't actually want to display the BIx logo plug-in
            If description.ButtonText = ConfigSettingConst.Logo_Name Then
                Continue For
            End If

            ' The second argument sets the initial check state from the plugin's current Enabled
            ' value.
            lstPlugins.Items.Add(description, description.Enabled)
        Next

        ' When nothing is listed, the list and its title are hidden and the disabled notice is
        ' shown instead.
        If lstPlugins.Items.Count > 0 Then
            lstPlugins.Visible = True
            lblTitle.Visible = True

            lblCurrentlyDisabled.Visible = False
        Else
            lblCurrentlyDisabled.Visible = True

            lstPlugins.Visible = False
            lblTitle.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Only plugins in the list are visited, so the logo plugin skipped during loading keeps its
    ''' Enabled value.
    ''' </summary>
    Public Sub SaveSelection()
        Dim description As BIxPressCommandBase = Nothing

        For index As Integer = 0 To lstPlugins.Items.Count - 1
            description = CType(lstPlugins.Items.Item(index), BIxPressCommandBase)

            ' Enabled is assigned only when the check state differs, so the setter runs only for
            ' plugins the user actually toggled.
            If description.Enabled <> lstPlugins.GetItemChecked(index) Then
                description.Enabled = lstPlugins.GetItemChecked(index)
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
