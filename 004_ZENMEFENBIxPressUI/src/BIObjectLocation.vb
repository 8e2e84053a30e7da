' Presents a DevExpress image combo box of connection location types and reports the user's
' choice. The Show properties add or remove one item per location type through AddLocationType and
' RemoveLocationType. Each item carries a resource description, an image index and the type's
' integer value. LocationType reads or selects an item by that value. A change of selection raises
' OnBIObjectLocationChanged unless the change came through SetLocationType, which sets
' mIsInitializing around the selection to keep the event quiet.
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Makes OnBIObjectLocationChanged the event the designer wires up when the control is
''' double-clicked.
''' </summary>
<System.ComponentModel.DefaultEvent("OnBIObjectLocationChanged")> _
Public Class BIObjectLocation

    ''' <summary>
    ''' Each Show flag records the last value set on its property, and the setters compare against
    ''' it, so a repeated set neither adds a duplicate item nor removes one twice.
    ''' </summary>
    Private mShowVSSolution As Boolean
    Private mShowSSISProject As Boolean
    Private mShowFileSystem As Boolean
    Private mShowSQLServer As Boolean
    Private mShowSSISStore As Boolean

    ''' <summary>
    ''' True only while SetLocationType is selecting an item, so the SelectedIndexChanged handler
    ''' skips raising the event.
    ''' </summary>
    Private mIsInitializing As Boolean

    Public Event OnBIObjectLocationChanged(ByVal NewLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType)

    ''' <summary>
    ''' Serves two lookups in one switch: with ContextVersion True it returns the item's resource
    ''' description, and with False the image index, which AddLocationType converts to Integer. For
    ''' example, SQLServer gives Res._10288 or 2. Types not listed give 0 either way.
    ''' </summary>
    Private Function GetLocationTypeName(ByVal LocType As enumConnectionLocationType, ByVal ContextVersion As Boolean) As String
        Select Case LocType
            Case enumConnectionLocationType.FileSystem
                Return IIf(ContextVersion, Res._10284, 1)
            Case enumConnectionLocationType.SQLServer
                Return IIf(ContextVersion, Res._10288, 2)
            Case enumConnectionLocationType.SSISStore
                Return IIf(ContextVersion, Res._10285, 3)
            Case enumConnectionLocationType.VS_SSISProject
                Return IIf(ContextVersion, Res._10286, 4)
            Case enumConnectionLocationType.VS_Solution
                Return IIf(ContextVersion, Res._10287, 0)
            Case Else
                Return IIf(ContextVersion, 0, 0)
        End Select
    End Function

    ''' <summary>
    ''' Returns the index of the item for LocType, adding it only when no item already holds that
    ''' value, so each type appears at most once. An existing item's index is found by counting from
    ''' zero, while a new item goes at the end and its index comes from Items.Add.
    ''' </summary>
    Private Function AddLocationType(ByVal LocType As enumConnectionLocationType) As Integer

        Dim Counter As Integer
        For Each Item As ImageComboBoxItem In cmbLocation.Properties.Items
            If Item.Value = LocType Then
                Return Counter
            End If
            Counter += 1
        Next

        Dim LocName As String = GetLocationTypeName(LocType, True)
        Dim LocImageIndex As Integer = GetLocationTypeName(LocType, False)
        Dim NewItem As New ImageComboBoxItem
        NewItem.Description = LocName
        ' The value is stored as an Integer, which is what LocationType, RemoveLocationType and
        ' the change handler compare against or cast back to the enum.
        NewItem.Value = CInt(LocType)
        NewItem.ImageIndex = LocImageIndex
        Return cmbLocation.Properties.Items.Add(NewItem)

    End Function

    Private Sub RemoveLocationType(ByVal LocType As enumConnectionLocationType)

        ' Walks backwards so that RemoveAt cannot shift an item not yet visited. Only the first
        ' match is removed, and a type with no item leaves the list unchanged.
        For Counter As Integer = cmbLocation.Properties.Items.Count - 1 To 0 Step -1
            If cmbLocation.Properties.Items(Counter).Value = LocType Then
                cmbLocation.Properties.Items.RemoveAt(Counter)
                Exit For
            End If
        Next

    End Sub

    Public Property ShowVSSolution() As Boolean
        Get
            Return mShowVSSolution
        End Get
        Set(ByVal value As Boolean)
            If mShowVSSolution = value Then Exit Property
            mShowVSSolution = value
            If value Then
                AddLocationType(enumConnectionLocationType.VS_Solution)
            Else
                RemoveLocationType(enumConnectionLocationType.VS_Solution)
            End If
        End Set
    End Property

    Public Property ShowSSISProject() As Boolean
        Get
            Return mShowSSISProject
        End Get
        Set(ByVal value As Boolean)
            If mShowSSISProject = value Then Exit Property
            mShowSSISProject = value
            If value Then
                AddLocationType(enumConnectionLocationType.VS_SSISProject)
            Else
                RemoveLocationType(enumConnectionLocationType.VS_SSISProject)
            End If
        End Set
    End Property

    Public Property ShowFileSystem() As Boolean
        Get
            Return mShowFileSystem
        End Get
        Set(ByVal value As Boolean)
            If mShowFileSystem = value Then Exit Property
            mShowFileSystem = value
            If value Then
                AddLocationType(enumConnectionLocationType.FileSystem)
            Else
                RemoveLocationType(enumConnectionLocationType.FileSystem)
            End If
        End Set
    End Property

    Public Property ShowSQLServer() As Boolean
        Get
            Return mShowSQLServer
        End Get
        Set(ByVal value As Boolean)
            If mShowSQLServer = value Then Exit Property
            mShowSQLServer = value
            If value Then
                AddLocationType(enumConnectionLocationType.SQLServer)
            Else
                RemoveLocationType(enumConnectionLocationType.SQLServer)
            End If
        End Set
    End Property

    Public Property ShowSSISStore() As Boolean
        Get
            Return mShowSSISStore
        End Get
        Set(ByVal value As Boolean)
            If mShowSSISStore = value Then Exit Property
            mShowSSISStore = value
            If value Then
                AddLocationType(enumConnectionLocationType.SSISStore)
            Else
                RemoveLocationType(enumConnectionLocationType.SSISStore)
            End If
        End Set
    End Property

    Public Property LocationType() As enumConnectionLocationType
        Get
            Try
                ' SelectedIndex is -1 when nothing is selected, which maps to DEFAULT rather than
                ' to an item.
                If cmbLocation.SelectedIndex >= 0 Then
                    Return CType(cmbLocation.Properties.Items(cmbLocation.SelectedIndex).Value, enumConnectionLocationType)
                Else
                    Return enumConnectionLocationType.[DEFAULT]
                End If
            Catch ex As Exception

            End Try
        End Get
        Set(ByVal value As enumConnectionLocationType)
            ' Selects the first item whose value matches, and if the type has no item the current
            ' selection stays as it was. Setting this property directly still raises the change
            ' event, unlike SetLocationType.
            For Counter As Integer = 0 To cmbLocation.Properties.Items.Count - 1
                If cmbLocation.Properties.Items(Counter).Value = value Then
                    cmbLocation.SelectedIndex = Counter
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Sub SetLocationType(ByVal Value As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType)
        Try
            ' The flag is set before the selection so that the SelectedIndexChanged handler, which
            ' runs during the assignment, sees it. Finally clears it even if the assignment
            ' throws.
            mIsInitializing = True
            Me.LocationType = Value
        Catch ex As Exception

        Finally
            mIsInitializing = False
        End Try
    End Sub

    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedIndexChanged
        Try
            If mIsInitializing Then Exit Sub
            If cmbLocation.SelectedIndex >= 0 Then
                ' Passes the selected item's stored Integer value as the new location.
                RaiseEvent OnBIObjectLocationChanged(cmbLocation.Properties.Items(cmbLocation.SelectedIndex).Value)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
