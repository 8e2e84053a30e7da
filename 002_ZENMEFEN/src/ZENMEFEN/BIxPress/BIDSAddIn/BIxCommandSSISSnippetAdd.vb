' Adds an SSIS add-in command that opens the snippet wizard for the selected packages and records
' which designer tab of the active package is in front. Exec validates the selection and calls
' ShowSnippetWizard, which checks the license, loads the SSIS profile and fills its
' SnippetSettings before it calls WizardAction.ShowSnippetWizard. GetActiveSSISDesignerView reads
' the active package editor through reflection to tell the control flow, data flow and event
' handler views apart, and it returns the selected view's control by reference. ShowSnippetWizard
' uses that control only for the event handler view, where it reads the chosen event handler name.
Option Strict On
Option Explicit On

Imports Microsoft.DataWarehouse.Design

Imports MS.Common.Designer

Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef

Imports Microsoft.DataTransformationServices.Design.Controls
Imports DTSBase = Microsoft.SqlServer.Dts.Design

Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn
    '
    'THIS CLASS DEFINES BIxCommandSSISSnippetAdd COMMAND FOR THE BIxPress SSIS ADDIN
    '
    Public Class BIxCommandSSISSnippetAdd
        Inherits BIxPressCommandBase

        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub


        Public Overrides ReadOnly Property ShouldPositionAtEnd() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property AddToMultipleBarsWithSameName() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return GetString("C_13")
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return GetString("C_18")
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            ' No project filter is applied, so the command is displayed for every hierarchy item.
            Return True
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Dim oTargetDTSKind As GlobalDeclare.enumVSHirerachyItemType

            Try

                Dim listPackageSources As ZENMEFEN.Common.ListItemCollection = Nothing
                Dim sTargetDTSKind As String = ""

                ' The wizard is shown only when ValidateSelection returns True. Exceptions from
                ' the whole chain, including the event handler lookup, end in the message box
                ' below.
                If AddInHelper.ValidateSelection(ApplicationObject, listPackageSources, oTargetDTSKind, sTargetDTSKind, True, False) Then


                    ShowSnippetWizard(listPackageSources, oTargetDTSKind, sTargetDTSKind)
                End If

            Catch ex As Exception

                ZENMEFEN.BIxPress.UI.BIxPressUtil.ShowMessage(ex.Message, GetString("B_03"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

            End Try
        End Sub


#Region "Dialog helper"

        '
        'METHOD USED TO ADD THE SNIPPETS TO THE SSIS PACKAGE(S)
        '
        Private Sub ShowSnippetWizard(ByVal listPackageSources As ZENMEFEN.Common.ListItemCollection, ByVal oTargetDTSKind As GlobalDeclare.enumVSHirerachyItemType, ByVal sTargetDTSKind As String, Optional ByVal bInternalPkgSrc As Boolean = False)

            If Not Connect.ValidateLicense(Me, 6) Then
                Return
            End If
            ' listPackageSources must not be Nothing, because Count is read first. bEmptyList
            ' records whether the selection was empty before the profile is touched.
            Dim bEmptyList As Boolean = (listPackageSources.Count = 0)
            Dim oSelectedConnection As ZENMEFEN.Common.ConnectionInfo

            ZENMEFEN.BIxPress.UI.BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)
            ' Missing snippet settings are replaced by a new ArgSnippet, so the With block always
            ' has an object.
            If ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings.SnippetSettings Is Nothing Then
                ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings.SnippetSettings = New ZENMEFEN.Common.ArgSnippet(True)
            End If

            With ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings.SnippetSettings
                'FROM THIS point on we are only getting the script of the top most window.
                Dim oViewControl As Control = Nothing
                ' oViewControl receives the control of the view that was found. It is only read when the
                ' event handlers view is active.
                .TargetView = GetActiveSSISDesignerView(oViewControl)

                ' Here oViewControl is the event handler view's control, because
                ' GetActiveSSISDesignerView returns EventHandlerTab only after it has stored a
                ' non-null control. The combo box is reached through three nested Controls lookups
                ' by key. A missing control, a control of another type or no selected item makes
                ' this throw, and Exec reports the exception.
                If .TargetView = enumDesignerView.EventHandlerTab Then
                    Dim oEventHandlers As EventHandlersComboBox
                    oEventHandlers = DirectCast(oViewControl.Controls(GetString("C_07")).Controls(GetString("C_08")).Controls(GetString("C_09")), EventHandlersComboBox)
                    .TargetEventHandler = oEventHandlers.SelectedItem.ToString()
                End If

                ' When nothing is selected, the profile keeps its previous SelectedPackages.
                If listPackageSources.Count > 0 Then
                    .SelectedPackages = listPackageSources
                End If

                oSelectedConnection = New ZENMEFEN.Common.ConnectionInfo(sTargetDTSKind, "", "", True, "")
                ' Solution nodes map to VS_Solution; any other item kind becomes an SSIS project
                ' location.
                If oTargetDTSKind = GlobalDeclare.enumVSHirerachyItemType.SOLUTION Then
                    oSelectedConnection.ConnectionLocationType = enumConnectionLocationType.VS_Solution
                Else
                    oSelectedConnection.ConnectionLocationType = enumConnectionLocationType.VS_SSISProject
                End If

                .Version = BIxPressCommandBase.Version
                .SelectedPkgSrcConnInfo = oSelectedConnection

                ' Exec calls ShowSnippetWizard without bInternalPkgSrc, so on that path the wizard
                ' receives False.
                ZENMEFEN.BIxPress.UI.WizardAction.ShowSnippetWizard(bEmptyList, True, ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings, bInternalPkgSrc, True)

            End With

        End Sub

        '
        'METHOD USED TO GET THE CURRENTLY SELECTED DESIGNER VIEW TYPE AND ITS APPROPRIATE CONTROL.
        '
        Public Function GetActiveSSISDesignerView(Optional ByRef oRetViewControl As Control = Nothing) As ZENMEFEN.Common.enumDesignerView

            ' Views 0, 1 and 2 map to ControlFlow, DataFlow and Event. Unknown is returned when
            ' there is no active window, no package designer or no selected view with a non-null
            ' control.
            If Not Me.ApplicationObject.ActiveWindow Is Nothing Then

                Dim oEditorWindow As Microsoft.DataWarehouse.Design.EditorWindow = Nothing
                ' GetActivePackage fills oEditorWindow by reference, and the view checks below
                ' work on that window.
                Dim oPackage As Microsoft.SqlServer.Dts.Runtime.Package = PackageHelper.GetActivePackage(oEditorWindow, Nothing)
                If oEditorWindow Is Nothing Then
                    Return enumDesignerView.Unknown
                End If
                ' These flags make InvokeMember read a non-public instance property that is
                ' declared on the view's own type rather than inherited.
                Dim bindingAttr As System.Reflection.BindingFlags = System.Reflection.BindingFlags.DeclaredOnly Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.GetProperty
                Dim iIdx As Integer
                ' Views at indexes 0 to 2 are assumed to exist. The first view with a non-null
                ' control that is also selected decides the result. For example, if view 1 is
                ' selected and its control is present, DataFlowTab is returned and oRetViewControl
                ' holds view 1's control.
                For iIdx = 0 To 2
                    Dim oView As Microsoft.DataWarehouse.Design.EditorWindow.EditorView = oEditorWindow.Views.Item(iIdx)
                    ' The property named by the C_10 string is read through reflection. DirectCast
                    ' accepts Nothing but throws if the value is not a Control.
                    Dim oViewControl As System.Windows.Forms.Control = DirectCast(oView.GetType().InvokeMember(GetString("C_10"), bindingAttr, Nothing, oView, Nothing), Windows.Forms.Control)

                    If Not oViewControl Is Nothing Then
                        ' This is set before the Selected test. On an Unknown result, oRetViewControl
                        ' can hold the last view's control rather than Nothing.
                        oRetViewControl = oViewControl
                        If oView.Selected Then
                            Select Case iIdx
                                Case 0
                                    Return enumDesignerView.ControlFlowTab
                                Case 1
                                    Return enumDesignerView.DataFlowTab
                                Case 2
                                    Return enumDesignerView.EventHandlerTab
                            End Select
                        End If
                    End If
                Next
            End If
            Return enumDesignerView.Unknown

        End Function

        Public Overrides ReadOnly Property Description() As String
            Get
                Return ResourceHelper.ResourceString(Me.ShortName & GetString("C_20"))
            End Get
        End Property
#End Region

    End Class
End Namespace
