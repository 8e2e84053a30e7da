' Models an event handler as a container that holds its own properties, variables and tasks, plus
' the precedence constraints between those tasks. The constructor creates all four collections
' empty and assigns an ID, so callers can add items straight away without null checks. SnippetTask
' in turn holds event handlers, so handlers and tasks can nest inside each other to any depth.
Imports ZENMEFEN.Common
Imports System.Collections.ObjectModel

Public Class SnippetEventHandler
   Implements ISnippetObject

#Region "ISnippetObject"
   Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
      Get
         Return enumSnippetObjectType.SnippetEventHandler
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
         ' Regenerates and stores an ID only when none is held, so the value stays the same across
         ' reads.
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
   ''' Public fields: a caller can swap in another collection or set one to Nothing, after which
   ''' adding through it throws.
   ''' </summary>
   Public Properties As Collection(Of SnippetProperty)
   Public Variables As Collection(Of SnippetVariable)
   Public Tasks As Collection(Of SnippetTask)
   Public PrecedenceConstraints As Collection(Of SnippetPrecedenceConstratint)

#End Region

#Region "Fields"
   Private mvarTag As Object
   Private mvarID As String
   Private mvarDescription As String
   Private mvarName As String
#End Region

   Sub New()
      Properties = New Collection(Of SnippetProperty)
      Variables = New Collection(Of SnippetVariable)
      Tasks = New Collection(Of SnippetTask)
      PrecedenceConstraints = New Collection(Of SnippetPrecedenceConstratint)
      mvarID = StringHelper.NewID(False)
   End Sub
End Class
