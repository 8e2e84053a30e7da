' Describes a variable in a snippet: its name, a type given by name, a value, a TypeCode and extra
' settings as SnippetProperty items. Type is resolved from TypeName on every read, and
' IsSystemVariable is worked out from Name, so both follow later changes to those fields. The
' constructor creates the property list and assigns the ID.
#Region "Imports directives"
Imports ZENMEFEN.Common
Imports System.Collections.ObjectModel
#End Region

Public Class SnippetVariable
   Implements ISnippetObject

   Sub New()
      Properties = New Collection(Of SnippetProperty)
      mvarID = StringHelper.NewID(False)
   End Sub

#Region "ISnippetObject"
   Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
      Get
         Return enumSnippetObjectType.SnippetVariable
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
         ' Regenerates the ID only when it is Nothing or empty and keeps it, so reads return the
         ' same value.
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
   Public TypeName As String
   Public ReadOnly Property Type() As System.Type
      Get
         ' Not cached: each read calls ReflectionHelper.GetTypeFromTypeName again with the current
         ' TypeName.
         Return ReflectionHelper.GetTypeFromTypeName(TypeName)
      End Get
   End Property
   Public ReadOnly Property IsSystemVariable() As Boolean
      Get
         ' The qualified name ("System::X") tells a system variable; throws if Name is Nothing.
         If Name.ToUpper.StartsWith(My.Globals.Objects.SystemVariableType) Then Return True
         Return False
      End Get
   End Property


   Public Value As Object
   Public Properties As Collection(Of SnippetProperty)

   ''' <summary>
   ''' Stored independently of TypeName and Type; nothing here derives one from the other.
   ''' </summary>
   Public TypeCode As System.TypeCode
#End Region

#Region "Fields"
   Private mvarTag As Object
   Private mvarID As String
   Private mvarDescription As String
   Private mvarName As String
#End Region

End Class
