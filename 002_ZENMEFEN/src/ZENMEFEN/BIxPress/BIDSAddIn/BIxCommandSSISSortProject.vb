' Adds an SSIS add-in command whose Exec and toolbar button each show a message box, and which can
' locate a designer's tool window. SortComponentsInDesigner takes a window of the expected kind
' and searches the IDE's windows for the first designer host that has a matching project item and
' a tool window. It stores that host, its tool window client and its change service in Shared
' fields, so every instance of the command sees the values found last.
Option Strict On
Option Explicit On

Imports EnvDTE
Imports EnvDTE80

Imports System.Windows.Forms
Imports System.ComponentModel.Design

Imports Microsoft.DataWarehouse.Design
Imports Microsoft.DataWarehouse.Interfaces

Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn
    '
    'THIS CLASS DEFINES BIxCommandSSISSortProject COMMAND FOR THE BIxPress SSIS ADDIN
    '
    Public Class BIxCommandSSISSortProject
        Inherits BIxPressCommandBase

        ''' <summary>
        ''' Selects non-public instance properties that are declared on the inspected type itself,
        ''' for use in reflection GetProperty reads.
        ''' </summary>
        Private Const BINDING_FLAGS As Reflection.BindingFlags = Reflection.BindingFlags.DeclaredOnly Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.GetProperty

        Private SortToolBarButton As ToolBarButton
        ''' <summary>
        ''' SortComponentsInDesigner fills these Shared fields together. A search that finds nothing
        ''' leaves their earlier values in place.
        ''' </summary>
        Private Shared mToolWindow As UserControl
        Private Shared mDesignerChangeService As IComponentChangeService
        Private Shared mDesignerHost As IDesignerHost
        Private Shared mComponentDesigner As System.ComponentModel.Design.ComponentDesigner
        Private mIsEnabled As Boolean

        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)

        End Sub



        Private Sub SortComponentsInDesigner(ByVal win As Window)
            Try
                Try
                    ' Any exception from these checks ends the method quietly instead of reaching
                    ' the message box below.
                    If win Is Nothing Then
                        Exit Sub
                    End If

                    If win.ObjectKind <> GetString("C_60") Then
                        Exit Sub
                    End If
                Catch
                    Exit Sub
                End Try

                Dim dsv As IDesignerHost = Nothing

                For Each w As Window In Me.ApplicationObject.Windows

                    Try
                        dsv = TryCast(w.Object, IDesignerHost)

                        If dsv Is Nothing Then
                            Continue For
                        End If

                        Dim prjItem As ProjectItem = w.ProjectItem
                        ' A window is kept when it has no project item or when its lower-cased
                        ' name ends with the C_151 string, so that string must be lower case to
                        ' match. Every other window resets dsv and is skipped.
                        If Not (prjItem Is Nothing OrElse prjItem.Name.ToLower.EndsWith(GetString("C_151"))) Then
                            dsv = Nothing
                            Continue For
                        End If
                    Catch
                        Continue For
                    End Try

                    ' This call and the rest of the loop body are outside the inner Try. A failure
                    ' here leaves the loop and is shown by the outer handler.
                    Dim ds As IDesignerToolWindowService = DirectCast(dsv.GetService(GetType(IDesignerToolWindowService)), IDesignerToolWindowService)

                    If ds Is Nothing Then
                        Continue For
                    End If
                    ' The C_60 string that matched the window kind is parsed as a Guid here. If it
                    ' is not a valid GUID string, the constructor throws and the outer handler
                    ' shows the message.
                    Dim dataViewGUID As New System.Guid(GetString("C_60"))
                    Dim tw As IDesignerToolWindow = ds.GetToolWindow(dataViewGUID, 0UI)
                    If tw Is Nothing Then
                        Continue For
                    End If

                    ' DirectCast throws if the tool window client is not a UserControl. The Exit
                    ' For below keeps only the first match.
                    mToolWindow = DirectCast(tw.Client, UserControl)
                    mDesignerHost = dsv

                    mDesignerChangeService = DirectCast(dsv.GetService(GetType(IComponentChangeService)), IComponentChangeService)

                    Exit For

                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message & GetString("C_139") & ex.StackTrace)
            End Try

        End Sub


        Private Sub SortToolBar_Click(ByVal o As Object, ByVal e As ToolBarButtonClickEventArgs)
            ' Clicks on other buttons of the same toolbar are ignored.
            If Not e.Button Is SortToolBarButton Then
                Exit Sub
            End If

            MsgBox(GetString("C_142"))

        End Sub

        Private Sub OnDisableCommand()
            Me.SortToolBarButton.Enabled = True
        End Sub


        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return GetString("C_06")
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return GetString("C_12")
            End Get
        End Property


        Public Overrides ReadOnly Property AddToMultipleBarsWithSameName() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                Return AddInHelper.MatchesProjectFilter(ShortName, ApplicationObject, item, Nothing, BIDSProjectKinds.enumProjectKinds.SSIS, GetString("C_129"), "")
            Catch
            End Try
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            MsgBox(GetString("C_143"))

        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return ResourceHelper.ResourceString(Me.ShortName & GetString("C_20"))
            End Get
        End Property

    End Class
End Namespace
