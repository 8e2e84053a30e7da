''' <summary>
''' Combines a location picker, a connection control and an item selector into one selection panel.
''' A location change passes the new type to the connection control, shows a save warning for
''' file-system and solution locations, raises OnSourceLocationTypeChanged and then clears the item
''' selector. Browsing a new path or clicking refresh reloads the item list. The constructor hands
''' the connection control to the item selector, and the ProgressIndicator setter gives the same
''' indicator to both, so they share it.
''' </summary>
Public Class BIObjectSelection

#Region " Private Variables "
    ''' <summary>
    ''' Shared by every instance and filled with WeakReference entries, so being listed here does
    ''' not by itself keep a panel alive.
    ''' </summary>
    Private Shared moInstances As New ArrayList

    Private mpProgressIndicator As ZENMEFEN.Common.IProgressIndicator
#End Region

#Region " Events "
    Public Event OnSourceLocationTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
#End Region

#Region " Event Handler "
    Private Sub locationChanged(ByVal type As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType) Handles ucLocation.OnBIObjectLocationChanged
        Try
            ucConnection.LocationType = type

            If (type = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FileSystem Or type = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.VS_Solution) Then
                lblSaveWarning.Visible = True
            Else
                lblSaveWarning.Visible = False
            End If

            RaiseEvent OnSourceLocationTypeChanged(ucLocation, New System.EventArgs())

            ' This runs after the event is raised, so its handlers still see the previous items.
            ucItemSelection.ClearAll()
        Catch ex As Exception
            'nothing
        End Try
    End Sub

    Private Sub BrowseNewPath(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ucConnection.OnBrowseNewPath
        Try
            ' Errors are already shown inside the refresh handler, so this outer Try only stays
            ' silent for what escapes it.
            cmdRefreshList_Click(Nothing, Nothing)

        Catch ex As Exception
            'nothing
        End Try
    End Sub

    Private Sub cmdRefreshList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshList.Click
        Try
            Me.ucItemSelection.RefreshListItems(True, True)

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.BIxPressUI.String12, Nothing)
        End Try
    End Sub
#End Region

#Region " Public Properties "
    Public ReadOnly Property ConnectionControl() As BIObjectConnection
        Get
            Return ucConnection
        End Get
    End Property

    Public ReadOnly Property LocationControl() As BIObjectLocation
        Get
            Return ucLocation
        End Get
    End Property

    Public ReadOnly Property ItemSelectionControl() As TreeListItemSelector
        Get
            Return ucItemSelection
        End Get
    End Property

    Public Overloads Property ProgressIndicator() As ZENMEFEN.Common.IProgressIndicator
        Set(ByVal value As ZENMEFEN.Common.IProgressIndicator)
            mpProgressIndicator = value

            Me.ucItemSelection.ProgressIndicator = value

            Me.ucConnection.ProgressIndicator = value
        End Set
        Get
            Return mpProgressIndicator
        End Get
    End Property
#End Region

#Region " Constructor "
    Public Sub New()
        moInstances.Add(New WeakReference(Me))

        Me.InitializeComponent()

        ' This must follow InitializeComponent, because the designer creates both child controls
        ' there.
        Me.ucItemSelection.ConnectionControl = Me.ucConnection
    End Sub
#End Region

#Region " Public Methods "
    Public Overloads Sub LoadItems(ByVal bReload As Boolean, ByVal bLoadCheckedItems As Boolean)
        If (bReload) Then
            Me.ucItemSelection.RefreshListItems(bLoadCheckedItems, True)
        Else
            ' Without reload, any existing node counts as already loaded: with 3 nodes this
            ' returns at once, and with 0 nodes the list loads.
            If (Me.ucItemSelection.tvItems.Nodes.Count > 0) Then
                Return
            End If

            Me.ucItemSelection.RefreshListItems(bLoadCheckedItems, True)
        End If
    End Sub

    Public Overloads Function ValidateFields() As Boolean
        ' Checks stop at the first failure, and an empty selected list gets a stop message.
        If (Not Me.ucConnection.ValidateFields()) Then
            Return False
        ElseIf (Not Me.ucItemSelection.lstSelected.Items.Count > 0) Then
            BIxPressUtil.ShowMessage(My.Resources.BIxPressUI.String13, My.Resources.BIxPressUI.String11, MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing)
            Return False
        End If

        Return True
    End Function
#End Region

End Class
