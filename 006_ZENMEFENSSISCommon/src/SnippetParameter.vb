' Describes one parameter of a snippet: its data type, direction, current value and how it may be
' bound. It also holds lookup values, dependencies and validation settings. The constructor is
' empty, so the ID and the LookupValueSap default come only from field initializers.
#Region "Imports directives"
Imports ZENMEFEN.Common
#End Region

Public Class SnippetParameter
   Implements ISnippetObject

#Region "ISnippetObject"
   Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
      Get
         ' The reported type is SnippetCodeParameter, not a member named after this class.
         Return enumSnippetObjectType.SnippetCodeParameter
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
         If String.IsNullOrEmpty(mvarID) Then
            mvarID = StringHelper.NewID(False)
         End If
         Return mvarID
      End Get
   End Property

   ''' <summary>
   ''' Name reads and writes the public field _Name, and Description does the same with
   ''' _Description. Setting either the field or the property therefore changes the same value.
   ''' </summary>
   Public Property Description() As String Implements ISnippetObject.Description
      Set(ByVal value As String)
         _Description = value
      End Set

      Get
         Return _Description
      End Get
   End Property
   Public Overloads Property Name() As String Implements ISnippetObject.Name
      Set(ByVal value As String)
         _Name = value
      End Set
      Get
         Return _Name
      End Get
   End Property
#End Region

#Region "Properties"
   Public _Name As String
   Public DataType As String
   Public Direction As enumSnippetParameterDirection

   Public BoundObjectName As String

   Public Value As Object
   Public _Description As String
   Public IsOptional As Boolean
   Public Enabled As Boolean
   Public AllowedBindingType As enumSnippetParameterBindingType
   Public BindingType As enumSnippetParameterBindingType

   Public AllowBlank As Boolean
   Public LookupValues As String
   ''' <summary>
   ''' Starts as SAPLookupValues.FillBySQLResult. Every other public field here starts at the
   ''' language default: Nothing, False or the zero enum value.
   ''' </summary>
   Public LookupValueSap As String = SAPLookupValues.FillBySQLResult
   Public AllowedConnectionTypes As String()
   Public PasswordChar As String

   'Dependencies
   Public DependsOn As String
   Public Dependents As String()

   'Validation
   Public ValidationType As enumSnippetParameterValidationType
   Public ValidationErrorMessage As String
   Public ValidationValue1 As Object
   Public ValidationValue2 As Object
   Public EnableMultiLineSupport As Boolean
#End Region

#Region "Fields"
   Private mvarTag As Object
   Private mvarID As String = StringHelper.NewID(False)

#End Region

   Public Sub New()
   End Sub

End Class
