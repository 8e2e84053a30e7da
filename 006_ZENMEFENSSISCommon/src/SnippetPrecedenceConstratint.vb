' Represents a precedence constraint in a snippet as an ISnippetObject whose settings are held as
' SnippetProperty items. The constructor creates the empty property list and assigns the ID, so
' the object is usable right after New.
Imports ZENMEFEN.Common
Imports System.Collections.ObjectModel

Public Class SnippetPrecedenceConstratint
   Implements ISnippetObject

#Region "ISnippetObject"
   Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
      Get
         Return enumSnippetObjectType.SnippetPrecedenceConstraint
      End Get
   End Property

   Public Property Tag() As Object Implements ISnippetObject.Tag
      Get
         Return mvarTag
      End Get
      Set(ByVal value As Object)
         mvarTag = value
      End Set
   End Property

   Public Overloads ReadOnly Property ID() As String Implements ISnippetObject.ID
      Get
         ' Regenerates the ID only when it is Nothing or empty and keeps the result, so later
         ' reads match.
         If String.IsNullOrEmpty(mvarID) Then
            mvarID = StringHelper.NewID(False)
         End If
         Return mvarID
      End Get
   End Property

   Public Property Description() As String Implements ISnippetObject.Description
      Get
         Return mvarDescription
      End Get
      Set(ByVal value As String)
         mvarDescription = value
      End Set
   End Property

   Public Overloads Property Name() As String Implements ISnippetObject.Name
      Get
         Return mvarName
      End Get
      Set(ByVal value As String)
         mvarName = value
      End Set
   End Property
#End Region

#Region "Properties"
   ''' <summary>
   ''' A public field, so callers may replace the list; setting it to Nothing makes later Add calls
   ''' throw.
   ''' </summary>
   Public Properties As Collection(Of SnippetProperty)
#End Region

#Region "Fields"
   Private mvarTag As Object
   Private mvarID As String
   Private mvarDescription As String
   Private mvarName As String
#End Region

   Sub New()
      Properties = New Collection(Of SnippetProperty)
      mvarID = StringHelper.NewID(False)
   End Sub
End Class
