' Menu command, offered for every hierarchy item, that opens the add-in's compiled help file at
' its default topic. Its short name, button text and description come from the string table, and
' the description is resolved through the resource helper from the short name.
Imports EnvDTE
Imports EnvDTE80
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports System.Windows.Forms
Imports System.IO
Imports App.Resources

Public Class BIxCommandCommonHelp
    Inherits BIxPressCommandBase

#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub
#End Region ' Constructors

#Region " Overrides "

    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText176()
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText576()
        End Get
    End Property


    Public Overrides Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean
        Return True
    End Function

    Public Overrides Sub Exec(ByVal sCmdName As String)
        Try
            ' The help file is located by joining the add-in's application path with the help file
            ' name. Any error, such as a missing file, is swallowed, so the command then silently
            ' does nothing.
            Help.ShowHelp(Nothing, Path.Combine(FileFodersHelper.AppPath, ZENMEFEN.BIxPress.UI.GlobalDeclare.BIX_HELP_NAMESPACE), HelpNavigator.Topic, Nothing)

        Catch ex As Exception
        End Try
    End Sub

    Public Overrides ReadOnly Property Description() As String
        Get
            Return ResourceHelper.ResourceString(Me.ShortName & StringTable.ReadText510())
        End Get
    End Property
#End Region ' Overrides 

End Class
