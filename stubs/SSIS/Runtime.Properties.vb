' Stand-in for the SSIS property bags (Microsoft.SqlServer.Dts.Runtime DtsProperties/DtsProperty):
' each property is a public property of the object, read and written through reflection. A task
' host shows its own properties and those of the task it holds.
Imports System.Reflection

Namespace Microsoft.SqlServer.Dts.Runtime

    ''' <summary>
    ''' Builds one list when the bag is made, from the owner's public instance properties that take
    ''' no index and then from those of a task host's inner task. A name already in the list,
    ''' compared without case, is skipped, so a host property hides a task property of the same
    ''' name. Lookups by name scan that list the same way. Each DtsProperty chooses the host or its
    ''' task as the target by the property's declaring type before it reads or writes. SetValue
    ''' converts text and numbers to the property's type first.
    ''' </summary>
    Public Class DtsProperties
        Implements IEnumerable

        Private ReadOnly m_List As New List(Of DtsProperty)

        Friend Sub New(ByVal owner As Object)
            AddFrom(owner.GetType())
            Dim h As TaskHost = TryCast(owner, TaskHost)
            If h IsNot Nothing AndAlso h.InnerObject IsNot Nothing Then AddFrom(h.InnerObject.GetType())
        End Sub

        Private Sub AddFrom(ByVal t As Type)
            For Each pi As PropertyInfo In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If pi.GetIndexParameters().Length > 0 Then Continue For
                If Find(pi.Name) IsNot Nothing Then Continue For
                m_List.Add(New DtsProperty(pi))
            Next
        End Sub

        Private Function Find(ByVal name As String) As DtsProperty
            For Each p As DtsProperty In m_List
                If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        ''' <summary>A property by index or by name; an unknown name throws.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As DtsProperty
            Get
                If TypeOf index Is Integer Then Return m_List(CInt(index))
                Dim p As DtsProperty = Find(CStr(index))
                If p Is Nothing Then Throw New DtsRuntimeException("The property """ & CStr(index) & """ cannot be found.")
                Return p
            End Get
        End Property

        Public Function Contains(ByVal index As Object) As Boolean
            If TypeOf index Is Integer Then Return CInt(index) >= 0 AndAlso CInt(index) < m_List.Count
            Return Find(CStr(index)) IsNot Nothing
        End Function

        Public Function GetEnumerator() As PropertyEnumerator
            Return New PropertyEnumerator(m_List)
        End Function

        Private Function GetEnumeratorCore() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function
    End Class

    Public Class PropertyEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As DtsProperty
            Get
                Return DirectCast(CurrentItem, DtsProperty)
            End Get
        End Property
    End Class

    Public Class DtsProperty
        Private ReadOnly m_Info As PropertyInfo

        Friend Sub New(ByVal info As PropertyInfo)
            m_Info = info
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Info.Name
            End Get
        End Property

        Public ReadOnly Property CanRead() As Boolean
            Get
                Return m_Info.CanRead AndAlso m_Info.GetGetMethod() IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property CanWrite() As Boolean
            Get
                Return m_Info.CanWrite AndAlso m_Info.GetSetMethod() IsNot Nothing
            End Get
        End Property

        ''' <summary>The TypeCode of the property's type (enums count as Int32).</summary>
        Public ReadOnly Property Type() As TypeCode
            Get
                If m_Info.PropertyType.IsEnum Then Return TypeCode.Int32
                Return System.Type.GetTypeCode(m_Info.PropertyType)
            End Get
        End Property

        ''' <summary>The object that holds the property: o itself, or the task inside a task host.</summary>
        Private Function Target(ByVal o As Object) As Object
            If o Is Nothing Then Throw New ArgumentNullException("o")
            If m_Info.DeclaringType.IsInstanceOfType(o) Then Return o
            Dim h As TaskHost = TryCast(o, TaskHost)
            If h IsNot Nothing AndAlso h.InnerObject IsNot Nothing AndAlso m_Info.DeclaringType.IsInstanceOfType(h.InnerObject) Then Return h.InnerObject
            Throw New DtsRuntimeException("The property """ & Name & """ does not belong to this object.")
        End Function

        Public Function GetValue(ByVal o As Object) As Object
            Return m_Info.GetValue(Target(o), Nothing)
        End Function

        ''' <summary>Sets the value, converting text and numbers to the property's type.</summary>
        Public Sub SetValue(ByVal o As Object, ByVal value As Object)
            If Not CanWrite Then Throw New DtsRuntimeException("The property """ & Name & """ is read-only.")
            m_Info.SetValue(Target(o), ConvertTo(value, m_Info.PropertyType), Nothing)
        End Sub

        Friend Shared Function ConvertTo(ByVal value As Object, ByVal t As System.Type) As Object
            If value Is Nothing Then Return Nothing
            If t.IsInstanceOfType(value) Then Return value
            If t.IsEnum Then
                If TypeOf value Is String Then Return [Enum].Parse(t, CStr(value), True)
                Return [Enum].ToObject(t, value)
            End If
            If t Is GetType(Object) Then Return value
            If t Is GetType(String()) AndAlso TypeOf value Is String Then Return CStr(value).Split(";"c)
            Return Convert.ChangeType(value, t, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

End Namespace
