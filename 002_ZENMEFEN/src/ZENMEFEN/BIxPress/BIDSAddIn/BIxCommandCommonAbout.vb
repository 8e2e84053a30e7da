' Defines a menu command that, when run, shows its own button caption in a plain message box. It
' is offered for every hierarchy item, and its description comes from a resource looked up by its
' short name.
Imports EnvDTE
Imports EnvDTE80
Imports Microsoft.VisualStudio.CommandBars
Imports ZENMEFEN.BIxPress.UI.GlobalDeclare
Imports SSISCommon = ZENMEFEN.SSISCommon100
Imports Microsoft.DataWarehouse.Interfaces
Imports Microsoft.DataWarehouse.Design
Imports Microsoft.SqlServer.Dts.Design
Imports Microsoft.AnalysisServices.Controls
Imports Microsoft.DataWarehouse.ComponentModel
Imports Microsoft.DataWarehouse.SSIS
Imports Microsoft.DataWarehouse
Imports Microsoft.DataWarehouse.Data
Imports Microsoft.DataWarehouse.Utilities
Imports ZENMEFEN.BIxPress.AppLibraryLoader
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    Public Class BIxCommandCommonAbout
        Inherits BIxPressCommandBase


#Region " Constructors "
        Public Sub New( _
         ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub
#End Region

#Region " Properties "

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return CMD_ABOUT
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_ABOUT_NAME
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            ' There is no filter, so the command is offered whatever item is passed in, including
            ' Nothing.
            Return True
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            MsgBox(ButtonText)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                ' The key is the short name joined to CMD_DESCRIPTION, so each command reads its
                ' own resource entry.
                Return ResourceHelper.ResourceString(ShortName & CMD_DESCRIPTION)
            End Get
        End Property
#End Region

    End Class
End Namespace
