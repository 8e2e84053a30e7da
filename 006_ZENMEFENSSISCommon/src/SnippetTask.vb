' Models a task as a tree node whose type is given both as a TypeName string and as an
' enumSSISTaskType value. It holds its own properties and variables, child tasks with the
' precedence constraints between them, and event handlers. Since SnippetEventHandler also holds
' tasks, a task can contain handlers that contain further tasks. The constructor makes all five
' collections empty and assigns the ID, so callers can add children at once.
Imports ZENMEFEN.Common
Imports System.Collections.ObjectModel

Public Class SnippetTask
   Implements ISnippetObject

#Region "ISnippetObject"
   Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
      Get
         Return enumSnippetObjectType.SnippetTask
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
         ' Regenerates the ID only when it is Nothing or empty and keeps it, so the value is
         ' stable across reads.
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
   ''' TypeName and Type are separate fields, and nothing here keeps them in step.
   ''' </summary>
   Public TypeName As String
   Public [Type] As WrapperGlobalDef.enumSSISTaskType

   Public Properties As Collection(Of SnippetProperty)
   Public Variables As Collection(Of SnippetVariable)
   Public Tasks As Collection(Of SnippetTask)
   Public PrecedenceConstraints As Collection(Of SnippetPrecedenceConstratint)
   Public EventHandlers As Collection(Of SnippetEventHandler)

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
      EventHandlers = New Collection(Of SnippetEventHandler)
      mvarID = StringHelper.NewID(False)
   End Sub
End Class
