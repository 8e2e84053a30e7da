Option Strict On


Imports ZENMEFEN.Common
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports System.Xml


Public Module ApplicationHelper

    ''' <summary>
    ''' Selects the serializer; any value other than these two members falls through to the final
    ''' Else branch and raises an exception.
    ''' </summary>
    Public Enum enumSerializationFormatterType
        Binary
        XML
    End Enum


    ''' <summary>
    ''' Writes Instance to Filename, replacing any existing file because both branches open it with
    ''' FileMode.Create; each exception is rethrown after the stream or writer is closed.
    ''' </summary>
    Public Sub SerializeObject(ByVal Instance As Object, ByVal Filename As String, ByVal FormatterType As enumSerializationFormatterType)

        If FormatterType = enumSerializationFormatterType.XML Then

            Dim xmlTextWriter As XmlTextWriter = Nothing

            Try
                ' The serializer is built from the runtime type rather than the declared one, so a
                ' Nothing Instance fails here with a NullReferenceException.
                Dim Left As Type = Instance.GetType

                Dim xmlSerializer As New XmlSerializer(Left)

                'Create an xmlTextWriter or you can use XMLWriter
                Dim fs As Stream = New FileStream(Filename, FileMode.Create)
                ' A UTF8Encoding created this way writes no byte order mark, and closing this
                ' writer in Finally also closes fs.
                xmlTextWriter = New XmlTextWriter(fs, New UTF8Encoding)

                'Formatting document
                xmlTextWriter.Formatting = Formatting.Indented
                xmlTextWriter.IndentChar = " "c
                xmlTextWriter.Indentation = 3
                xmlSerializer.Serialize(xmlTextWriter, Instance)

            Catch ex As Exception

                Throw ex

            Finally

                If xmlTextWriter IsNot Nothing Then
                    xmlTextWriter.Close()
                End If

            End Try

        ElseIf FormatterType = enumSerializationFormatterType.Binary Then

            Dim f1 As Stream = Nothing
            Try

                Dim BinaryFormatter As New BinaryFormatter

                f1 = New FileStream(Filename, FileMode.Create)

                BinaryFormatter.Serialize(f1, Instance)


            Catch ex As Exception

                Throw ex

            Finally

                If f1 IsNot Nothing Then f1.Close()

            End Try
        Else
            Throw New Exception("Unknown serialization format!")
        End If

    End Sub


    Private Function ResolveLoadedAssembly(ByVal sender As Object, ByVal [args] As System.ResolveEventArgs) As System.Reflection.Assembly

        Dim executingAssembly As System.Reflection.Assembly = Nothing
        Dim assemblyname As String() = [args].Name.Split(","c)

        For Each ASsembly As System.Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If assemblyname(0) = ASsembly.FullName.Split(","c)(0) Then
                executingAssembly = ASsembly
                Exit For
            End If
        Next

        Return executingAssembly
    End Function


    ''' <summary>
    ''' ObjectType is used only by the XML branch, while the binary branch takes the type recorded
    ''' in the file; the caller must cast the result.
    ''' </summary>
    Public Function DeSerializeObject(ByVal Filename As String, ByVal ObjectType As Type, ByVal FormatterType As enumSerializationFormatterType) As Object

        Dim returnObject As Object = Nothing

        If FormatterType = enumSerializationFormatterType.XML Then

            Dim xmlReader As XmlReader = Nothing
            Dim xmlSerializer As XmlSerializer = Nothing
            Dim fs2 As FileStream = Nothing

            Try
                xmlSerializer = New XmlSerializer(ObjectType)

                fs2 = New FileStream(Filename, FileMode.Open)
                xmlReader = New XmlTextReader(fs2)

                returnObject = xmlSerializer.Deserialize(xmlReader)

            Catch ex As Exception
                Throw ex
            Finally

                If fs2 IsNot Nothing Then fs2.Close()
                If xmlReader IsNot Nothing Then xmlReader.Close()

            End Try

        ElseIf FormatterType = enumSerializationFormatterType.Binary Then

            Dim b1 As BinaryFormatter = Nothing
            Dim f1 As FileStream = Nothing

            Try

                ' Registered only for the duration of the binary read, so saved types can bind to
                ' an already loaded assembly whose version differs; Finally removes it even when
                ' the read fails.
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, New ResolveEventHandler(AddressOf ResolveLoadedAssembly)

                b1 = New BinaryFormatter

                f1 = New FileStream(Filename, FileMode.Open)

                Dim bf As New BinaryFormatter
                If VistaSecurity.IsVistaOrHigher Then
                    ' The binder is attached only when IsVistaOrHigher is true; otherwise b1 uses
                    ' its default type binding.
                    b1.Binder = New ab.VersionTolerantBinder
                End If
                returnObject = b1.Deserialize(f1)

            Catch ex As Exception

                Throw ex

            Finally

                ' A new delegate to the same shared method compares equal to the one added, so
                ' this removes the earlier registration.
                RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, New ResolveEventHandler(AddressOf ResolveLoadedAssembly)
                If f1 IsNot Nothing Then f1.Close()

            End Try

        Else
            Throw New Exception(FormatterType.ToString & "Unknown serialization format!")
        End If

        Return returnObject

    End Function
End Module



Namespace Global.ab


    Friend NotInheritable Class VersionTolerantBinder
        Inherits SerializationBinder
        ''' <summary>
        ''' Formats typeName and assemblyName with the pattern from ai.cem() and looks up the type;
        ''' if that throws, the error goes to DebugLine and Nothing is returned.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type

            Dim Rtn As Type = Nothing

            Try
                Rtn = Type.GetType(String.Format(CStr(ai.cem()), typeName, assemblyName))
            Catch ex As Exception

                ZENMEFEN.Common.WrapperGlobalDef.DebugLine(CStr(ai.cen()) & typeName & CStr(ai.ceo()) & ex.Message, True)
            End Try


            Return Rtn

        End Function



    End Class

End Namespace
