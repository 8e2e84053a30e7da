' Menu command, offered for every hierarchy item, that opens the options form modally and hands it
' the command list held by Connect; the form is disposed whether or not showing it succeeded.
Imports EnvDTE
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports App.Resources

Public Class BIxCommandCommonOptions
    Inherits BIxPressCommandBase

#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub
#End Region ' Constructors

#Region " Overrides "
    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText175()
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText124()
        End Get
    End Property


    Public Overrides Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean
        Return True
    End Function

    Public Overrides Sub Exec(ByVal sCmdName As String)
        ' Declared outside the Try so the Finally block can still see it and dispose the form
        ' after a failure.
        Dim frm As frmOptions = Nothing

        Try

            frm = New frmOptions

            ' The list must be assigned before ShowDialog, because that call blocks until the
            ' dialog closes.
            frm.VSAddInCmdList = Connect.VSAddInCmdList
            frm.ShowDialog()

        Catch ex As Exception
            ' A failure while building or showing the form is reported in a critical message box
            ' and does not reach the host.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub

    Public Overrides ReadOnly Property Description() As String
        Get
            Return ResourceHelper.ResourceString(Me.ShortName & StringTable.ReadText510())
        End Get
    End Property
#End Region ' Overrides 

End Class
