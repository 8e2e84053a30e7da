' Defines a menu command that opens the options form as a modal dialog and gives it the add-in's
' list of registered commands from Connect. It is offered for every hierarchy item and reads its
' description from a resource keyed by its short name.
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
Imports System.Windows.Forms

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    Public Class BIxCommandCommonOptions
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
                Return CMD_OPTIONS
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_OPTIONS_NAME
            End Get
        End Property


        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Return True
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Try
                ' The Using block disposes the form once the dialog returns, and also when an
                ' exception leaves the block.
                Using frm As New frmOptions
                    ' The command list is assigned before ShowDialog, so the form has it while it
                    ' loads and is displayed.
                    frm.VSAddInCmdList = Connect.VSAddInCmdList
                    ' Modal. Any error raised while building or showing the form is shown in an
                    ' error box.
                    frm.ShowDialog()
                End Using
            Catch ex As Exception
                ' Only the exception message reaches the user; the stack trace is neither shown
                ' nor logged here.
                BIxPressUtil.ShowErrorMessage(ex.Message)
            Finally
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
