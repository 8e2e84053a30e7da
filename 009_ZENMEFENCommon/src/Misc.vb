Imports System.Xml.Serialization
Imports ZENMEFEN.Base

''' <summary>
''' ToString returns Text, which Windows Forms list controls show when no DisplayMember is set.
''' </summary>
<Serializable()> Public Class ListItem
    Private _oValue As Object
    Private _sText As String
    ''' <summary>
    ''' Tag and ControlItem are left out of binary serialization here and out of XML serialization
    ''' by XmlIgnore, so both are Nothing after a round trip.
    ''' </summary>
    <NonSerialized()> Private _oTag As Object
    <NonSerialized()> Private _oControlItem As Object

    Public Overrides Function ToString() As String
        Return _sText
    End Function

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal sText As String, ByVal oValue As Object)
        _sText = sText
        _oValue = oValue
    End Sub

    Public Sub New(ByVal sText As String, ByVal oValue As Object, ByVal sItemTag As String)
        _sText = sText
        _oValue = oValue
        _oTag = sItemTag
    End Sub

    Public Sub New(ByVal sText As String, ByVal oValue As Object, ByVal sItemTag As String, ByVal oControlItem As Object)
        _sText = sText
        _oValue = oValue
        _oTag = sItemTag
        _oControlItem = oControlItem
    End Sub

    ''' <summary>
    ''' Copies Text, Value and ControlItem but not Tag. Clone copies Tag too.
    ''' </summary>
    Public Sub New(ByVal li As ListItem)
        _sText = li.Text
        _oValue = li.Value
        _oControlItem = li.ControlItem
    End Sub

    Public Property Value() As Object
        Get
            Return _oValue
        End Get
        Set(ByVal Value As Object)
            _oValue = Value

        End Set
    End Property

    <XmlIgnore()> Public Property Tag() As Object
        Get
            Return _oTag
        End Get
        Set(ByVal Value As Object)
            _oTag = Value

        End Set
    End Property

    <XmlIgnore()> Public Property ControlItem() As Object
        Get
            Return _oControlItem
        End Get
        Set(ByVal Value As Object)
            _oControlItem = Value

        End Set
    End Property

    Public Property Text() As String
        Get
            Return _sText
        End Get
        Set(ByVal Value As String)
            _sText = Value
        End Set
    End Property

    Private _oSubItems As ListItemCollection
    ''' <summary>
    ''' Items under this one, e.g. the components of a data flow task.
    ''' </summary>
    <XmlIgnore()> Public Property SubItems() As ListItemCollection
        Get
            Return _oSubItems
        End Get
        Set(ByVal Value As ListItemCollection)
            _oSubItems = Value
        End Set
    End Property

    ''' <summary>
    ''' Shallow copy: Value, Tag and ControlItem refer to the same objects as the source.
    ''' </summary>
    Public Function Clone() As ListItem
        Dim oTmp As New ListItem(Me.Text, Me.Value)
        oTmp.ControlItem = Me.ControlItem
        oTmp.Tag = Me.Tag

        Return oTmp

    End Function
End Class

<Serializable()> Public Class ListItemCollection

    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As ListItem
        Get

            ' The appropriate item is retrieved from the List object and
            ' explicitly cast to the ListItem type, then returned to the 
            ' caller.
            Return CType(List(index), ListItem)

        End Get
    End Property

    Public Function Add(ByVal listitem As ListItem) As Integer
        ' The Add method passes the new ListItem Object
        ' through to the List class for storage.
        Return List.Add(listitem)
    End Function

    Public Function IndexOf(ByVal listitem As ListItem) As Integer
        ' The IndexOf method passes the request through to the
        ' List class.
        Return List.IndexOf(listitem)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal listitem As ListItem)
        ' The Insert method allows values to be inserted into
        ' the List at a specific location.
        List.Insert(index, listitem)
    End Sub

    Public Sub Remove(ByVal listitem As ListItem)
        ' To implement this method we simply pass the request on to the 
        ' List object without doing any other processing.
        List.Remove(listitem)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        List.RemoveAt(index)
    End Sub

    Public Function Contains(ByVal listitem As ListItem) As Boolean
        ' If value is not of type ListItem, this will return false.
        Return List.Contains(listitem)
    End Function

    ''' <summary>
    ''' Returns the first item whose Text equals sText, or Nothing when none does.
    ''' </summary>
    Public Function SearchByText(ByVal sText As String) As ListItem
        For Each oItem As ListItem In List
            If oItem.Text = sText Then
                Return oItem
            End If
        Next
        Return Nothing
    End Function
End Class
