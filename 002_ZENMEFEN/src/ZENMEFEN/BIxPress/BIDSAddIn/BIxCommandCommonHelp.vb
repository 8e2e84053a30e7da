' Defines a menu command that opens the add-in's help file, which sits in the application folder,
' using the Topic navigator. It is offered for every hierarchy item and reads its description from
' a resource keyed by its short name.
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
Imports System.IO
Imports System.Windows.Forms

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    Public Class BIxCommandCommonHelp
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
                Return CMD_HELP
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_HELP_NAME
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            ' Help does not depend on the selection, so no check is made on the item.
            Return True
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Try
                ' The file path is the application folder joined with BIX_HELP_NAMESPACE, and no
                ' parent control or topic value is passed. A missing file or a viewer failure
                ' falls into the empty catch, so the command then does nothing visible.
                Help.ShowHelp(Nothing, Path.Combine(FileFodersHelper.AppPath, BIX_HELP_NAMESPACE), HelpNavigator.Topic, Nothing)
            Catch ex As Exception
                'don't throw the error
            End Try
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return ResourceHelper.ResourceString(ShortName & CMD_DESCRIPTION)
            End Get
        End Property
#End Region

    End Class
End Namespace
