' Stand-in for the SSIS package file format: the stand-in keeps a package as the plainest XML
' that round-trips what is set on it. Each object is an element named after its class (Package,
' Sequence, ForLoop, ForEachLoop, TaskHost, EventHandler, Variable, ConnectionManager, ...); its
' plain read/write properties (text, numbers, flags, enums, dates) are attributes, and its
' collections are child elements. Example:
'   <Package Name="Load" ID="{...}" ProtectionLevel="DontSaveSensitive">
'     <Connections><ConnectionManager CreationName="OLEDB" Name="Src" ConnectionString="..." /></Connections>
'     <Variables><Variable Name="Count" Namespace="User" DataType="Int32">0</Variable></Variables>
'     <Executables><TaskHost CreationName="STOCK:SQLTask" Name="Run"><Task SqlStatementSource="..." /></TaskHost></Executables>
'     <EventHandlers><EventHandler Name="OnError">...</EventHandler></EventHandlers>
'   </Package>
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports System.Globalization

Namespace Microsoft.SqlServer.Dts.Runtime

    ''' <summary>A task object that keeps more than its plain properties (bindings, code, data flow).</summary>
    Friend Interface IXmlPersist
        Sub WriteXml(ByVal el As XmlElement)
        Sub ReadXml(ByVal el As XmlElement)
    End Interface

    Friend Module PackageXml

#Region "Writing"
        Friend Function ToDocument(ByVal p As Package) As XmlDocument
            Dim doc As New XmlDocument()
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            doc.AppendChild(WriteContainer(doc, p))
            Return doc
        End Function

        ''' <summary>
        ''' Nothing written here depends on ProtectionLevel, which is saved as a plain attribute
        ''' while values are written as text as they are. The real runtime encrypts the package or
        ''' its sensitive values, or leaves them out, according to that level.
        ''' </summary>
        Friend Sub Save(ByVal p As Package, ByVal fileName As String)
            Using w As XmlWriter = XmlWriter.Create(fileName, Settings())
                ToDocument(p).Save(w)
            End Using
        End Sub

        Friend Function ToText(ByVal p As Package) As String
            Dim sb As New System.Text.StringBuilder()
            Dim s As XmlWriterSettings = Settings()
            s.OmitXmlDeclaration = True
            Using w As XmlWriter = XmlWriter.Create(sb, s)
                WriteContainer(New XmlDocument(), p).WriteTo(w)
            End Using
            Return sb.ToString()
        End Function

        ''' <summary>Line breaks in values are written as character references so they read back unchanged.</summary>
        Private Function Settings() As XmlWriterSettings
            Dim s As New XmlWriterSettings()
            s.Indent = True
            s.NewLineHandling = NewLineHandling.Entitize
            Return s
        End Function

        Private Function ElementName(ByVal c As DtsContainer) As String
            If TypeOf c Is DtsEventHandler Then Return "EventHandler"
            Return c.GetType().Name
        End Function

        Private Function Child(ByVal parent As XmlElement, ByVal name As String) As XmlElement
            Dim el As XmlElement = parent.OwnerDocument.CreateElement(name)
            parent.AppendChild(el)
            Return el
        End Function

        Private Function WriteContainer(ByVal doc As XmlDocument, ByVal c As DtsContainer) As XmlElement
            Dim el As XmlElement = doc.CreateElement(ElementName(c))
            If TypeOf c Is TaskHost Then el.SetAttribute("CreationName", c.CreationName)
            WriteProperties(el, c)

            Dim pkg As Package = TryCast(c, Package)
            If pkg IsNot Nothing Then
                Dim ce As XmlElement = Child(el, "Connections")
                For Each cm As ConnectionManager In pkg.Connections.m_Items
                    Dim x As XmlElement = Child(ce, "ConnectionManager")
                    x.SetAttribute("CreationName", cm.CreationName)
                    WriteProperties(x, cm)
                    WriteExpressions(x, cm.m_Expressions)
                Next
                Dim cfg As XmlElement = Child(el, "Configurations")
                For Each cf As Configuration In pkg.Configurations.m_Items
                    WriteProperties(Child(cfg, "Configuration"), cf)
                Next
                Dim lp As XmlElement = Child(el, "LogProviders")
                For Each l As LogProvider In pkg.LogProviders.m_Items
                    Dim x As XmlElement = Child(lp, "LogProvider")
                    x.SetAttribute("CreationName", l.CreationName)
                    WriteProperties(x, l)
                Next
            End If

            WriteExpressions(el, c.m_Expressions)

            Dim ve As XmlElement = Child(el, "Variables")
            For Each v As Variable In c.Variables.m_Items
                If v.SystemVariable Then Continue For
                Dim x As XmlElement = Child(ve, "Variable")
                WriteProperties(x, v)
                x.SetAttribute("DataType", v.DataType.ToString())
                WriteValue(x, v.Value)
            Next

            Dim lo As XmlElement = Child(el, "LoggingOptions")
            lo.SetAttribute("EventFilterKind", c.LoggingOptions.EventFilterKind.ToString())
            For Each f As String In c.LoggingOptions.EventFilter
                Child(lo, "EventFilter").InnerText = f
            Next
            For Each l As LogProvider In c.LoggingOptions.SelectedLogProviders.m_Items
                Child(lo, "SelectedLogProvider").SetAttribute("ID", l.ID)
            Next

            Dim seq As IDTSSequence = TryCast(c, IDTSSequence)
            If seq IsNot Nothing Then
                Dim ee As XmlElement = Child(el, "Executables")
                For Each e As Executable In seq.Executables.m_Items
                    ee.AppendChild(WriteContainer(doc, DirectCast(e, DtsContainer)))
                Next
                Dim pe As XmlElement = Child(el, "PrecedenceConstraints")
                For Each pc As PrecedenceConstraint In seq.PrecedenceConstraints.m_Items
                    Dim x As XmlElement = Child(pe, "PrecedenceConstraint")
                    x.SetAttribute("From", pc.PrecedenceExecutable.ID)
                    x.SetAttribute("To", pc.ConstrainedExecutable.ID)
                    WriteProperties(x, pc)
                Next
            End If

            Dim ep As EventsProvider = TryCast(c, EventsProvider)
            If ep IsNot Nothing Then
                Dim he As XmlElement = Child(el, "EventHandlers")
                For Each h As DtsEventHandler In ep.EventHandlers.m_Items
                    he.AppendChild(WriteContainer(doc, h))
                Next
            End If

            Dim th As TaskHost = TryCast(c, TaskHost)
            If th IsNot Nothing AndAlso th.InnerObject IsNot Nothing Then
                Dim te As XmlElement = Child(el, "Task")
                WriteProperties(te, th.InnerObject)
                Dim px As IXmlPersist = TryCast(th.InnerObject, IXmlPersist)
                If px IsNot Nothing Then px.WriteXml(te)
            End If
            Return el
        End Function

        Private Sub WriteExpressions(ByVal el As XmlElement, ByVal expressions As Dictionary(Of String, String))
            If expressions.Count = 0 Then Return
            Dim xe As XmlElement = Child(el, "Expressions")
            For Each kv As KeyValuePair(Of String, String) In expressions
                Dim x As XmlElement = Child(xe, "Expression")
                x.SetAttribute("Property", kv.Key)
                x.InnerText = kv.Value
            Next
        End Sub

        Private Function IsPlain(ByVal t As Type) As Boolean
            Return t Is GetType(String) OrElse t.IsEnum OrElse t.IsPrimitive OrElse t Is GetType(DateTime) OrElse t Is GetType(Decimal)
        End Function

        Private Function PlainProperties(ByVal t As Type) As List(Of PropertyInfo)
            Dim l As New List(Of PropertyInfo)
            For Each pi As PropertyInfo In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If pi.GetIndexParameters().Length > 0 Then Continue For
                If pi.GetGetMethod() Is Nothing OrElse pi.GetSetMethod() Is Nothing Then Continue For
                If Not IsPlain(pi.PropertyType) Then Continue For
                Dim vis As ComponentModel.DesignerSerializationVisibilityAttribute = CType(Attribute.GetCustomAttribute(pi, GetType(ComponentModel.DesignerSerializationVisibilityAttribute)), ComponentModel.DesignerSerializationVisibilityAttribute)
                If vis IsNot Nothing AndAlso vis.Visibility = ComponentModel.DesignerSerializationVisibility.Hidden Then Continue For
                l.Add(pi)
            Next
            Return l
        End Function

        ''' <summary>Writes each plain read/write property that has a value as an attribute.</summary>
        Friend Sub WriteProperties(ByVal el As XmlElement, ByVal o As Object)
            For Each pi As PropertyInfo In PlainProperties(o.GetType())
                Dim v As Object = pi.GetValue(o, Nothing)
                If v Is Nothing Then Continue For
                el.SetAttribute(pi.Name, ValueText(v))
            Next
        End Sub

        Private Function ValueText(ByVal v As Object) As String
            If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("o", CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return XmlConvert.ToString(CBool(v))
            If TypeOf v Is Double Then Return DirectCast(v, Double).ToString("R", CultureInfo.InvariantCulture)
            If TypeOf v Is Single Then Return DirectCast(v, Single).ToString("R", CultureInfo.InvariantCulture)
            If v.GetType().IsEnum Then Return v.ToString()
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        Private Function FromText(ByVal s As String, ByVal t As Type) As Object
            If t Is GetType(String) Then Return s
            If t.IsEnum Then Return [Enum].Parse(t, s, True)
            If t Is GetType(DateTime) Then Return DateTime.Parse(s, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
            If t Is GetType(Boolean) Then Return XmlConvert.ToBoolean(s.ToLowerInvariant())
            Return Convert.ChangeType(s, t, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A value of a variable or custom property: its type in the Type attribute, the value as
        ''' text, and a string array as Item children. Other objects keep only their kind.
        ''' </summary>
        Friend Sub WriteValue(ByVal el As XmlElement, ByVal v As Object)
            If v Is Nothing Then
                el.SetAttribute("Type", "Empty")
            ElseIf TypeOf v Is DBNull Then
                el.SetAttribute("Type", "DBNull")
            ElseIf TypeOf v Is String() Then
                el.SetAttribute("Type", "String[]")
                For Each s As String In DirectCast(v, String())
                    Dim it As XmlElement = Child(el, "Item")
                    If s Is Nothing Then it.SetAttribute("Null", "true") Else it.InnerText = s
                Next
            ElseIf v.GetType().IsEnum Then
                el.SetAttribute("Type", "Int32")
                el.InnerText = Convert.ToInt32(v).ToString(CultureInfo.InvariantCulture)
            ElseIf IsPlain(v.GetType()) Then
                el.SetAttribute("Type", Type.GetTypeCode(v.GetType()).ToString())
                el.InnerText = ValueText(v)
            Else
                el.SetAttribute("Type", "Object")
            End If
        End Sub

        Friend Function ReadValue(ByVal el As XmlElement) As Object
            Dim t As String = el.GetAttribute("Type")
            Select Case t
                Case "Empty", ""
                    Return Nothing
                Case "DBNull"
                    Return DBNull.Value
                Case "Object"
                    Return New Object()
                Case "String[]"
                    Dim l As New List(Of String)
                    For Each it As XmlElement In el.SelectNodes("Item")
                        If it.GetAttribute("Null") = "true" Then l.Add(Nothing) Else l.Add(it.InnerText)
                    Next
                    Return l.ToArray()
            End Select
            Dim tc As TypeCode = CType([Enum].Parse(GetType(TypeCode), t), TypeCode)
            Dim text As String = ""
            For Each n As XmlNode In el.ChildNodes
                If n.NodeType = XmlNodeType.Text OrElse n.NodeType = XmlNodeType.CDATA OrElse n.NodeType = XmlNodeType.SignificantWhitespace OrElse n.NodeType = XmlNodeType.Whitespace Then text &= n.Value
            Next
            If tc = TypeCode.String Then Return text
            Return FromText(text, Type.GetType("System." & tc.ToString()))
        End Function
#End Region

#Region "Reading"
        ''' <summary>Sets each writable plain property named by an attribute; other attributes are skipped.</summary>
        Friend Sub ReadProperties(ByVal el As XmlElement, ByVal o As Object)
            Dim props As New Dictionary(Of String, PropertyInfo)(StringComparer.Ordinal)
            For Each pi As PropertyInfo In PlainProperties(o.GetType())
                props(pi.Name) = pi
            Next
            For Each a As XmlAttribute In el.Attributes
                Dim pi As PropertyInfo = Nothing
                If props.TryGetValue(a.Name, pi) Then pi.SetValue(o, FromText(a.Value, pi.PropertyType), Nothing)
            Next
        End Sub

        Private Sub ReadExpressions(ByVal el As XmlElement, ByVal expressions As Dictionary(Of String, String))
            expressions.Clear()
            For Each x As XmlElement In el.SelectNodes("Expressions/Expression")
                expressions(x.GetAttribute("Property")) = x.InnerText
            Next
        End Sub

        ''' <summary>Replaces the package's content with what the element holds.</summary>
        Friend Sub Read(ByVal p As Package, ByVal el As XmlElement)
            ' Only this stub's own layout is read. A package file saved by SSIS has a
            ' DTS:Executable root element in the DTS namespace, so it is rejected here, whereas
            ' the real runtime loads it.
            If el Is Nothing OrElse el.Name <> "Package" Then Throw New DtsRuntimeException("The XML does not hold a package.")
            p.Executables.m_Items.Clear()
            p.PrecedenceConstraints.m_Items.Clear()
            p.EventHandlers.m_Items.Clear()
            p.Connections.m_Items.Clear()
            p.Configurations.m_Items.Clear()
            p.LogProviders.m_Items.Clear()
            p.LoggingOptions.SelectedLogProviders.m_Items.Clear()
            p.Variables.m_Items.RemoveAll(Function(v) Not v.SystemVariable)

            For Each x As XmlElement In el.SelectNodes("Connections/ConnectionManager")
                Dim cm As New ConnectionManager(x.GetAttribute("CreationName"))
                ReadProperties(x, cm)
                ReadExpressions(x, cm.m_Expressions)
                p.Connections.Attach(cm)
            Next
            For Each x As XmlElement In el.SelectNodes("Configurations/Configuration")
                ReadProperties(x, p.Configurations.Add())
            Next
            For Each x As XmlElement In el.SelectNodes("LogProviders/LogProvider")
                Dim l As New LogProvider(x.GetAttribute("CreationName"))
                ReadProperties(x, l)
                p.LogProviders.Attach(l)
            Next
            ReadContainer(p, el)
        End Sub

        Private Sub ReadContainer(ByVal c As DtsContainer, ByVal el As XmlElement)
            ReadProperties(el, c)
            ReadExpressions(el, c.m_Expressions)

            For Each x As XmlElement In el.SelectNodes("Variables/Variable")
                Dim v As Variable = c.Variables.Add(x.GetAttribute("Name"), False, x.GetAttribute("Namespace"), ReadValue(x))
                ReadProperties(x, v)
                If x.HasAttribute("DataType") Then v.SetDataType(CType([Enum].Parse(GetType(TypeCode), x.GetAttribute("DataType")), TypeCode))
            Next

            Dim lo As XmlElement = TryCast(el.SelectSingleNode("LoggingOptions"), XmlElement)
            If lo IsNot Nothing Then
                If lo.HasAttribute("EventFilterKind") Then c.LoggingOptions.EventFilterKind = CType([Enum].Parse(GetType(DTSEventFilterKind), lo.GetAttribute("EventFilterKind")), DTSEventFilterKind)
                Dim f As New List(Of String)
                For Each x As XmlElement In lo.SelectNodes("EventFilter")
                    f.Add(x.InnerText)
                Next
                c.LoggingOptions.EventFilter = f.ToArray()
                Dim pkg As Package = c.OwnerPackage()
                For Each x As XmlElement In lo.SelectNodes("SelectedLogProvider")
                    If pkg IsNot Nothing AndAlso pkg.LogProviders.Contains(x.GetAttribute("ID")) Then
                        c.LoggingOptions.SelectedLogProviders.Add(pkg.LogProviders(x.GetAttribute("ID")))
                    End If
                Next
            End If

            Dim seq As IDTSSequence = TryCast(c, IDTSSequence)
            If seq IsNot Nothing Then
                For Each x As XmlNode In el.SelectNodes("Executables/*")
                    Dim xe As XmlElement = TryCast(x, XmlElement)
                    If xe Is Nothing Then Continue For
                    Dim e As Executable
                    Select Case xe.Name
                        Case "TaskHost"
                            e = Monikers.Create(xe.GetAttribute("CreationName"))
                        Case "Sequence"
                            e = New Sequence()
                        Case "ForLoop"
                            e = New ForLoop()
                        Case "ForEachLoop"
                            e = New ForEachLoop()
                        Case Else
                            Continue For
                    End Select
                    seq.Executables.Attach(e)
                    ReadContainer(DirectCast(e, DtsContainer), xe)
                Next
                For Each x As XmlElement In el.SelectNodes("PrecedenceConstraints/PrecedenceConstraint")
                    Dim fromExe As Executable = seq.Executables.Find(x.GetAttribute("From"))
                    Dim toExe As Executable = seq.Executables.Find(x.GetAttribute("To"))
                    If fromExe Is Nothing OrElse toExe Is Nothing Then Continue For
                    ReadProperties(x, seq.PrecedenceConstraints.Add(fromExe, toExe))
                Next
            End If

            Dim ep As EventsProvider = TryCast(c, EventsProvider)
            If ep IsNot Nothing Then
                For Each x As XmlElement In el.SelectNodes("EventHandlers/EventHandler")
                    ReadContainer(ep.EventHandlers.Add(x.GetAttribute("Name")), x)
                Next
            End If

            Dim th As TaskHost = TryCast(c, TaskHost)
            If th IsNot Nothing AndAlso th.InnerObject IsNot Nothing Then
                Dim te As XmlElement = TryCast(el.SelectSingleNode("Task"), XmlElement)
                If te IsNot Nothing Then
                    ReadProperties(te, th.InnerObject)
                    Dim px As IXmlPersist = TryCast(th.InnerObject, IXmlPersist)
                    If px IsNot Nothing Then px.ReadXml(te)
                End If
            End If
        End Sub

        ''' <summary>Fills a store entry from the package file's top element, without loading the package.</summary>
        Friend Sub ReadHeader(ByVal fileName As String, ByVal info As PackageInfo)
            Try
                Using r As XmlReader = XmlReader.Create(fileName)
                    r.MoveToContent()
                    ' A package file saved by SSIS keeps its ID and description in DTS-prefixed
                    ' attributes or property elements. For such a file both values come out empty
                    ' here rather than failing.
                    info.PackageID = If(r.GetAttribute("ID"), "")
                    info.Description = If(r.GetAttribute("Description"), "")
                End Using
            Catch ex As XmlException
                ' A file that is not a package is listed with its name only.
            End Try
        End Sub
#End Region

    End Module

End Namespace
