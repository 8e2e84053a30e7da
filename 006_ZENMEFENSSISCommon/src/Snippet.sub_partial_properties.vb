' Gives each Snippet a generated identifier and exposes its name and description, held in the
' public _Name and _Description fields, through ISnippetObject.
Imports ZENMEFEN.Common

Partial Public Class Snippet
    Private _ID As String = StringHelper.NewID(False)
    ''' <summary>
    ''' The ID is generated when the object is built, and the getter makes a new one only if the
    ''' stored value is Nothing or empty, then keeps it.
    ''' </summary>
    Public ReadOnly Property ID() As String Implements ISnippetObject.Id
        Get
            If String.IsNullOrEmpty(Me._ID) Then
                _ID = StringHelper.NewID(False)
                Return Me._ID
            Else : Return Me._ID
            End If
        End Get
    End Property

    Public Property Description() As String Implements ISnippetObject.Description
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property

    Public Property Name() As String Implements ISnippetObject.Name
        Get
            Return Me._Name
        End Get
        Set(ByVal Value As String)
            Me._Name = Value
        End Set
    End Property
End Class
