''' <summary>
''' Names of the snippet file's format. A snippet file looks like this (SnippetRepository\SSIS Snippets\*.snippet):
''' <code>
''' &lt;Snippet Author="" DateCreated="" DateModified="" Description="" FileVersion="1.0" Type="ControlFlow"&gt;
'''   &lt;Properties&gt;&lt;Property Name="Expression"&gt;long description&lt;/Property&gt;&lt;/Properties&gt;
'''   &lt;Variables&gt;&lt;Variable Name="FileName" Type="System.String"&gt;value&lt;/Variable&gt;&lt;/Variables&gt;
'''   &lt;Tasks&gt;&lt;Task Name="" Type="moniker"&gt;
'''     &lt;Properties&gt;&lt;Property Name="ScriptCode"&gt;
'''       &lt;Parameters&gt;&lt;Parameter Name="" DataType="" BindingType="" ...&gt;&lt;Setting Name="Description"&gt;text&lt;/Setting&gt;&lt;/Parameter&gt;&lt;/Parameters&gt;
'''       &lt;AssemblyReferences&gt;&lt;AssemblyReference&gt;System.Xml&lt;/AssemblyReference&gt;&lt;/AssemblyReferences&gt;
'''       &lt;VB&gt;&lt;Imports/&gt;&lt;Main ParamName=""/&gt;&lt;HelperRoutines/&gt;&lt;HelperClasses/&gt;&lt;/VB&gt;
'''       &lt;CSharp&gt;...the same sections...&lt;/CSharp&gt;
'''     &lt;/Property&gt;&lt;/Properties&gt;
'''   &lt;/Task&gt;&lt;/Tasks&gt;
'''   &lt;EventHandlers&gt;&lt;EventHandler Name="OnError"&gt;Properties, Tasks, Variables&lt;/EventHandler&gt;&lt;/EventHandlers&gt;
'''   &lt;PrecedenceConstraints&gt;&lt;PrecedenceConstraint Name=""&gt;Properties&lt;/PrecedenceConstraint&gt;&lt;/PrecedenceConstraints&gt;
''' &lt;/Snippet&gt;
''' </code>
''' Names compared after ToUpper are upper case here; names looked up as XML attributes keep their case.
''' Friend, so the name does not meet System.Xml in the parts that import this namespace.
''' </summary>
Friend Module Xml
    ' Paths from the document root
    Public Const TagSnippet As String = "/Snippet"
    Public Const TagSnippetProperty As String = "/Snippet/Properties/Property"
    Public Const TagSnippetTask As String = "/Snippet/Tasks/Task"
    Public Const TagSnippetVariable As String = "/Snippet/Variables/Variable"
    Public Const TagEventHandler As String = "/Snippet/EventHandlers/EventHandler"
    Public Const TagConstraint As String = "/Snippet/PrecedenceConstraints/PrecedenceConstraint"
    ' Paths below a task, event handler, variable or constraint
    Public Const TagTask As String = "Tasks/Task"
    Public Const TagProperty As String = "Properties/Property"
    Public Const TagVariable As String = "Variables/Variable"
    ' Paths below the script property of a script task
    Public Const TagSectionVB As String = "VB"
    Public Const TagSectionCSharp As String = "CSharp"
    Public Const TagSectionParameter As String = "Parameters/Parameter"
    Public Const TagSectionAssemblyRef As String = "AssemblyReferences/AssemblyReference"
    ' Paths below a VB or CSharp section
    Public Const TagSectionImport As String = "Imports"
    Public Const TagSectionMain As String = "Main"
    Public Const TagSectionHelperRoutines As String = "HelperRoutines"
    Public Const TagSectionHelperClasses As String = "HelperClasses"

    ' Attributes of the snippet element and of code sections (compared upper-cased)
    Public Const AttributeAuthor As String = "AUTHOR"
    Public Const AttributeDateCreated As String = "DATECREATED"
    Public Const AttributeDateModified As String = "DATEMODIFIED"
    Public Const AttributeSnippetDescription As String = "DESCRIPTION"
    Public Const AttributeFileVersion As String = "FILEVERSION"
    Public Const AttributeSnippetType As String = "TYPE"
    Public Const AttributeParamName As String = "PARAMNAME"
    ' Attributes of objects and parameters (as written)
    Public Const AttributeName As String = "Name"
    Public Const AttributeType As String = "Type"
    Public Const AttributeAllow_Edit As String = "AllowEdit"
    Public Const AttributeDirection As String = "Direction"
    Public Const AttributeIsOptional As String = "IsOptional"
    Public Const AttributeEnabled As String = "Enabled"
    Public Const AttributeDescription As String = "Description"
    Public Const AttributeDataType As String = "DataType"
    Public Const AttributeBindingType As String = "BindingType"
    Public Const AttributeBoundObjectName As String = "BoundObjectName"
    Public Const AttributeValue As String = "Value"
    Public Const AttributeAllowedBindingType As String = "AllowedBindingType"
    Public Const AttributeAllowBlank As String = "AllowBlank"
    Public Const AttributeLookupValues As String = "LookupValues"
    Public Const AttributeLookupValueSap As String = "LookupValueSap"
    Public Const AttributeValidationType As String = "ValidationType"
    Public Const AttributeAllowedConnectionTypes As String = "AllowedConnectionTypes"
    Public Const AttributePasswordChar As String = "PasswordChar"
    Public Const AttributeDependsOn As String = "DependsOn"
    Public Const AttributeDependents As String = "Dependents"
    Public Const AttributeValidationErrorMessage As String = "ValidationErrorMessage"
    Public Const AttributeValidationValue1 As String = "ValidationValue1"
    Public Const AttributeValidationValue2 As String = "ValidationValue2"
    Public Const AttributeEnableMultiLineSupport As String = "EnableMultiLineSupport"

    ' Property names with special meaning (compared upper-cased)
    Public Const PropertyDot_Script As String = "SCRIPTTASK"
    Public Const PropertyDot_Expression As String = "EXPRESSION"

    ' Values (compared upper-cased): flow and snippet types
    Public Const ControlFlow As String = "CONTROLFLOW"
    Public Const EventHandler As String = "EVENTHANDLER"
    Public Const Package As String = "PACKAGE"
    Public Const DataFlow As String = "DATAFLOW"
    Public Const Unknown As String = "UNKNOWN"
    ' Parameter directions
    Public Const DIrectionValueInput As String = "INPUT"
    Public Const DIrectionValueOutput As String = "OUTPUT"
    ' Validation rules
    Public Const Between As String = "BETWEEN"
    Public Const NotBetween As String = "NOTBETWEEN"
    Public Const Contains As String = "CONTAINS"
    Public Const NotContains As String = "NOTCONTAINS"
    Public Const StartsWith As String = "STARTSWITH"
    Public Const EndsWith As String = "ENDSWITH"
    Public Const Equal As String = "EQUAL"
    Public Const NotEqual As String = "NOTEQUAL"
    Public Const GreaterThan As String = "GREATERTHAN"
    Public Const LessThan As String = "LESSTHAN"
    Public Const [Like] As String = "LIKE"
    Public Const NotLike As String = "NOTLIKE"
    Public Const Regx As String = "REGX"
    ' Binding types
    Public Const Constant As String = "CONSTANT"
    Public Const Variable As String = "VARIABLE"
    Public Const ConnectionName As String = "CONNECTION"
    Public Const ConnectionProperty As String = "CONNECTIONPROPERTY"

    ' Messages raised through Snippet.Error
    Public Const InvalidTaskNode As String = "Invalid task node: "
    Public Const InvalidVariableNode As String = "Invalid variable node: "
    Public Const InvalidEventHandlerNode As String = "Invalid event handler node: "
    Public Const InvalidConstraintNode As String = "Invalid precedence constraint node: "
    Public Const InvalidPropertyNode As String = "Invalid property node: "
    Public Const InvalidNode As String = "Invalid parameter node: "
    Public Const InvalidAttribute As String = ", attribute "
    Public Const InvalidAttributeValue As String = " has an invalid value."
    Public Const ErrorSeparator As String = " - "
End Module
