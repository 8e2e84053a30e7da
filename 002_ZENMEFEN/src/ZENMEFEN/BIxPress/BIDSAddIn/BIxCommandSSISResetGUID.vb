' Adds an SSIS add-in command whose menu entry appears only for items that pass the SSIS project
' filter, and whose Exec shows one message box with the C_29 string.
Option Strict On
Option Explicit On


Imports ZENMEFEN.Common.WrapperGlobalDef

Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn
    '
    'THIS CLASS DEFINES BIxCommandSSISResetGUID COMMAND FOR THE BIxPress SSIS ADDIN
    '
    Public Class BIxCommandSSISResetGUID
        Inherits BIxPressCommandBase

        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub


        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return GetString("C_25")
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return GetString("C_27")
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                ' The filter gets no command bar popups and an empty string. Any exception returns
                ' False through the empty Catch.
                Return AddInHelper.MatchesProjectFilter(ShortName, ApplicationObject, item, Nothing, BIDSProjectKinds.enumProjectKinds.SSIS, GetString("C_129"), "")
            Catch
            End Try
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            MsgBox(GetString("C_29"))
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                ' The description key is ShortName followed by the C_20 string.
                Return ResourceHelper.ResourceString(Me.ShortName & GetString("C_20"))
            End Get
        End Property

    End Class
End Namespace
