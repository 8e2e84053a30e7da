' Reads a snippet definition from an XML file into this object. Load parses the file and copies
' the root attributes, then fills the property, task, variable, event-handler and
' precedence-constraint collections from their nodes. Tasks and event handlers recurse into their
' own properties, tasks and variables through the same private loaders, so the nested objects
' mirror the XML. A script task's code property becomes a list of SnippetCode entries with
' parameters, assembly references and code sections, and the owning task is also listed in
' ScriptTasks. Errors on single nodes are reported through the Error event while loading
' continues, and Version must be set before Load because it decides whether C# code is read.
Imports ZENMEFEN.Common
Imports System.Xml

Public Class Snippet : Implements ZENMEFEN.Common.IPackageEvents
    ''' <summary>
    ''' Must be set before calling Load, which passes it straight to XmlDocument.Load.
    ''' </summary>
    Public FilePath As String
    ''' <summary>
    ''' Public backing field for the Name property; Load never assigns it, so it keeps whatever a
    ''' caller sets.
    ''' </summary>
    Public _Name As String
    Public _Description As String
    Public LongDescription As String
    Public Author As String
    Public ModifiedOn As String
    Public CreatedOn As String
    Public SnippetType As enumSnippetType
    Public Loaded As Boolean
    ''' <summary>
    ''' Not assigned in this class; Load copies it onto each SnippetCode and uses it to decide
    ''' whether C# script sections are parsed, so it has to be set before Load.
    ''' </summary>
    Public Version As WrapperGlobalDef.enumSqlVersion
    Public FileVersion As String
    ''' <summary>
    ''' These collections are created with the object and the loaders only append to them, so
    ''' calling Load a second time adds new entries after the ones already there.
    ''' </summary>
    Public Properties As New ObjectModel.Collection(Of SnippetProperty)
    Public Variables As New ObjectModel.Collection(Of SnippetVariable)
    Public Tasks As New ObjectModel.Collection(Of SnippetTask)
    Public Connections As New ObjectModel.Collection(Of SnippetConnection)
    Public PrecedenceConstraints As New ObjectModel.Collection(Of SnippetPrecedenceConstratint)
    Public EventHandlers As New ObjectModel.Collection(Of SnippetEventHandler)
    ''' <summary>
    ''' Receives the parent task of each script property that produced VB or C# code; that same task
    ''' object is also in the Tasks collection it was loaded into, including tasks nested in other
    ''' tasks or in event handlers.
    ''' </summary>
    Public ScriptTasks As New ObjectModel.Collection(Of SnippetTask)

    Public Event Completed(ByVal sender As Object) Implements IPackageEvents.Completed
    ''' <summary>
    ''' Raised once for each node that throws while loading; the loaders catch the exception, report
    ''' it here and go on with the next node.
    ''' </summary>
    Public Event [Error](ByVal sender As Object, ByVal errorMessage As String) Implements IPackageEvents.Error
    Public Event Information(ByVal sender As Object, ByVal infoMessage As String) Implements IPackageEvents.Information
    Public Event Transfered(ByVal sender As Object, ByVal PkgName As String, ByVal ProgressCount As Integer) Implements IPackageEvents.Transfered
    ''' <summary>
    ''' An exception from reading the file or from a missing root element escapes to the caller and
    ''' leaves Loaded False, while node-level errors are only reported through Error, so Loaded
    ''' becomes True even when some nodes failed.
    ''' </summary>
    Public Sub Load()
        Dim doc As New XmlDocument
        ' With no resolver, XmlDocument does not fetch external DTDs or entities that the file
        ' refers to.
        doc.XmlResolver = Nothing
        doc.Load(Me.FilePath)
        Me.Load(doc)
        ' Top-level properties get no origin or parent, which is what lets load_SpecialProperty
        ' copy an expression property into LongDescription.
        Call Me.load_Properties(doc.SelectNodes(Xml.TagSnippetProperty), Me.Properties)
        Call Me.load_Tasks(doc.SelectNodes(Xml.TagSnippetTask), Me.Tasks)
        Call Me.load_Variables(doc.SelectNodes(Xml.TagSnippetVariable), Me.Variables)
        ' Tasks inside event handlers go into the handler's own Tasks, not into this object's
        ' Tasks, but a script task among them still reaches ScriptTasks.
        Call Me.load_EventHandler(doc.SelectNodes(Xml.TagEventHandler), Me.EventHandlers)
        Call Me.load_PrecedenceConstraint(doc.SelectNodes(Xml.TagConstraint), Me.PrecedenceConstraints)
        Me.Loaded = True
    End Sub
    Private Sub Load(ByVal root As XmlDocument)
        ' SelectSingleNode returns Nothing when the root tag is missing, and reading Attributes
        ' then throws out of Load with no handler.
        For Each att As XmlAttribute In root.SelectSingleNode(Xml.TagSnippet).Attributes
            ' Attribute names are upper-cased before matching, and attributes not listed are
            ' ignored.
            Select Case att.Name.ToUpper
                Case Xml.AttributeAuthor : Me.Author = att.Value
                Case Xml.AttributeDateCreated : Me.CreatedOn = att.Value
                Case Xml.AttributeDateModified : Me.ModifiedOn = att.Value
                ' Goes through the Description property, which stores the value in _Description.
                Case Xml.AttributeSnippetDescription : Me.Description = att.Value
                Case Xml.AttributeFileVersion : Me.FileVersion = att.Value
                Case Xml.AttributeSnippetType : Me.SnippetType = Me.ParseSnippetType(att.Value)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Builds one SnippetTask per node and recurses for nested task nodes, so the depth of Tasks
    ''' follows the depth of the XML.
    ''' </summary>
    Private Sub load_Tasks(ByVal oXMLNodeList As XmlNodeList, ByVal oTasks As ObjectModel.Collection(Of SnippetTask))
        Dim oTask As SnippetTask = Nothing
        For Each oXMLNode As XmlNode In oXMLNodeList
            Try
                oTask = New SnippetTask
                ' The task is added before its attributes are read, so a node that fails part-way
                ' still leaves a partly filled task in the collection.
                oTasks.Add(oTask)
                ' ItemOf returns Nothing for a missing attribute, so a task node without the name
                ' attribute throws here and is reported with an empty name.
                oTask.Name = oXMLNode.Attributes.ItemOf(Xml.AttributeName).Value
                oTask.TypeName = oXMLNode.Attributes.ItemOf(Xml.AttributeType).Value
                ' The parsed type is passed to load_Properties so that the code property of a
                ' script task is recognised.
                oTask.Type = TaskHelper.ParseTaskType(oTask.TypeName)
                Call load_Properties(oXMLNode.SelectNodes(Xml.TagProperty), oTask.Properties, oTask.Type, oTask)
                ' Failures on single nested nodes are caught and reported inside the nested
                ' loaders, so they neither reach this Catch nor stop the parent task.
                Call load_Tasks(oXMLNode.SelectNodes(Xml.TagTask), oTask.Tasks)
                Call load_Variables(oXMLNode.SelectNodes(Xml.TagVariable), oTask.Variables)
            Catch ex As Exception
                Dim msg As String = ""
                ' oTask is replaced at the start of each iteration, so the name shown belongs to
                ' the failing node, or is empty if its name was not read yet.
                If Not oTask Is Nothing Then
                    msg = oTask.Name
                End If
                RaiseEvent [Error](Me, Xml.InvalidTaskNode & msg & Xml.ErrorSeparator & ex.Message)
            End Try
        Next
    End Sub

    Private Sub load_Variables(ByVal oXMLNodeList As XmlNodeList, ByVal oVariables As ObjectModel.Collection(Of SnippetVariable))
        Dim oVariable As SnippetVariable = Nothing
        For Each oXMLNode As XmlNode In oXMLNodeList
            Try
                oVariable = New SnippetVariable
                ' Added before it is filled, as with tasks, so a failing node still leaves a
                ' partial variable behind.
                oVariables.Add(oVariable)
                oVariable.Name = oXMLNode.Attributes.ItemOf(Xml.AttributeName).Value
                oVariable.TypeName = oXMLNode.Attributes.ItemOf(Xml.AttributeType).Value
                ' The value is kept as the raw string; TypeName is stored beside it but is not
                ' used to convert it here.
                oVariable.Value = oXMLNode.InnerText
                Call load_Properties(oXMLNode.SelectNodes(Xml.TagProperty), oVariable.Properties)
            Catch ex As Exception
                Dim msg As String = ""
                If Not oVariable Is Nothing Then
                    msg = oVariable.Name
                End If
                RaiseEvent [Error](Me, Xml.InvalidVariableNode & msg & Xml.ErrorSeparator & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Event handlers carry their own properties, tasks and variables, loaded by the same recursive
    ''' loaders that serve the package level.
    ''' </summary>
    Private Sub load_EventHandler(ByVal oXMLNodeList As XmlNodeList, ByVal oEventHandlers As ObjectModel.Collection(Of SnippetEventHandler))
        Dim oEventHandler As SnippetEventHandler = Nothing
        For Each oXMLNode As XmlNode In oXMLNodeList
            Try
                oEventHandler = New SnippetEventHandler
                oEventHandlers.Add(oEventHandler)
                oEventHandler.Name = oXMLNode.Attributes.ItemOf(Xml.AttributeName).Value
                Call load_Properties(oXMLNode.SelectNodes(Xml.TagProperty), oEventHandler.Properties)
                Call load_Tasks(oXMLNode.SelectNodes(Xml.TagTask), oEventHandler.Tasks)
                Call load_Variables(oXMLNode.SelectNodes(Xml.TagVariable), oEventHandler.Variables)
            Catch ex As Exception
                Dim msg As String = ""
                If Not oEventHandler Is Nothing Then
                    msg = oEventHandler.Name
                End If
                RaiseEvent [Error](Me, Xml.InvalidEventHandlerNode & msg & Xml.ErrorSeparator & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Precedence constraints keep only a name and their properties.
    ''' </summary>
    Private Sub load_PrecedenceConstraint(ByVal oXMLNodeList As XmlNodeList, ByVal oPrecedenceConstraints As ObjectModel.Collection(Of SnippetPrecedenceConstratint))
        Dim oPrecedenceConstraint As SnippetPrecedenceConstratint = Nothing
        For Each oXMLNode As XmlNode In oXMLNodeList
            Try
                oPrecedenceConstraint = New SnippetPrecedenceConstratint
                oPrecedenceConstraints.Add(oPrecedenceConstraint)
                oPrecedenceConstraint.Name = oXMLNode.Attributes.ItemOf(Xml.AttributeName).Value
                Call load_Properties(oXMLNode.SelectNodes(Xml.TagProperty), oPrecedenceConstraint.Properties)
            Catch ex As Exception
                Dim msg As String = ""
                If Not oPrecedenceConstraint Is Nothing Then
                    msg = oPrecedenceConstraint.Name
                End If
                RaiseEvent [Error](Me, Xml.InvalidConstraintNode & msg & Xml.ErrorSeparator & ex.Message)
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Only load_Tasks passes origin and parent, so the script branch in load_SpecialProperty can
    ''' fire only for task properties, while the expression branch can fire for properties of the
    ''' snippet, variables, event handlers and constraints.
    ''' </summary>
    Private Sub load_Properties(ByVal oXMLNodeList As XmlNodeList, ByVal oProperties As ObjectModel.Collection(Of SnippetProperty), _
                                Optional ByVal origin As WrapperGlobalDef.enumSSISTaskType = WrapperGlobalDef.enumSSISTaskType.UNKNOWN, Optional ByVal parent As SnippetTask = Nothing)
        Dim oProperty As SnippetProperty = Nothing
        For Each oXMLNode As XmlNode In oXMLNodeList
            Try
                oProperty = New SnippetProperty
                oProperties.Add(oProperty)
                oProperty.Name = oXMLNode.Attributes.ItemOf(Xml.AttributeName).Value
                oProperty.TypeName = XMLHelper.GetXMLAttributeValue(oXMLNode, Xml.AttributeType, False)
                ' When a special handler returns True it has already set Value; otherwise Value is
                ' the node's inner text.
                If Not load_SpecialProperty(oXMLNode, oProperty, origin, parent) Then
                    oProperty.Value = oXMLNode.InnerText
                End If
                ' AllowEdit keeps its default unless the attribute exists; CType accepts
                ' True/False text or numbers, and any other text throws and is reported below.
                Dim oAtt As XmlAttribute = oXMLNode.Attributes.ItemOf(Xml.AttributeAllow_Edit)
                If Not oAtt Is Nothing Then
                    oProperty.AllowEdit = CType(oAtt.Value, Boolean)
                End If
            Catch ex As Exception
                Dim msg As String = ""
                If Not oProperty Is Nothing Then
                    ' The error message names the property by SnippetHelper.GetFullName rather
                    ' than by its bare name.
                    msg = SnippetHelper.GetFullName(oProperty)
                End If
                RaiseEvent [Error](Me, Xml.InvalidPropertyNode & msg & Xml.ErrorSeparator & ex.Message)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Returns True only when it has set the property's Value itself; the expression branch copies
    ''' the text to LongDescription but returns False, so the caller stores that text as Value as
    ''' well.
    ''' </summary>
    Private Function load_SpecialProperty(ByVal oXMLNode As XmlNode, ByVal oProperty As SnippetProperty, ByVal oOrigin As WrapperGlobalDef.enumSSISTaskType, ByVal oParent As SnippetTask) As Boolean
        ' Only a property of a ScriptTask whose upper-cased full name equals
        ' Xml.PropertyDot_Script is parsed as code.
        If SnippetHelper.GetFullName(oProperty).ToUpper = Xml.PropertyDot_Script AndAlso oOrigin = WrapperGlobalDef.enumSSISTaskType.ScriptTask Then
            Return Me.Load_SpecialProperty_Code(oXMLNode, oProperty, oParent)
        ElseIf SnippetHelper.GetFullName(oProperty).ToUpper = Xml.PropertyDot_Expression And oParent Is Nothing Then
            Me.LongDescription = oXMLNode.InnerText
            Return False
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Makes a list of SnippetCode, one entry per language found, the property's Value; it returns
    ''' True in every case, so a script property with neither section keeps an empty list as its
    ''' Value.
    ''' </summary>
    Private Function Load_SpecialProperty_Code(ByVal oXMLNode As XmlNode, ByVal oProperty As SnippetProperty, ByVal oParent As SnippetTask) As Boolean

        Dim oColCode As New ObjectModel.Collection(Of SnippetCode)
        oProperty.Value = oColCode

        Dim oVBScriptNode As XmlNode = oXMLNode.SelectSingleNode(Xml.TagSectionVB)
        Dim oCSharpScriptNode As XmlNode = Nothing
        ' Parameters and assembly references are read once, and the same collection objects go to
        ' both languages, so a change made through one SnippetCode is seen through the other.
        Dim oParametersNode As ObjectModel.Collection(Of SnippetParameter) = PopulateCodeParameters(oXMLNode)
        Dim oAssemblyRefNode As ObjectModel.Collection(Of SnippetAssemblyRef) = PopulateCodeAssemblyRef(oXMLNode)

        Dim oCode As SnippetCode
        If Not oVBScriptNode Is Nothing Then
            oCode = CType(Me.PopulateCode(oVBScriptNode, WrapperGlobalDef.enumLanguage.VBNET), SnippetCode)
            oCode.Parameters = oParametersNode
            oCode.Version = Me.Version
            oCode.AssemblyReferences = oAssemblyRefNode
            oColCode.Add(oCode)
        End If

        ' C# sections are ignored for SQL_V_90 (SQL Server 2005), even if the file contains them.
        If Me.Version <> WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
            oCSharpScriptNode = oXMLNode.SelectSingleNode(Xml.TagSectionCSharp)
            If Not oCSharpScriptNode Is Nothing Then
                Dim oCodeCs As SnippetCode = CType(Me.PopulateCode(oCSharpScriptNode, WrapperGlobalDef.enumLanguage.CS), SnippetCode)
                oCodeCs.Parameters = oParametersNode
                oCodeCs.Version = Me.Version
                oCodeCs.AssemblyReferences = oAssemblyRefNode
                oColCode.Add(oCodeCs)
            End If
        End If
        ' oParent is set here, because the ScriptTask origin only comes from load_Tasks, which
        ' passes the task; the task is added once for each script property that yielded code.
        If Not oVBScriptNode Is Nothing Or Not oCSharpScriptNode Is Nothing Then
            Me.ScriptTasks.Add(oParent)
        End If
        Return True

    End Function
    ''' <summary>
    ''' Reads xml node and populates SSIS parameters
    ''' </summary>
    ''' <param name="oXMLNode"></param>
    ''' <returns>
    ''' SnippetParameter
    ''' </returns>
    ''' <remarks></remarks>
    Public Function PopulateCodeParameters(ByVal oXMLNode As XmlNode) As ObjectModel.Collection(Of SnippetParameter)
        ' A parameter node is read in two passes, first its attributes and then its child nodes as
        ' name and value pairs, so a child that repeats an attribute's name overwrites it; an
        ' attribute and a child both named as Xml.AttributeValue leave the child's text as Value.
        Dim oXMLNodeList As XmlNodeList = oXMLNode.SelectNodes(Xml.TagSectionParameter)
        If oXMLNodeList Is Nothing Then
            Return Nothing
        End If
        Dim oPPList As New ObjectModel.Collection(Of SnippetParameter)
        For Each oPN As XmlNode In oXMLNodeList
            Dim oPP As New SnippetParameter
            For Each oAtt As XmlAttribute In oPN.Attributes
                SetParameterProperty(oPP, oAtt.Name, oAtt.Value)
            Next
            For Each oCN As XmlNode In oPN.ChildNodes
                ' A child without the name attribute throws here, and with no Try in this method
                ' the exception reaches load_Properties, which reports it against the script
                ' property.
                Dim sName As String = oCN.Attributes.ItemOf(Xml.AttributeName).Value
                Dim sValue As String = oCN.InnerText
                SetParameterProperty(oPP, sName, sValue)
            Next
            oPPList.Add(oPP)
        Next oPN
        Return oPPList
    End Function
    ''' <summary>
    ''' Sets SSIS Parameter parameters attributes
    ''' </summary>
    ''' <param name="oPara">SSIS snippet parameter to set attributes</param>
    ''' <param name="oPropName">Attribute name to set</param>
    ''' <param name="sPropValue">Attribute value</param>
    ''' <remarks></remarks>
    Public Sub SetParameterProperty(ByVal oPara As SnippetParameter, _
    ByVal oPropName As String, _
    ByVal sPropValue As String)
        Try
            ' Names are matched as given, without upper-casing, and a name not listed is ignored.
            Select Case oPropName
                Case Xml.AttributeName
                    oPara.Name = sPropValue
                Case Xml.AttributeDirection
                    oPara.Direction = Me.ParseDirection(sPropValue)
                Case Xml.AttributeIsOptional
                    oPara.IsOptional = CType(sPropValue, Boolean)
                Case Xml.AttributeEnabled
                    oPara.Enabled = CType(sPropValue, Boolean)
                Case Xml.AttributeDescription
                    oPara.Description = sPropValue
                Case Xml.AttributeDataType
                    oPara.DataType = sPropValue
                Case Xml.AttributeBindingType
                    ' BindingType keeps the type of the first token only, while AllowedBindingType
                    ' below combines the types of all tokens.
                    oPara.BindingType = Me.ParseBindingType(sPropValue)
                Case Xml.AttributeBoundObjectName
                    oPara.BoundObjectName = sPropValue
                Case Xml.AttributeValue
                    oPara.Value = sPropValue
                Case Xml.AttributeAllowedBindingType
                    oPara.AllowedBindingType = Me.ParseBindingType(sPropValue, True)
                Case Xml.AttributeAllowBlank
                    oPara.AllowBlank = CType(sPropValue, Boolean)
                Case Xml.AttributeLookupValues
                    oPara.LookupValues = sPropValue
                Case Xml.AttributeLookupValueSap
                    oPara.LookupValueSap = sPropValue
                Case Xml.AttributeValidationType
                    ' Combines every '|'-separated rule, so tokens matching Xml.Between and
                    ' Xml.Regx give Between Or RegX.
                    oPara.ValidationType = Me.ParseValidationType(sPropValue, True)
                Case Xml.AttributeAllowedConnectionTypes
                    If Not String.IsNullOrEmpty(sPropValue) Then
                        ' An empty value leaves AllowedConnectionTypes as it was, instead of
                        ' setting an array holding one empty string as Split would.
                        oPara.AllowedConnectionTypes = sPropValue.Split("|"c)
                    End If
                Case Xml.AttributePasswordChar
                    oPara.PasswordChar = sPropValue
                Case Xml.AttributeDependsOn
                    oPara.DependsOn = sPropValue
                Case Xml.AttributeDependents
                    If Not String.IsNullOrEmpty(sPropValue) Then
                        oPara.Dependents = sPropValue.Split("|"c)
                    End If
                Case Xml.AttributeValidationType
                    oPara.ValidationType = Me.ParseValidationType(sPropValue, False)
                Case Xml.AttributeValidationErrorMessage
                    oPara.ValidationErrorMessage = sPropValue
                Case Xml.AttributeValidationValue1
                    oPara.ValidationValue1 = sPropValue
                Case Xml.AttributeValidationValue2
                    oPara.ValidationValue2 = sPropValue
                Case Xml.AttributeEnableMultiLineSupport
                    oPara.EnableMultiLineSupport = CType(sPropValue, Boolean)
            End Select
        Catch ex As Exception
            ' A failed conversion is reported with the parameter name known so far, which is empty
            ' when the name has not been applied yet, and the caller's loop goes on with the
            ' remaining attributes.
            RaiseEvent [Error](Me, Xml.InvalidNode & oPara.Name & Xml.InvalidAttribute & oPropName & Xml.InvalidAttributeValue)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing, not an empty collection, when there are no assembly reference nodes, so
    ''' SnippetCode.AssemblyReferences can be Nothing.
    ''' </summary>
    Public Function PopulateCodeAssemblyRef(ByVal oXMLNode As XmlNode) As ObjectModel.Collection(Of SnippetAssemblyRef)
        Dim oXMLNodeList As XmlNodeList
        oXMLNodeList = oXMLNode.SelectNodes(Xml.TagSectionAssemblyRef)
        If oXMLNodeList.Count <= 0 Then
            Return Nothing
        End If
        Dim oARlist As New ObjectModel.Collection(Of SnippetAssemblyRef)
        For Each oXMLNode In oXMLNodeList
            Dim oAR As New SnippetAssemblyRef
            ' Only the inner text is kept as the reference name; attributes on the node are
            ' ignored.
            oAR.Name = oXMLNode.InnerText
            oARlist.Add(oAR)
        Next oXMLNode
        Return oARlist
    End Function
    ''' <summary>
    ''' Each of the four section kinds gets its own collection, filled in document order by
    ''' PopulateCodeSection.
    ''' </summary>
    Public Function PopulateCode(ByVal oXMLNode As XmlNode, ByVal iLanguage As WrapperGlobalDef.enumLanguage) As SnippetCode
        Dim oCode As New SnippetCode
        oCode.Language = iLanguage
        Dim oNodeListImport As XmlNodeList = oXMLNode.SelectNodes(Xml.TagSectionImport)
        Dim oNodeListMain As XmlNodeList = oXMLNode.SelectNodes(Xml.TagSectionMain)
        Dim oNodeListHelperRoutines As XmlNodeList = oXMLNode.SelectNodes(Xml.TagSectionHelperRoutines)
        Dim oNodeListHelperClasses As XmlNodeList = oXMLNode.SelectNodes(Xml.TagSectionHelperClasses)

        If Not oNodeListImport Is Nothing Then
            oCode.ImportCodeSections = New ObjectModel.Collection(Of SnippetCodeSection)
            PopulateCodeSection(oNodeListImport, oCode.ImportCodeSections)
        End If

        If Not oNodeListMain Is Nothing Then
            oCode.MainCodeSections = New ObjectModel.Collection(Of SnippetCodeSection)
            PopulateCodeSection(oNodeListMain, oCode.MainCodeSections)
        End If

        If Not oNodeListHelperRoutines Is Nothing Then
            oCode.HelperRoutinesSections = New ObjectModel.Collection(Of SnippetCodeSection)
            PopulateCodeSection(oNodeListHelperRoutines, oCode.HelperRoutinesSections)
        End If

        If Not oNodeListHelperClasses Is Nothing Then
            oCode.HelperClassesSections = New ObjectModel.Collection(Of SnippetCodeSection)
            PopulateCodeSection(oNodeListHelperClasses, oCode.HelperClassesSections)
        End If

        Return oCode
    End Function
    ''' <summary>
    ''' Appends one SnippetCodeSection per node, taking the ParamName attribute, matched after
    ''' upper-casing, and the node's whole inner text as its code; other attributes are ignored.
    ''' </summary>
    Public Sub PopulateCodeSection(ByVal oXMLNodeList As XmlNodeList, ByVal oCodeSections As ObjectModel.Collection(Of SnippetCodeSection))
        For Each oXMLNode As XmlNode In oXMLNodeList
            Dim oCSTMP As New SnippetCodeSection
            For Each oAtt As XmlAttribute In oXMLNode.Attributes
                Select Case oAtt.Name.ToUpper
                    Case Xml.AttributeParamName : oCSTMP.ParamName = oAtt.Value
                End Select
            Next oAtt
            oCSTMP.Code = oXMLNode.InnerText
            oCodeSections.Add(oCSTMP)
        Next oXMLNode
    End Sub

    ''' <summary>
    ''' Maps an upper-cased flow type name to enumFlowType and gives Unknown for anything not
    ''' matched.
    ''' </summary>
    Private Function ParseFlowType(ByVal sNodeType As String) As enumFlowType
        Select Case sNodeType.ToUpper
            Case Xml.ControlFlow : Return enumFlowType.ControlFlow
            Case Xml.EventHandler : Return enumFlowType.EventHandler
            Case Xml.Package : Return enumFlowType.Package
            Case Else : Return enumFlowType.Unknown
        End Select
    End Function

    ''' <summary>
    ''' The text is upper-cased before matching; ControlFlow, Package and DataFlow are recognised
    ''' and other text falls to Unknown.
    ''' </summary>
    Private Function ParseSnippetType(ByVal sSnippetType As String) As enumSnippetType
        Select Case sSnippetType.ToUpper
            Case Xml.Unknown
            Case Xml.ControlFlow : Return enumSnippetType.ControlFlow
            Case Xml.Package : Return enumSnippetType.Package
            Case Xml.DataFlow : Return enumSnippetType.DataFlow

            Case Else : Return enumSnippetType.Unknown
        End Select
    End Function


    ''' <summary>
    ''' Only the input and output values are recognised; any other text gives Unknown.
    ''' </summary>
    Private Function ParseDirection(ByVal sDirection As String) As enumSnippetParameterDirection
        Select Case sDirection.ToUpper
            Case Xml.DIrectionValueInput : Return enumSnippetParameterDirection.Input
            Case Xml.DIrectionValueOutput : Return enumSnippetParameterDirection.Output
            Case Else : Return enumSnippetParameterDirection.Unknown
        End Select

    End Function

    ''' <summary>
    ''' With bComputeValidationRule False it returns the type of the first token only; with True it
    ''' starts from the first token's type and combines the rest with Or, so tokens matching
    ''' Xml.Between and Xml.Like give Between Or Like, and a token matching nothing adds None.
    ''' </summary>
    Private Function ParseValidationType(ByVal sValidationType As String, Optional ByVal bComputeValidationRule As Boolean = False, Optional ByVal sSeparator As String = "|") As enumSnippetParameterValidationType
        ' Converting the separator String to Char takes its first character, so only that
        ' character splits the rules.
        Dim oValidationRules() As String = sValidationType.Split(CType(sSeparator, Char))
        Dim iCount As Integer
        Dim sVal As enumSnippetParameterValidationType
        Dim iVal As enumSnippetParameterValidationType
        For Each sValRule As String In oValidationRules
            iCount += 1
            Select Case sValRule.ToUpper

                Case Xml.Between : iVal = enumSnippetParameterValidationType.Between
                Case Xml.NotBetween : iVal = enumSnippetParameterValidationType.NotBetween
                Case Xml.Contains : iVal = enumSnippetParameterValidationType.Contains
                Case Xml.EndsWith : iVal = enumSnippetParameterValidationType.EndsWith
                Case Xml.Equal : iVal = enumSnippetParameterValidationType.Equal
                Case Xml.GreaterThan : iVal = enumSnippetParameterValidationType.GreaterThan
                Case Xml.LessThan : iVal = enumSnippetParameterValidationType.LessThan
                Case Xml.Like : iVal = enumSnippetParameterValidationType.Like
                Case Xml.NotLike : iVal = enumSnippetParameterValidationType.NotLike
                Case Xml.NotContains : iVal = enumSnippetParameterValidationType.NotContains
                Case Xml.NotEqual : iVal = enumSnippetParameterValidationType.NotEqual
                Case Xml.Regx : iVal = enumSnippetParameterValidationType.RegX
                Case Xml.StartsWith : iVal = enumSnippetParameterValidationType.StartsWith
                Case Else : iVal = enumSnippetParameterValidationType.None
            End Select
            If bComputeValidationRule Then
                If iCount = 1 Then
                    sVal = iVal
                Else
                    sVal = sVal Or iVal
                End If
            Else
                Return iVal
            End If


        Next sValRule
        Return sVal
    End Function

    ''' <summary>
    ''' Follows the same scheme as ParseValidationType, but unmatched tokens and the starting value
    ''' are Unknown instead of None.
    ''' </summary>
    Private Function ParseBindingType(ByVal sBindingType As String, Optional ByVal bComputeValidationRule As Boolean = False, Optional ByVal sSeparator As String = "|") As enumSnippetParameterBindingType
        Dim oValidationRules() As String = sBindingType.Split(CType(sSeparator, Char))
        Dim iCount As Integer
        Dim iVal, sVal As enumSnippetParameterBindingType
        sVal = enumSnippetParameterBindingType.Unknown
        iVal = enumSnippetParameterBindingType.Unknown
        For Each sValRule As String In oValidationRules
            iCount += 1
            Select Case sValRule.ToUpper
                Case Xml.Constant : iVal = enumSnippetParameterBindingType.Constant
                Case Xml.Variable : iVal = enumSnippetParameterBindingType.Variable
                Case Xml.ConnectionName : iVal = enumSnippetParameterBindingType.Connection
                Case Xml.ConnectionProperty : iVal = enumSnippetParameterBindingType.ConnectionProperty
                Case Else : iVal = enumSnippetParameterBindingType.Unknown
            End Select
            If bComputeValidationRule Then
                If iCount = 1 Then
                    sVal = iVal
                Else
                    sVal = sVal Or iVal
                End If
            Else
                Return iVal
            End If


        Next sValRule
        Return sVal

    End Function
End Class
