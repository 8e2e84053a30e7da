' Menu command, offered for every hierarchy item, whose run action only shows a message box
' containing its own button text; its short name, button text and description all come from the
' string table.
Imports EnvDTE
Imports ZENMEFEN.BIxPress.UI
Imports App.Resources

Public Class BIxCommandCommonAbout
    Inherits BIxPressCommandBase

#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub
#End Region ' Constructors

#Region " Overrides "

    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText575()
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText577()
        End Get
    End Property

    Public Overrides Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean
        Return True
    End Function

    Public Overrides Sub Exec(ByVal sCmdName As String)
        MsgBox(ButtonText)
    End Sub

    Public Overrides ReadOnly Property Description() As String
        Get
            ' The description is a resource looked up by the short name plus a fixed suffix, so
            ' changing ShortName changes which resource is found.
            Return ResourceHelper.ResourceString(Me.ShortName & StringTable.ReadText510())
        End Get
    End Property
#End Region ' Overrides 

End Class
