' Menu command, offered for every hierarchy item, whose run action only shows a message box with
' its button text. Its short name comes from the same string-table entry as the About command's,
' so both resolve to the same description resource.
Imports EnvDTE
Imports App.Resources

Public Class BIxCommandCommonShowToolbar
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
            Return StringTable.ReadText574()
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
            Return ResourceHelper.ResourceString(Me.ShortName & StringTable.ReadText510())
        End Get
    End Property
#End Region ' Overrides 

End Class
