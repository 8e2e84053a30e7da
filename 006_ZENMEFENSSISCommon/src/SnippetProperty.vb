' Holds one named setting for another snippet object: a value of any type, a type name kept as
' text, and an AllowEdit flag. Connections, tasks, variables, event handlers and precedence
' constraints hold these in their Properties lists.
#Region "Imports directives"
Imports ZENMEFEN.Common
#End Region

Public Class SnippetProperty
   Implements ISnippetObject

#Region "ISnippetObject"
   Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
      Get
         Return enumSnippetObjectType.SnippetProperty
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
         ' The field initializer already sets the ID; this only refills it when it is Nothing or
         ' empty, storing the result.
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

   Public Value As Object
   ''' <summary>
   ''' Kept as a string and not checked against the runtime type of Value.
   ''' </summary>
   Public TypeName As String
   Public AllowEdit As Boolean

#Region "Fields"
   Private mvarTag As Object
   Private mvarID As String = StringHelper.NewID(False)
   Private mvarDescription As String
   Private mvarName As String
#End Region

End Class
