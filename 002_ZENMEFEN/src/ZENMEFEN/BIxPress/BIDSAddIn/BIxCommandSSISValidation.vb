' Adds an SSIS add-in command that creates a tool window when it is constructed, links it with the
' Error List and shows it again on Exec. The constructor builds the window through
' Windows2.CreateToolWindow2, sets its tab picture, links it through LinkedWindow and makes it
' visible. Any failure in those steps is reported in a message box and leaves mToolWindow as
' Nothing.
Option Strict On
Option Explicit On

Imports EnvDTE
Imports EnvDTE80

Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    '
    'THIS CLASS DEFINES BIxCommandSSISValidation COMMAND FOR THE BIxPress SSIS ADDIN
    '
    Public Class BIxCommandSSISValidation
        Inherits BIxPressCommandBase

        Private mToolWindow As Window
        ''' <summary>
        ''' VB runs this initializer after MyBase.New and before the rest of the constructor body,
        ''' so the GUID string is ready when CreateToolWindow2 is called.
        ''' </summary>
        Private guidToolWindow As String = GetString("C_16")

        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)

            Try

                Dim oVsWindow As Object = Nothing
                Dim oAsm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly

                Dim oWindows2 As Windows2 = DirectCast(Me.ApplicationObject.Windows, Windows2)

                Me.mToolWindow = oWindows2.CreateToolWindow2(Me.AddInInstance, oAsm.Location, GetString("C_11"), GetString("C_17"), Me.guidToolWindow, oVsWindow)
                ' SET the icon that will be shown as the tab image
                Me.mToolWindow.SetTabPicture(GetStdPicture)
                Me.LinkedWindow(Me.ApplicationObject, CType(Me.mToolWindow, Window2))
                Me.mToolWindow.Visible = True


            Catch ex As Exception
                MsgBox(GetString("C_21") & ex.Message)

            End Try
        End Sub

        Public Sub LinkedWindow(ByVal dte As DTE2, ByVal w2 As Window2)

            Dim oWindows2 As Windows2 = DirectCast(Me.ApplicationObject.Windows, Windows2)
            ' The Error List's parent window is looked up by its ObjectKind. w2 joins that
            ' window's linked frame only when one exists; otherwise nothing is linked.
            Dim w As Window2 = DirectCast(Me.ApplicationObject.Windows.Item(Me.ApplicationObject.ToolWindows.ErrorList.Parent.ObjectKind), Window2)
            If Not w.LinkedWindowFrame Is Nothing Then
                w.LinkedWindowFrame.LinkedWindows.Add(w2)
            End If

        End Sub

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return GetString("C_04")
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return GetString("C_05")
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                Return AddInHelper.MatchesProjectFilter(ShortName, ApplicationObject, item, Nothing, BIDSProjectKinds.enumProjectKinds.SSIS, GetString("C_129"), "")
            Catch
            End Try
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)

            ' mToolWindow is Nothing when construction failed, so the window is shown only if it
            ' was created. The C_15 message appears in either case.
            If Not Me.mToolWindow Is Nothing Then
                Me.mToolWindow.Visible = True
            End If

            MsgBox(GetString("C_15"))
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return ResourceHelper.ResourceString(Me.ShortName & GetString("C_20"))
            End Get
        End Property

    End Class
End Namespace
