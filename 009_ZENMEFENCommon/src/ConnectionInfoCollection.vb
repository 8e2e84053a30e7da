''' <summary>
''' A typed list of ConnectionInfo built on CollectionBase: each member passes straight to the inner
''' List, so indexes start at zero and the order follows the Add and Insert calls.
''' </summary>
Public Class ConnectionInfoCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As ConnectionInfo
        Get
            ' Add and Insert take only ConnectionInfo, so this cast holds for every stored item.
            Return CType(List(index), ConnectionInfo)
        End Get
    End Property

    ''' <summary>
    ''' Returns the zero-based index the new item took, which is its position at the end of the
    ''' list.
    ''' </summary>
    Public Function Add(ByVal connectioninfo As ConnectionInfo) As Integer
        Return List.Add(connectioninfo)
    End Function

    Public Function IndexOf(ByVal connectioninfo As ConnectionInfo) As Integer
        Return List.IndexOf(connectioninfo)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal connectioninfo As ConnectionInfo)
        List.Insert(index, connectioninfo)
    End Sub

    Public Sub Remove(ByVal connectioninfo As ConnectionInfo)
        List.Remove(connectioninfo)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        List.RemoveAt(index)
    End Sub

    Public Function Contains(ByVal connectioninfo As ConnectionInfo) As Boolean
        ' If value is not of type ConnectionInfo, this will return false.
        Return List.Contains(connectioninfo)
    End Function

End Class
