' Hosts the wizard page where a user binds the parameters of an SSIS snippet's script tasks to
' package variables, connections, connection properties or hard-coded values, and previews the
' script code. LoadControls stores the snippet and calls DisplayParameters, which loads the target
' package through LoadPackageIfNotLoaded and adds one checkable tree node per parameter. Each
' node's Tag holds its SnippetParameter, and each parameter's Tag holds its node. Checking a node
' passes through OnNodeCheckStateChange and OnParameterCheck, which keep dependent parameters
' consistent. Editing a value opens a popup: QueryPopUp records the current parameter, the
' binding-type combo drives OnParameterBindingTypeChange and RefreshBindingControls, and CloseUp
' writes the choice back to the parameter and the package once PerformBindingValidation passes;
' ValidateParameters then checks all parameters and returns False while problems remain.
Imports System.IO
Imports System.Collections.ObjectModel
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports ZENMEFEN.BIxPress.UI.BIxPressUtil
Imports DevExpress.XtraEditors.Repository

''' <summary>
''' Keeps per-instance editing state in fields: the parameter open in the binding popup, the last C#
''' and VB code found, the loaded package and its identity, and a flag that is set while the code
''' itself changes check states or combo selections.
''' </summary>
Public Class SnippetParameterBrowser

#Region "Declarations"

    ''' <summary>
    ''' Used as both the text and the value of the first entry in the variable combo. Selecting it,
    ''' detected through SelectedItem.ToString, opens the new-variable panel, and
    ''' PerformBindingValidation refuses it as a final variable choice.
    ''' </summary>
    Private Const CONST_VARIABLE_ADD As String = "<New Variable>"
    Const CONST_SSIS_SNIPPETS As String = "SSIS Snippets"
    Const CONST_CONTROL_FLOW_SNIPPETS As String = "Control Flow Snippets"
    Const CONST_SCRIPT_SNIPPETS As String = "Script Snippets"
    Const CONST_PACKAGE_SNIPPETS As String = "Package Snippets"
    Const CONST_MY_FAVORITE_SNIPPETS As String = "My Favorite Snippets"
    ''' <summary>
    ''' Placeholder that AddParameterNode writes into a node's ListItem text when the parameter
    ''' still lacks a usable binding; QueryDisplayText recognises it by exact text comparison and
    ''' shows it instead of the value.
    ''' </summary>
    Const CONST_CLICK_NEXT_OR_ENTER_VALUE_HERE As String = "<click next or enter value here>"
    'Image keys of the shared small image list (ControlsHelper.SmallImageList)
    Const CONST_SMALL_PROPERTY_IMAGE As String = ZENMEFEN.Common.ResourceHelper.ICO_PROPERTY
    Const CONST_PROPERTY_IMAGE As String = ZENMEFEN.Common.ResourceHelper.ICO_PROPERTY
    Const CONST_IMAGE_TASK_SMALL As String = ZENMEFEN.Common.ResourceHelper.ICO_TASK
    Const CONST_VARIABLE_IMAGE_SMALL As String = ZENMEFEN.Common.ResourceHelper.ICO_VARIABLE
    Const CONST_IMAGE_CONTROL_FLOW_SMALL As String = ZENMEFEN.Common.ResourceHelper.ICO_CONTROL_FLOW
    'Marks an encrypted password in a parameter value; shown as CONST_PW_ENCRYPTION_CHAR
    Const CONST_PW_ENCRYPTION As String = "[PW]"
    Const CONST_PW_ENCRYPTION_CHAR As String = "*"
    ''' <summary>
    ''' Used only to build masked text: a run of spaces as long as the value is turned into password
    ''' characters.
    ''' </summary>
    Const CONST_STRING_SPACE As String = " "
    ''' <summary>
    ''' Captions for lblObjectName chosen by RefreshBindingControls; the Connection binding uses a
    ''' literal caption there instead.
    ''' </summary>
    Const c_CaptionParameterBindingConnectionProperty As String = "Connection Property"
    Const c_CaptionParameterBindingVariable As String = "SSIS Variable"

    ''' <summary>
    ''' Set while the code itself changes node check states or fills the variable combo, so
    ''' tvParameters_AfterCheckNode skips OnParameterCheck and cmbParaValue_SelectedIndexChanged
    ''' returns early; each setter puts it back to False right after, in a Finally block in
    ''' BindVariableToControl.
    ''' </summary>
    Private m_bSuppressEvents As Boolean
    ''' <summary>
    ''' Last C# and last VB code blocks found by DisplayParameters; they back the two code buttons
    ''' and BindScript, and stay set across reloads until replaced.
    ''' </summary>
    Private m_oCSc As SnippetCode
    Private m_oVBc As SnippetCode
    ''' <summary>
    ''' Parameter being edited in the binding popup, set by QueryPopUp; the binding handlers and
    ''' PerformBindingValidation read it, so they rely on a popup having been opened first.
    ''' </summary>
    Private m_oCurrentParameter As SnippetParameter
    Public ParentWizard As Common.IPackageWizard
    ''' <summary>
    ''' Late-bound package object; members such as Variables, Variables.Contains and Site are
    ''' resolved at run time.
    ''' </summary>
    Public CurrentPackage As Object
    ''' <summary>
    ''' ListItem of the cell whose popup is open; CloseUp updates its Text so the grid shows the new
    ''' binding.
    ''' </summary>
    Public CurrentListItem As Common.ListItem
    ''' <summary>
    ''' Value of the selected package item that was last loaded; LoadPackageIfNotLoaded reloads when
    ''' the selection's value differs from it.
    ''' </summary>
    Private m_sLoadedPackageUniqueID As String
    Private m_oSnippet As SSISCommon.Snippet
    Private m_bShowProperties As Boolean
    Private m_oScriptOutputLanguage As Common.WrapperGlobalDef.enumLanguage
    Private m_oSqlVersion As Common.WrapperGlobalDef.enumSqlVersion
    ''' <summary>
    ''' Outcome of the popup's OK and Cancel buttons. QueryPopUp resets it to Cancel, so CloseUp
    ''' does not accept a popup that is closed any other way.
    ''' </summary>
    Dim _oDialogResult As DialogResult

    ''' <summary>
    ''' Shared across all instances: the constructor registers each new control through a
    ''' WeakReference, so the list does not by itself keep a control alive.
    ''' </summary>
    Shared g_oReferences As New ArrayList

#End Region

#Region "Constructors/Destructors"

    Public Sub New()

        g_oReferences.Add(New WeakReference(Me))

        ' Setup errors are shown in a message box rather than thrown, so the control is still
        ' created when tree setup fails.
        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Both trees use the shared small image list, so the image keys in the constants above
            ' and the checked/unchecked keys resolve against it.
            BIxPressUtil.SetupTreeList(tvParameters, ZENMEFEN.Common.ControlsHelper.SmallImageList, True, True)
            BIxPressUtil.SetupTreeList(tvProperties, ZENMEFEN.Common.ControlsHelper.SmallImageList, True, True)

            ' A variable created from the popup gets no user-chosen data type here;
            ' ShowAddVariable passes the parameter's DataType to SsisVariableEdit1.
            Me.SsisVariableEdit1.cmbNewVarDataType.Enabled = False

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        Finally

        End Try


    End Sub

#End Region

#Region "Properties/Methods for Main Snippet"

    ''' <summary>
    ''' Hidden from the designer and from serialization, so it is only set at run time, for example
    ''' by LoadControls.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Snippet() As SSISCommon.Snippet
        Get
            Return m_oSnippet
        End Get
        Set(ByVal Value As SSISCommon.Snippet)
            m_oSnippet = Value
        End Set
    End Property

    ''' <summary>
    ''' bForce clears both trees so that DisplayParameters rebuilds the parameter tree; without it,
    ''' a parameter tree that is already filled is kept. The properties tree is only cleared here
    ''' and is rebuilt by RefreshProperties.
    ''' </summary>
    Public Sub LoadControls(ByVal bForce As Boolean, ByVal oSnippet As SSISCommon.Snippet, ByVal bShowProperties As Boolean)
        m_bShowProperties = bShowProperties
        Me.Snippet = oSnippet
        If bForce = True Then
            tvParameters.Nodes.Clear()
            tvProperties.Nodes.Clear()
        End If
        Call DisplayParameters(bForce)

    End Sub

    ''' <summary>
    ''' Builds the properties tree under a single root node, nests property lists, tasks, variables
    ''' and event handlers beneath it, and expands everything at the end.
    ''' </summary>
    Private Sub DisplayProperties(ByVal oSnippet As SSISCommon.Snippet)
        Dim oNodeProperties As TreeListNode
        Dim sName As String

        sName = "Properties"
        oNodeProperties = AddTreeListNode(Me.tvProperties, Nothing, "(Properties)", "", sName, sName)
        DisplayPropertiesHelper(oNodeProperties, oSnippet.Properties)
        DisplayTasks(oNodeProperties, oSnippet.Tasks)
        DisplayVariables(oNodeProperties, oSnippet.Variables)
        DisplayEventHandlers(oNodeProperties, oSnippet.EventHandlers)
        oNodeProperties.ExpandAll()

    End Sub

    ''' <summary>
    ''' Adds editable properties only, grouped under a 'Property List' node that is created on the
    ''' first editable property, so a parent with none gets no empty group. Each property node holds
    ''' name and value as its two column values and the SnippetProperty as its tag. Nothing is added
    ''' when the control was loaded with bShowProperties False.
    ''' </summary>
    Private Sub DisplayPropertiesHelper(ByVal oNodeParent As TreeListNode, ByVal oSnippetProperties As Collection(Of SSISCommon.SnippetProperty))
        Dim oProperty As SSISCommon.SnippetProperty
        Dim oChildNode As TreeListNode = Nothing
        Dim bHaveNode As Boolean
        Dim oObjNode As TreeListNode
        If m_bShowProperties = False Then Exit Sub

        bHaveNode = False
        For Each oProperty In oSnippetProperties
            If oProperty.AllowEdit = True Then
                If bHaveNode = False Then
                    oChildNode = AddTreeListNode(Me.tvProperties, oNodeParent, "Property List", "", CONST_SMALL_PROPERTY_IMAGE, CONST_SMALL_PROPERTY_IMAGE)
                    bHaveNode = True
                End If
                oObjNode = AddTreeListNode(Me.tvProperties, oChildNode, New Object() {oProperty.Name, oProperty.Value}, oProperty, CONST_PROPERTY_IMAGE, CONST_PROPERTY_IMAGE)


            End If
        Next oProperty

    End Sub

    ''' <summary>
    ''' Recurses through nested tasks; each task node gets its own properties, variables, child
    ''' tasks and event handlers. The 'Tasks' group node is created on the first task, so an empty
    ''' collection adds nothing.
    ''' </summary>
    Private Sub DisplayTasks(ByVal oNode As TreeListNode, ByVal oSnippetTasks As Collection(Of SSISCommon.SnippetTask))
        Dim oTask As SnippetTask
        Dim oTaskNodeParent As TreeListNode = Nothing
        Dim bHaveTasks As Boolean
        Dim oTaskNode As TreeListNode

        bHaveTasks = False
        For Each oTask In oSnippetTasks
            If bHaveTasks = False Then
                oTaskNodeParent = AddTreeListNode(Me.tvProperties, oNode, "Tasks", "", CONST_SMALL_PROPERTY_IMAGE, CONST_SMALL_PROPERTY_IMAGE)
                bHaveTasks = True
            End If

            oTaskNode = AddTreeListNode(Me.tvProperties, oTaskNodeParent, oTask.Name, oTask, CONST_IMAGE_TASK_SMALL, CONST_IMAGE_TASK_SMALL)

            DisplayPropertiesHelper(oTaskNode, oTask.Properties)
            DisplayVariables(oTaskNode, oTask.Variables)
            DisplayTasks(oTaskNode, oTask.Tasks)
            DisplayEventHandlers(oTaskNode, oTask.EventHandlers)
        Next oTask

    End Sub

    ''' <summary>
    ''' Same lazy-group pattern: the 'Variables' node appears only when at least one variable
    ''' exists, and each variable node carries its editable properties.
    ''' </summary>
    Private Sub DisplayVariables(ByVal oNode As TreeListNode, ByVal oSnippetVariables As Collection(Of SSISCommon.SnippetVariable))
        Dim oVariable As SnippetVariable
        Dim oVarNodeParent As TreeListNode = Nothing
        Dim bHaveVars As Boolean
        Dim oVarNode As TreeListNode

        bHaveVars = False
        For Each oVariable In oSnippetVariables
            If bHaveVars = False Then
                oVarNodeParent = AddTreeListNode(Me.tvProperties, oNode, "Variables", "", CONST_SMALL_PROPERTY_IMAGE, CONST_SMALL_PROPERTY_IMAGE)
                bHaveVars = True
            End If
            oVarNode = AddTreeListNode(Me.tvProperties, oVarNodeParent, oVariable.Name, oVariable, CONST_VARIABLE_IMAGE_SMALL, CONST_VARIABLE_IMAGE_SMALL)
            DisplayPropertiesHelper(oVarNode, oVariable.Properties)
        Next oVariable

    End Sub

    ''' <summary>
    ''' Event handlers recurse back into DisplayTasks and DisplayVariables, so the depth of the tree
    ''' follows the snippet's nesting of handlers and tasks.
    ''' </summary>
    Private Sub DisplayEventHandlers(ByVal oNode As TreeListNode, ByVal oSnippetEventHandlers As Collection(Of SSISCommon.SnippetEventHandler))
        Dim oEventHandler As SnippetEventHandler
        Dim oEventHandlerNodeParent As TreeListNode = Nothing
        Dim bHaveEventHandlers As Boolean
        Dim oEventHandlerNode As TreeListNode

        bHaveEventHandlers = False
        For Each oEventHandler In oSnippetEventHandlers

            If bHaveEventHandlers = False Then
                oEventHandlerNodeParent = AddTreeListNode(Me.tvProperties, oNode, "Event Handlers", "", CONST_SMALL_PROPERTY_IMAGE, CONST_SMALL_PROPERTY_IMAGE)
                bHaveEventHandlers = True
            End If
            oEventHandlerNode = AddTreeListNode(Me.tvProperties, oEventHandlerNodeParent, oEventHandler.Name, oEventHandler, CONST_IMAGE_CONTROL_FLOW_SMALL, CONST_IMAGE_CONTROL_FLOW_SMALL)
            DisplayPropertiesHelper(oEventHandlerNode, oEventHandler.Properties)
            DisplayTasks(oEventHandlerNode, oEventHandler.Tasks)
            DisplayVariables(oEventHandlerNode, oEventHandler.Variables)

        Next oEventHandler

    End Sub

    ''' <summary>
    ''' With bReload False an existing properties tree is kept; otherwise the tree is rebuilt from
    ''' the current Snippet.
    ''' </summary>
    Private Sub RefreshProperties(ByVal bReload As Boolean)
        If tvProperties.Nodes.Count > 0 AndAlso bReload = False Then Exit Sub

        tvProperties.Nodes.Clear()
        Call DisplayProperties(Snippet)

    End Sub

    ''' <summary>
    ''' Builds the parameter tree from the snippet's script tasks and records the C# and VB code
    ''' blocks used by the preview and the code buttons.
    ''' </summary>
    Private Sub DisplayParameters(ByVal bReload As Boolean)
        Dim oTaskBase As SSISCommon.SnippetTask
        Dim oPara As SnippetParameter
        Dim oCodeList As Collection(Of SSISCommon.SnippetCode)
        Dim oScript As SnippetCode
        Dim sScriptType As String
        Dim oProp As SnippetProperty
        Dim oSnippet As SSISCommon.Snippet

        ' Runs even when the tree is already filled, so a changed package selection is picked up
        ' before the early exit below; AddParameterNode and validation look up variables in
        ' CurrentPackage.
        Call LoadPackageIfNotLoaded()
        If tvParameters.Nodes.Count > 0 AndAlso bReload = False Then Exit Sub

        ' The Finally block ends the unbound load on every path, including the Exit Sub taken when
        ' no snippet is set.
        Try

            '' Get all parameters
            Me.tvParameters.BeginUnboundLoad()
            Me.tvParameters.Nodes.Clear()
            oSnippet = Snippet
            If oSnippet Is Nothing Then Exit Sub
            cmdCSCode.Enabled = True
            cmdVBCode.Enabled = True
            ' only Script tasks can have parameters, and the parameters are defined in the script
            For Each oTaskBase In oSnippet.ScriptTasks
                For Each oProp In oTaskBase.Properties
                    ' Script code is stored in a task property named SCRIPTTASK, matched without
                    ' regard to case, whose value is a collection of SnippetCode blocks.
                    If oProp.Name.ToUpper = "SCRIPTTASK" Then
                        oCodeList = CType(oProp.Value, Global.System.Collections.ObjectModel.Collection(Of SSISCommon.SnippetCode))
                        If Not oCodeList Is Nothing AndAlso oCodeList.Count > 0 Then
                            ' Each code block is sorted by language, and anything not C# counts as
                            ' VB. When several blocks share a language, the last one wins.
                            For Each oScript In oCodeList
                                If oScript.Language = Common.WrapperGlobalDef.enumLanguage.CS Then
                                    sScriptType = "CSCode"
                                    m_oCSc = oScript
                                Else
                                    sScriptType = "VBCode"
                                    m_oVBc = oScript
                                End If
                            Next oScript
                            ' A language button is shown only when that language's code exists;
                            ' when only one language exists, its button stays visible but
                            ' disabled.
                            cmdCSCode.Visible = m_oCSc IsNot Nothing
                            cmdVBCode.Visible = m_oVBc IsNot Nothing

                            If Not m_oCSc Is Nothing AndAlso m_oVBc Is Nothing Then cmdCSCode.Enabled = False
                            If m_oCSc Is Nothing AndAlso Not m_oVBc Is Nothing Then cmdVBCode.Enabled = False
                            If chkPreviewCode.Checked = True Then
                                Call BindScript()
                            End If
                            ' Parameters come only from the first code block; for example, with a
                            ' C# block listed before a VB block, only the C# block's parameters
                            ' are added.
                            oScript = oCodeList(0)

                            If Not oScript.Parameters Is Nothing AndAlso oScript.Parameters.Count > 0 Then
                                For Each oPara In oScript.Parameters
                                    Call AddParameterNode(Me.tvParameters, oPara)
                                Next oPara

                            End If

                        End If
                    End If
                Next oProp

            Next oTaskBase


        Catch ex As Exception
            Throw ex
        Finally
            Me.tvParameters.EndUnboundLoad()
        End Try


    End Sub

    ''' <summary>
    ''' Builds one top-level node per parameter. The column values are, in order: name, direction,
    ''' binding type as an integer, a ListItem whose Text is the display value and whose Value is
    ''' the parameter, the description, and the enabled flag as text. Connection and
    ''' connection-property bindings display the bound object name; other bindings display the
    ''' value.
    ''' </summary>
    Public Sub AddParameterNode(ByVal tv As TreeList, ByVal oPara As SnippetParameter)
        Dim sVal As String

        sVal = Nothing
        If oPara.BindingType = enumSnippetParameterBindingType.ConnectionProperty OrElse oPara.BindingType = enumSnippetParameterBindingType.Connection Then
            sVal = oPara.BoundObjectName
        ElseIf oPara.BindingType = enumSnippetParameterBindingType.Variable Then
            sVal = CType(oPara.Value, String)
        Else
            sVal = CType(oPara.Value, String)
        End If

        Dim sName As String = oPara.Name

        Dim iBindingType As Integer = CInt(oPara.BindingType)

        Dim sPropertyDescription, bEnabled, sDirection As String
        Dim oListItem As Common.ListItem


        oListItem = New Common.ListItem(sVal, oPara)
        sPropertyDescription = oPara.Description
        bEnabled = CStr(oPara.Enabled)
        sDirection = oPara.Direction.ToString
        Dim oNodeData() As Object
        oNodeData = New Object() {sName, sDirection, iBindingType, oListItem, sPropertyDescription, bEnabled}

        ' A variable binding without a name defaults to the parameter's own name, so a parameter
        ' 'FileName' first looks for a variable 'FileName'.
        If oPara.BindingType = enumSnippetParameterBindingType.Variable AndAlso String.IsNullOrEmpty(oPara.BoundObjectName) Then
            oPara.BoundObjectName = oPara.Name
        End If
        If oPara.Enabled = True Then
            Dim iIndex As Integer = colParaVal.AbsoluteIndex

            ' AndAlso binds tighter than OrElse, so the placeholder is used when a variable
            ' binding names a variable that is not in the package, when the value is Nothing and
            ' blank is not allowed, or when the binding is Unknown. Disabled parameters keep their
            ' real text.
            If oPara.BindingType = enumSnippetParameterBindingType.Variable AndAlso _
                CurrentPackage.Variables.Contains(oPara.BoundObjectName) = False OrElse _
                    (oPara.Value Is Nothing AndAlso Not oPara.AllowBlank) OrElse _
                    oPara.BindingType = enumSnippetParameterBindingType.Unknown Then
                oListItem.Text = CONST_CLICK_NEXT_OR_ENTER_VALUE_HERE
            End If
        End If


        ' Create a new node in treeview
        Dim sImageKey As String
        Dim oTVNode As TreeListNode
        ' The node's image and check box both mirror Enabled; OnNodeCheckStateChange keeps them in
        ' step afterwards.
        If oPara.Enabled = False Then
            sImageKey = Common.ControlsHelper.CONST_UNCHECKED_IMAGE_KEY
            oTVNode = BIxPressUtil.AddTreeListNode(tv, Nothing, oNodeData, oPara, sImageKey, sImageKey)
            oTVNode.Checked = False
        Else
            sImageKey = Common.ControlsHelper.CONST_CHECKED_IMAGE_KEY
            oTVNode = BIxPressUtil.AddTreeListNode(tv, Nothing, oNodeData, oPara, sImageKey, sImageKey)
            oTVNode.Checked = True
        End If

        ' Back-link from parameter to node; EnableDisableDependents and QueryDisplayText use it to
        ' reach the grid row from a parameter.
        oPara.Tag = oTVNode

    End Sub


    ''' <summary>
    ''' Selects which stored code block BindScript previews; it does not affect which parameters are
    ''' listed.
    ''' </summary>
    Public Property ScriptLanguage() As Common.WrapperGlobalDef.enumLanguage
        Get
            Return m_oScriptOutputLanguage
        End Get
        Set(ByVal Value As Common.WrapperGlobalDef.enumLanguage)
            m_oScriptOutputLanguage = Value
        End Set
    End Property
    ''' <summary>
    ''' Works in two passes. The first gathers enabled variable-bound parameters whose variable is
    ''' not in the package and offers to create them; after that dialog the parameter tree is
    ''' rebuilt, and Cancel returns False. The second pass collects one error line per problem, and
    ''' all errors are shown together with a False result.
    ''' </summary>
    Public Function ValidateParameters() As Boolean
        Dim oNode As TreeListNode
        Dim oPara As SnippetParameter
        Dim sErr, sWarn As String
        Dim oInvalidList As ArrayList
        Dim oAddVariableForm As frmAddVariableList
        Dim oResult As DialogResult
        Dim bDependentEnabled As Boolean
        Dim bDependentShouldBeEnabled As Boolean
        Dim bIsError As Boolean


        sErr = ""
        sWarn = ""
        oInvalidList = New ArrayList

        ' Only top-level nodes are checked, which matches AddParameterNode adding every parameter
        ' without a parent.
        For Each oNode In tvParameters.Nodes
            oPara = CType(oNode.Tag, SnippetParameter)
            If Not oPara Is Nothing AndAlso oPara.Enabled = True Then
                If oPara.BindingType = enumSnippetParameterBindingType.Variable Then

                    If String.IsNullOrEmpty(oPara.BoundObjectName) Then
                        oPara.BoundObjectName = oPara.Name
                    End If
                    If CurrentPackage.Variables.Contains(oPara.BoundObjectName) = False Then
                        oInvalidList.Add(oPara)
                    End If
                End If
            End If
        Next oNode

        If oInvalidList.Count > 0 Then
            oAddVariableForm = New frmAddVariableList
            oAddVariableForm.SetValues(oInvalidList, CurrentPackage, Me.ParentWizard.Engine.SSISToolsInstance)
            oResult = oAddVariableForm.ShowDialog()
            ' Rebuilding replaces the nodes, so the second pass below reads the parameters as they
            ' are after the dialog.
            Call DisplayParameters(True)
            If oResult = DialogResult.Cancel Then Return False
        End If

        For Each oNode In tvParameters.Nodes
            oPara = CType(oNode.Tag, SnippetParameter)
            If Not oPara Is Nothing AndAlso oPara.Enabled = True Then
                ' For bound types an empty bound name is reported, and a variable name the package
                ' lacks is reported too. A connection-info or variable binding that does not allow
                ' blank also needs a non-empty value.
                If oPara.BindingType = enumSnippetParameterBindingType.ConnectionProperty OrElse _
                        oPara.BindingType = enumSnippetParameterBindingType.Connection OrElse _
                        oPara.BindingType = enumSnippetParameterBindingType.Variable Then

                    If String.IsNullOrEmpty(oPara.BoundObjectName) Then
                        sErr &= ControlChars.NewLine & "-" & oPara.Name & " needs a value."
                    ElseIf oPara.BindingType = enumSnippetParameterBindingType.Variable Then
                        If CurrentPackage.Variables.Contains(oPara.BoundObjectName) = False Then
                            sErr = sErr & ControlChars.NewLine & "-" & oPara.Name & " is bound to a missing variable: " & oPara.BoundObjectName & "."
                        End If
                    End If

                    If (oPara.BindingType = enumSnippetParameterBindingType.Connection OrElse oPara.BindingType = enumSnippetParameterBindingType.Variable) _
                            AndAlso Not oPara.AllowBlank AndAlso String.IsNullOrEmpty(CStr(oPara.Value)) Then
                        sErr &= ControlChars.NewLine & "-" & oPara.Name & " needs a value."
                    End If

                ElseIf oPara.BindingType = enumSnippetParameterBindingType.Constant Then
                    If Not oPara.AllowBlank AndAlso String.IsNullOrEmpty(CStr(oPara.Value)) Then
                        sErr &= ControlChars.NewLine & "-" & oPara.Name & " needs a value."
                    End If
                End If

                ' An enabled parameter left with the Unknown binding counts as having no value.
                If oPara.Enabled = True AndAlso oPara.BindingType = enumSnippetParameterBindingType.Unknown Then
                    sErr &= ControlChars.NewLine & "-" & oPara.Name & " needs a value."
                End If

                ' Runs on the value of every enabled parameter; a Nothing value always passes
                ' DoValidateParameter, so empty values are caught only by the checks above.
                If Not DoValidateParameter(oPara, oPara.Value) Then
                    If String.IsNullOrEmpty(oPara.ValidationErrorMessage) Then
                        sErr &= ControlChars.NewLine & "-" & oPara.Name & " has an invalid value."
                    Else
                        sErr = sErr & ControlChars.NewLine & "-" & oPara.Name & ": " & oPara.ValidationErrorMessage & CONST_PW_ENCRYPTION
                    End If
                End If
            Else
                ' A disabled parameter is an error unless it is optional, or unless it depends on
                ' another parameter and its check state matches what
                ' CheckStateBasedOnParentParameter expects. For example, a required 'Port'
                ' depending on 'UseSSL(Optional)' with UseSSL enabled is expected to be enabled,
                ' so leaving it unchecked is reported.
                bIsError = True
                If Not String.IsNullOrEmpty(oPara.DependsOn) Then
                    bDependentEnabled = GetParameterByName(oPara.DependsOn).Enabled
                    bDependentShouldBeEnabled = CheckStateBasedOnParentParameter(oPara)
                    If oNode.Checked = bDependentShouldBeEnabled Then bIsError = False
                End If
                If Not oPara Is Nothing AndAlso oPara.Enabled = False AndAlso oPara.IsOptional = False AndAlso bIsError = True Then
                    sErr &= ControlChars.NewLine & "-" & oPara.Name & " needs to be enabled."
                End If
            End If
        Next oNode

        ' Success needs an empty error text; a non-empty warning text turns into a Yes/No/Cancel
        ' prompt where only Yes returns True.
        If String.IsNullOrEmpty(sErr) Then
            If String.IsNullOrEmpty(sWarn) Then Return True

            If BIxPressUtil.ShowMessage("Missing SSIS variable(s) for the following parameter(s): " & ControlChars.NewLine & sWarn, _
                         "New Variable Needed", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Return True

            Else
                Return False
            End If
        End If


        BIxPressUtil.ShowErrorMessage(sErr, False, "Parameter(s) need to be enabled:")
        Return False

    End Function

    Public Property Version() As Common.WrapperGlobalDef.enumSqlVersion
        Get
            Return m_oSqlVersion
        End Get
        Set(ByVal Value As Common.WrapperGlobalDef.enumSqlVersion)
            m_oSqlVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows code only when a block exists for ScriptLanguage; otherwise the preview is left as it
    ''' is.
    ''' </summary>
    Private Sub BindScript()
        Dim oLanguage As Common.WrapperGlobalDef.enumLanguage

        oLanguage = ScriptLanguage()
        If oLanguage = ZENMEFEN.Common.WrapperGlobalDef.enumLanguage.CS AndAlso Not m_oCSc Is Nothing Then
            DisplayCode(m_oCSc)
        ElseIf oLanguage = ZENMEFEN.Common.WrapperGlobalDef.enumLanguage.VBNET AndAlso Not m_oVBc Is Nothing Then
            DisplayCode(m_oVBc)
        End If

    End Sub


#End Region

#Region "Properties/Methods for Parameters"

    ''' <summary>
    ''' OnNodeCheckStateChange runs first on every check change, so Enabled and the image stay in
    ''' sync even while events are suppressed; the dependency rules in OnParameterCheck run only
    ''' when the flag is clear. Errors are swallowed.
    ''' </summary>
    Private Sub tvParameters_AfterCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles tvParameters.AfterCheckNode
        Try
            Call OnNodeCheckStateChange(e.Node)
            If m_bSuppressEvents = True Then Exit Sub
            Call OnParameterCheck(e.Node)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When end-user check/uncheck a parameter in Parameter grid
    ''' </summary>
    ''' <param name="oNode"></param>
    ''' <remarks></remarks>
    Public Sub OnParameterCheck(ByVal oNode As TreeListNode)
        Dim oPara As SnippetParameter
        Dim bDependentEnabled As Boolean
        Dim bDependentShouldBeEnabled As Boolean
        Dim bExpectedDependentState As Boolean

        oPara = CType(oNode.Tag, SnippetParameter)
        If Not oPara Is Nothing Then
            bExpectedDependentState = True
            ' If this parameter depends on another, its check state must equal the state
            ' CheckStateBasedOnParentParameter derives. A mismatch is explained and reverted, with
            ' events suppressed so the revert does not re-enter this method.
            If Not String.IsNullOrEmpty(oPara.DependsOn) Then
                bDependentEnabled = GetParameterByName(oPara.DependsOn).Enabled
                bDependentShouldBeEnabled = CheckStateBasedOnParentParameter(oPara)
                If oNode.Checked <> bDependentShouldBeEnabled Then
                    BIxPressUtil.ShowMessage("The snippet parameter " & IIf(oNode.Checked = True, "enables", "disables") & " " & oPara.Name _
                            & " which depends on " _
                            & GetCleanParaName(oPara.DependsOn) _
                            & " which is needed to be " & IIf(bDependentEnabled, "enabled", "disabled"), _
                    "Dependent Parameter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    m_bSuppressEvents = True
                    SetNodeState(bDependentShouldBeEnabled, oNode)
                    m_bSuppressEvents = False
                    ' After a forced revert the 'cannot be disabled' check is skipped, so only one
                    ' message is shown.
                    bExpectedDependentState = False
                End If
            End If
            ' Cascades the new state to every listed dependent through SetNodeState.
            If Not oPara.Dependents Is Nothing Then EnableDisableDependents(oPara)
            ' A required parameter cannot be unchecked unless the dependency check above just
            ' reverted it; its check is restored at once.
            If oNode.Checked = False AndAlso oPara.IsOptional = False AndAlso bExpectedDependentState Then
                BIxPressUtil.ShowErrorMessage(oPara.Name & " cannot be disabled.")
                m_bSuppressEvents = True
                SetNodeState(True, oNode)
                m_bSuppressEvents = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' When the check state is changed in the Parameter grid (usually programmatically reason)
    ''' </summary>
    ''' <param name="oNode"></param>
    ''' <remarks></remarks>
    Public Sub OnNodeCheckStateChange(ByVal oNode As TreeListNode)
        Dim oPara As SnippetParameter
        Dim iColIndex As Integer
        oPara = CType(oNode.Tag, SnippetParameter)
        If oPara Is Nothing Then Exit Sub
        ' The enabled column, the parameter's Enabled flag and the image all follow oNode.Checked;
        ' images are looked up by key in the tree's select image list.
        iColIndex = colEnabled.AbsoluteIndex
        oNode.SetValue(iColIndex, oNode.Checked)

        If oNode.Checked = True Then
            oPara.Enabled = True
            oNode.ImageIndex = Common.ControlsHelper.GetImageIndexFromKey(CType(tvParameters.SelectImageList, ImageList), Common.ControlsHelper.CONST_CHECKED_IMAGE_KEY)
            oNode.SelectImageIndex = oNode.ImageIndex
        Else
            oPara.Enabled = False
            oNode.ImageIndex = Common.ControlsHelper.GetImageIndexFromKey(CType(tvParameters.SelectImageList, ImageList), Common.ControlsHelper.CONST_UNCHECKED_IMAGE_KEY)
            oNode.SelectImageIndex = oNode.ImageIndex
        End If

    End Sub

    ''' <summary>
    ''' Sets the enabled column and the check box, then syncs the parameter and image directly.
    ''' Callers set m_bSuppressEvents around it when they need the dependency rules skipped.
    ''' </summary>
    Public Sub SetNodeState(ByVal bChecked As Boolean, ByVal oNode As TreeListNode)
        Dim iIndex As Integer
        iIndex = colEnabled.AbsoluteIndex
        oNode.SetValue(iIndex, bChecked)
        oNode.Checked = bChecked
        OnNodeCheckStateChange(oNode)

    End Sub

    ''' <summary>
    ''' Strips the '(Optional)' and '(Required)' markers wherever they appear; for example,
    ''' 'Port(Optional)' becomes 'Port'. Null or empty input comes back unchanged.
    ''' </summary>
    Public Function GetCleanParaName(ByVal s As String) As String
        If String.IsNullOrEmpty(s) Then Return s
        Return s.Replace("(Optional)", "").Replace("(Required)", "")

    End Function

    ''' <summary>
    ''' True only when the text ends with '(Optional)'; 'Port(Required)', plain 'Port' and null or
    ''' empty input all give False.
    ''' </summary>
    Public Function GetParaFlag(ByVal s As String) As Boolean
        If String.IsNullOrEmpty(s) Then Return False
        If CType(s, String).EndsWith("(Optional)") Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Searches the top-level nodes for an exact, case-sensitive match on the cleaned name and
    ''' throws when none matches, so an unknown DependsOn or Dependents entry raises an exception.
    ''' </summary>
    Public Function GetParameterByName(ByVal sParaName As String) As SnippetParameter
        Dim oNode As TreeListNode
        Dim oPara As SnippetParameter

        sParaName = GetCleanParaName(sParaName)
        For Each oNode In tvParameters.Nodes
            oPara = CType(oNode.Tag, SnippetParameter)
            If oPara.Name = sParaName Then
                Return oPara
            End If
        Next oNode

        Throw New Exception(sParaName & " does not exist.")
    End Function

    ''' <summary>
    ''' Each Dependents entry is a parameter name with an optional marker. An '(Optional)' entry
    ''' follows the parent's Enabled state, and any other entry takes the opposite. For example,
    ''' with the parent enabled, 'Port(Optional)' is checked and 'Proxy(Required)' is unchecked.
    ''' </summary>
    Public Function EnableDisableDependents(ByVal oParaPrent As SnippetParameter) As Boolean
        Dim s, sName As String
        Dim bFlag As Boolean
        Dim bEnabled As Boolean
        Dim oPara As SnippetParameter
        Dim oChildNode As TreeListNode

        For Each s In oParaPrent.Dependents
            sName = GetCleanParaName(s)
            oPara = GetParameterByName(sName)
            bEnabled = oPara.Enabled
            bFlag = GetParaFlag(s)
            oChildNode = CType(oPara.Tag, TreeListNode)
            If bFlag = False Then
                Call SetNodeState(Not oParaPrent.Enabled, oChildNode)
            Else
                Call SetNodeState(oParaPrent.Enabled, oChildNode)
            End If

        Next s

    End Function

    ''' <summary>
    ''' Returns the state the parameter should have given its DependsOn entry: True when the
    ''' presence of the '(Optional)' marker matches the parent's Enabled flag. For example,
    ''' 'Host(Optional)' with Host enabled gives True, and plain 'Host' with Host enabled gives
    ''' False, which agrees with how EnableDisableDependents sets dependents.
    ''' </summary>
    Public Function CheckStateBasedOnParentParameter(ByVal oParaToValidate As SnippetParameter) As Boolean
        Dim bFlag As Boolean
        Dim sCleanName As String
        Dim bExpected As Boolean

        bFlag = GetParaFlag(oParaToValidate.DependsOn)
        sCleanName = GetCleanParaName(oParaToValidate.DependsOn)
        bExpected = GetParameterByName(sCleanName).Enabled
        ' Case bExpected compares bFlag with bExpected at run time, so the result is simply bFlag
        ' = bExpected.
        Select Case bFlag
            Case bExpected
                Return True
            Case Else
                Return False
        End Select

    End Function

#Region "Script Property Tab"
    ''' <summary>
    ''' Shows the focused parameter's description in txtParaDesc; errors are shown as messages.
    ''' </summary>
    Private Sub tvParameters_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvParameters.FocusedNodeChanged
        Dim oPara As SnippetParameter
        Try
            If e.Node Is Nothing Then
                Exit Sub
            End If
            oPara = CType(e.Node.Tag, SnippetParameter)

            If TypeOf e.Node.Tag Is SnippetParameter Then
                oPara = CType(e.Node.Tag, SnippetParameter)
                txtParaDesc.Text = oPara.Description
            End If

        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Plain text goes into txtScript. With color coding on, the code is rendered to HTML, written
    ''' to a file under the application path that is overwritten on each call, and loaded into
    ''' WebBrowser1. GetHTMLText receives 2 for VB.NET code and 3 for any other language.
    ''' </summary>
    Private Sub DisplayCode(ByVal oScript As SnippetCode)
        Dim sScriptCode As String

        If oScript Is Nothing Then
            Exit Sub
        End If

        sScriptCode = oScript.GetSourceCode(True)

        If chkEnableColorCoding.Checked Then
            Dim oColorCode As ColorCode
            oColorCode = New ColorCode(My.Resources.ColorCodeRegExFILE, My.Resources.ColorCodeDefinitionFILELbl1, My.Resources.ColorCodeDefinitionFILELbl1)
            Dim sPath As String = IO.Path.Combine(Common.FileFodersHelper.AppPath, My.Resources.ColorCodeHTML_File)
            If oScript.Language = Common.WrapperGlobalDef.enumLanguage.VBNET Then
                IO.File.WriteAllText(sPath, "<HTML><STYLE TYPE=" & Chr(34) & "text/css" & Chr(34) & ">" & My.Resources.ColorCodeCSS & "</STYLE><BODY>" & oColorCode.GetHTMLText(sScriptCode, 2) & "</BODY></HTML>")
            Else
                IO.File.WriteAllText(sPath, "<HTML><STYLE TYPE=" & Chr(34) & "text/css" & Chr(34) & ">" & My.Resources.ColorCodeCSS & "</STYLE><BODY>" & oColorCode.GetHTMLText(sScriptCode, 3) & "</BODY></HTML>")

            End If
            Me.WebBrowser1.Navigate(sPath)
        Else
            Me.txtScript.Text = sScriptCode
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Only swaps which view is visible; the newly visible view keeps whatever was last written to
    ''' it until code is displayed again.
    ''' </summary>
    Private Sub chkEnableColorCoding_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableColorCoding.CheckedChanged
        Try
            If chkEnableColorCoding.Checked = True Then
                Me.WebBrowser1.Visible = True
                Me.txtScript.Visible = False
            Else
                Me.WebBrowser1.Visible = False
                Me.txtScript.Visible = True
            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Re-renders the preview for the current ScriptLanguage, which picks up a changed color-coding
    ''' setting.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            Call BindScript()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the C# block whatever ScriptLanguage is; does nothing when no C# block was found.
    ''' </summary>
    Private Sub cmdCSCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCSCode.Click
        Try
            Me.DisplayCode(m_oCSc)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdVBCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVBCode.Click
        Try
            Me.DisplayCode(m_oVBc)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

#Region "Param Context Menu"

    ''' <summary>
    ''' Copies the text of the browser's active element, so it draws on the color-coded view;
    ''' failures are shown as messages.
    ''' </summary>
    Private Sub CopyAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyAllToolStripMenuItem.Click
        Try
            Clipboard.SetText(WebBrowser1.Document.ActiveElement.InnerText)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try

    End Sub


#End Region

#Region "Parameter Binding"


    ''' <summary>
    ''' OwnerEdit is the editor currently hosting the popup container and is Nothing when no popup
    ''' is open; cancelling and closing lead CloseUp to reject or commit the edit.
    ''' </summary>
    Private Sub CancelPopup()
        If Me.PopupContainerControl1.OwnerEdit IsNot Nothing Then
            CType(Me.PopupContainerControl1.OwnerEdit, PopupBaseEdit).CancelPopup()
        End If
    End Sub
    Private Sub ClosePopup()
        If Me.PopupContainerControl1.OwnerEdit IsNot Nothing Then
            CType(Me.PopupContainerControl1.OwnerEdit, PopupBaseEdit).ClosePopup()
        End If
    End Sub
    ''' <summary>
    ''' Marks the result OK before closing, so QueryCloseUp runs validation and CloseUp commits the
    ''' values.
    ''' </summary>
    Private Sub cmdPopupEditOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPopupEditOK.Click

        Try
            _oDialogResult = DialogResult.OK
            Call ClosePopup()

        Catch
        End Try
    End Sub


    Private Sub cmdPopupEditCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPopupEditCancel.Click

        Try
            _oDialogResult = DialogResult.Cancel
            Call CancelPopup()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rejects the edit when Cancel was pressed, when the popup closed immediately or by cancel, or
    ''' when validation fails. Otherwise it stores the chosen binding type and, for that type, the
    ''' value or bound name on the parameter. Connection and variable bindings also write the edited
    ''' value into the package, and the cell's ListItem text follows the new value or name.
    ''' </summary>
    Private Sub RepositoryItemPopupContainerEdit1_CloseUp(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles RepositoryItemPopupContainerEdit1.CloseUp
        Try

            If _oDialogResult = DialogResult.Cancel OrElse _
                    e.CloseMode = PopupCloseMode.Immediate OrElse e.CloseMode = PopupCloseMode.Cancel Then
                e.AcceptValue = False
                Exit Sub
            End If
            If Not PerformBindingValidation() Then
                e.AcceptValue = False
                Exit Sub
            End If

            ' define binding type
            m_oCurrentParameter.BindingType = CType(Me.cmbParaType.EditValue, SSISCommon.enumSnippetParameterBindingType)

            If m_oCurrentParameter.BindingType = enumSnippetParameterBindingType.Constant Then
                m_oCurrentParameter.Value = Me.ValueEditConst.GetValue

            ElseIf m_oCurrentParameter.BindingType = enumSnippetParameterBindingType.ConnectionProperty Then
                m_oCurrentParameter.BoundObjectName = CType(Me.cmbParaValue.EditValue, String)
                If Not Me.CurrentListItem Is Nothing Then Me.CurrentListItem.Text = m_oCurrentParameter.BoundObjectName

            ElseIf m_oCurrentParameter.BindingType = enumSnippetParameterBindingType.Connection Then
                m_oCurrentParameter.BoundObjectName = CType(Me.cmbParaValue.EditValue, String)
                ' Errors from saving the package value are ignored here, so the binding is kept
                ' even if the write fails.
                Try
                    Call SaveConnectionPropertyValue()
                Catch
                End Try

                If Not Me.CurrentListItem Is Nothing Then Me.CurrentListItem.Text = CType(m_oCurrentParameter.Value, String)

            ElseIf m_oCurrentParameter.BindingType = enumSnippetParameterBindingType.Variable Then

                m_oCurrentParameter.BoundObjectName = CType(Me.cmbParaValue.EditValue, String)
                Try
                    Call SaveVariableValue()
                Catch
                End Try
                If Not Me.CurrentListItem Is Nothing Then Me.CurrentListItem.Text = CType(m_oCurrentParameter.Value, String)

            ElseIf m_oCurrentParameter.BindingType = enumSnippetParameterBindingType.Unknown Then
                ' 'No Value' clears both the bound name and the value.
                m_oCurrentParameter.BoundObjectName = Nothing
                m_oCurrentParameter.Value = Nothing
            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Resolves a connection property path against the package; any failure gives Nothing, which
    ''' the value editor then receives.
    ''' </summary>
    Public Function GetConnectionProperty(ByVal sProperyPath As String) As Object
        Dim oVal As Object
        Try
            oVal = Me.ParentWizard.Engine.SSISToolsInstance.GetPropertyValueFromPath(CurrentPackage, sProperyPath)

        Catch ex As Exception
            oVal = Nothing
        End Try

        Return oVal
    End Function
    ''' <summary>
    ''' Writes only to a variable that already exists; errors are ignored.
    ''' </summary>
    Public Sub SetVariableValue(ByVal sVarName As String, ByVal oVal As Object)
        Try
            If CurrentPackage.Variables.Contains(sVarName) Then
                CurrentPackage.Variables(sVarName).Value = oVal
            End If

        Catch ex As Exception
        End Try

    End Sub
    Public Sub SetConnectionPropertyValue(ByVal sProperyPath As String, ByVal oVal As Object)
        Try
            Me.ParentWizard.Engine.SSISToolsInstance.SetPropertyValueFromPath(CurrentPackage, sProperyPath, oVal)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the popup open on OK while validation fails, with the error texts shown on the inputs.
    ''' </summary>
    Private Sub RepositoryItemPopupContainerEdit1_QueryCloseUp(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RepositoryItemPopupContainerEdit1.QueryCloseUp
        Try

            If _oDialogResult = DialogResult.OK AndAlso Not PerformBindingValidation() Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Decides the text in the value cell. The placeholder wins first. Next, a PasswordChar masks
    ''' the whole value, so 'abc' with '*' shows '***'. Then connection properties show their bound
    ''' name, and other values are shown with any '[PW]' marker replaced by '*'. The handler also
    ''' writes the parameter's binding type back into the binding type column when the two differ.
    ''' </summary>
    Private Sub RepositoryItemPopupContainerEdit1_QueryDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.QueryDisplayTextEventArgs) Handles RepositoryItemPopupContainerEdit1.QueryDisplayText
        Dim oListItem As Common.ListItem
        Dim oPara As SnippetParameter
        Dim bPasswordApplied As Boolean
        Dim oNodeParent As TreeListNode
        Dim iCol As Integer
        Dim oEditorBindingType As enumSnippetParameterBindingType


        Try
            oListItem = Nothing
            If Not e.EditValue Is Nothing AndAlso TypeOf e.EditValue Is Common.ListItem Then
                oListItem = CType(e.EditValue, Common.ListItem)
            Else
                Exit Sub
            End If

            oPara = CType(oListItem.Value, SnippetParameter)

            If Not oPara Is Nothing Then
                If oListItem.Text = CONST_CLICK_NEXT_OR_ENTER_VALUE_HERE Then
                    e.DisplayText = CONST_CLICK_NEXT_OR_ENTER_VALUE_HERE
                Else
                    If Not String.IsNullOrEmpty(CType(oPara.Value, String)) AndAlso oPara.Value.ToString.IndexOf(CONST_PW_ENCRYPTION) >= 0 Then
                        bPasswordApplied = True
                    End If

                    If Not String.IsNullOrEmpty(oPara.PasswordChar) Then
                        If Not String.IsNullOrEmpty(CType(oPara.Value, String)) Then
                            e.DisplayText = Space(oPara.Value.ToString.Length).Replace(CONST_STRING_SPACE, oPara.PasswordChar)
                        Else
                            e.DisplayText = ""
                        End If
                    Else
                        If oPara.BindingType = enumSnippetParameterBindingType.ConnectionProperty Then
                            e.DisplayText = oPara.BoundObjectName
                        Else
                            If bPasswordApplied Then
                                e.DisplayText = oPara.Value.ToString.Replace(CONST_PW_ENCRYPTION, CONST_PW_ENCRYPTION_CHAR)
                            Else
                                e.DisplayText = CType(oPara.Value, String)
                            End If
                        End If
                    End If

                End If

                ' The binding type column is kept in step here because CloseUp changes BindingType
                ' on the parameter only.
                If Not oPara.Tag Is Nothing AndAlso TypeOf oPara.Tag Is TreeListNode Then
                    oNodeParent = CType(oPara.Tag, TreeListNode)
                    iCol = colBindingType.AbsoluteIndex
                    oEditorBindingType = CType(oNodeParent.GetValue(iCol), enumSnippetParameterBindingType)
                    If Not oEditorBindingType = oPara.BindingType Then
                        oNodeParent.SetValue(iCol, CInt(oPara.BindingType))
                    End If

                End If
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Before the popup opens, records the cell's ListItem and parameter, resets the dialog result
    ''' to Cancel and rebuilds the binding-type combo. For a cell without a ListItem,
    ''' CurrentListItem is cleared and nothing is bound.
    ''' </summary>
    Private Sub RepositoryItemPopupContainerEdit1_QueryPopUp(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RepositoryItemPopupContainerEdit1.QueryPopUp
        Dim oPopupEdit As PopupContainerEdit
        Dim oPara As SnippetParameter
        Dim oListItem As Common.ListItem

        Try
            oListItem = Nothing
            oPopupEdit = CType(sender, PopupContainerEdit)

            If Not oPopupEdit.EditValue Is Nothing AndAlso TypeOf oPopupEdit.EditValue Is Common.ListItem Then
                oListItem = CType(oPopupEdit.EditValue, Common.ListItem)
                Me.CurrentListItem = oListItem
            Else
                Me.CurrentListItem = Nothing
                Exit Sub
            End If
            _oDialogResult = DialogResult.Cancel
            oPara = CType(oListItem.Value, SnippetParameter)
            If Not oPara Is Nothing Then
                m_oCurrentParameter = oPara
                BindBindingControl(oPara, Me.cmbParaType)

            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the popup's inputs for the chosen binding type and sets the matching ErrorText. A
    ''' constant needs a value unless blank is allowed. A connection property needs a selected
    ''' connection, and a variable needs a real variable rather than '&lt;New Variable&gt;'.
    ''' Connection info needs a selected path starting with 'GlobalVariables.Connections', compared
    ''' without regard to case.
    ''' </summary>
    Private Function PerformBindingValidation() As Boolean
        Dim oBindingType As enumSnippetParameterBindingType

        oBindingType = CType(Me.cmbParaType.EditValue, SSISCommon.enumSnippetParameterBindingType)
        If oBindingType = enumSnippetParameterBindingType.Constant AndAlso Not m_oCurrentParameter.AllowBlank Then
            If Me.ValueEditConst.GetValue Is Nothing Then
                Me.ValueEditConst.ErrorText = "Please enter value for " & m_oCurrentParameter.Name
                Return False
            Else
                Me.ValueEditConst.ErrorText = ""
            End If

        ElseIf oBindingType <> enumSnippetParameterBindingType.Unknown Then

            If oBindingType = enumSnippetParameterBindingType.ConnectionProperty AndAlso Me.cmbParaValue.SelectedItem Is Nothing Then
                cmbParaValue.ErrorText = "Please choose a connection for this parameter."
                Return False
            ElseIf oBindingType = enumSnippetParameterBindingType.Variable AndAlso (Me.cmbParaValue.SelectedItem Is Nothing OrElse Me.cmbParaValue.SelectedItem.ToString = CONST_VARIABLE_ADD) Then
                cmbParaValue.ErrorText = "Please enter/choose SSIS variable name."
                Return False

            ElseIf oBindingType = enumSnippetParameterBindingType.Connection Then

                If Me.cmbParaValue.SelectedItem Is Nothing Then
                    cmbParaValue.ErrorText = "Please enter/choose a connection property path (ex: GlobalVariables.Connections.[SMTP Connection Manager].Properties[""SmtpServer""])."
                    Return False
                ElseIf Not cmbParaValue.EditValue.ToString.ToUpper.StartsWith("GLOBALVARIABLES.CONNECTIONS") Then
                    cmbParaValue.ErrorText = "Connection property path should be in the following format: ex: GlobalVariables.Connections.[SMTP Connection Manager].Properties[""SmtpServer""]"
                    Return False
                End If

            ElseIf oBindingType = enumSnippetParameterBindingType.Unknown Then
                cmbParaValue.ErrorText = ""
            End If
        End If

        ' When the value editor is visible, its value also goes through DoValidateParameter;
        ' success clears the error texts on both inputs.
        If Me.ValueEditConst.Visible AndAlso Not DoValidateParameter(Me.m_oCurrentParameter, Me.ValueEditConst.GetValue) Then
            If String.IsNullOrEmpty(m_oCurrentParameter.ValidationErrorMessage) Then
                Me.ValueEditConst.ErrorText = "Invalid parameter value."
                Return False
            Else
                Me.ValueEditConst.ErrorText = m_oCurrentParameter.ValidationErrorMessage
                Return False
            End If
        Else
            Me.ValueEditConst.ErrorText = ""
            cmbParaValue.ErrorText = ""
            Me.ValueEditConst.ErrorText = ""
        End If

        Return True


    End Function

    ''' <summary>
    ''' Returns True for a Nothing value and for any rule whose validation values are not set. Text
    ''' rules (Contains, StartsWith, EndsWith, Like and their negations) compare upper-cased text.
    ''' Range and ordering rules pass the bounds through GetTypedValue with the parameter's DataType
    ''' and compare them late-bound against the value.
    ''' </summary>
    Private Function DoValidateParameter(ByVal oPara As SnippetParameter, ByVal oNewVal As Object) As Boolean

        If oNewVal Is Nothing Then
            Return True
        End If

        If oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.RegX AndAlso Not String.IsNullOrEmpty(CType(oPara.ValidationValue1, String)) Then

            ' RegX succeeds when the pattern matches anywhere in the text, unless the pattern
            ' itself is anchored.
            Return CType(System.Text.RegularExpressions.Regex.IsMatch(CType(oNewVal, String), oPara.ValidationValue1), Boolean)

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.Between AndAlso Not oPara.ValidationValue1 Is Nothing AndAlso Not oPara.ValidationValue2 Is Nothing Then
            ' Between is inclusive at both ends, so a value equal to either bound passes;
            ' NotBetween is its exact negation.
            Return CType(oNewVal >= Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue1, oPara.DataType) AndAlso _
                    oNewVal <= Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue2, oPara.DataType), Boolean)

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.NotBetween AndAlso Not oPara.ValidationValue1 Is Nothing AndAlso Not oPara.ValidationValue2 Is Nothing Then
            Return CType(Not (oNewVal >= Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue1, oPara.DataType) AndAlso _
                    oNewVal <= Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue2, oPara.DataType)), Boolean)

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.Contains AndAlso Not oPara.ValidationValue1 Is Nothing Then
            ' Contains and NotContains ignore case: 'Report.CSV' contains 'csv'.
            Return oNewVal.ToString.ToUpper.IndexOf(oPara.ValidationValue1.ToString.ToUpper) >= 0

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.NotContains AndAlso Not oPara.ValidationValue1 Is Nothing Then
            Return oNewVal.ToString.ToUpper.IndexOf(oPara.ValidationValue1.ToString.ToUpper) < 0

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.StartsWith AndAlso Not oPara.ValidationValue1 Is Nothing Then
            ' StartsWith and EndsWith take as many characters as the expected text has, so
            ' 'C:\Data' starts with 'c:\'. A value shorter than the expected text does not match.
            Return Strings.Left(oNewVal.ToString.ToUpper, oPara.ValidationValue1.ToString.Length) = oPara.ValidationValue1.ToString.ToUpper

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.EndsWith AndAlso Not oPara.ValidationValue1 Is Nothing Then
            Return Strings.Right(oNewVal.ToString.ToUpper, oPara.ValidationValue1.ToString.Length) = oPara.ValidationValue1.ToString.ToUpper

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.Like AndAlso Not oPara.ValidationValue1 Is Nothing Then
            ' Uses the VB Like operator, so '*', '?' and '#' act as wildcards; 'report1.txt' is
            ' like '*.TXT' once both are upper-cased.
            Return oNewVal.ToString.ToUpper Like oPara.ValidationValue1.ToString.ToUpper

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.NotLike AndAlso Not oPara.ValidationValue1 Is Nothing Then
            ' Upper-cased like the Like rule, so "DATA.CSV" is refused by NotLike "*.csv".
            Return Not oNewVal.ToString.ToUpper Like oPara.ValidationValue1.ToString.ToUpper

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.GreaterThan AndAlso Not oPara.ValidationValue1 Is Nothing Then
            Return CType(oNewVal > Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue1, oPara.DataType), Boolean)

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.LessThan AndAlso Not oPara.ValidationValue1 Is Nothing Then
            Return CType(oNewVal < Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue1, oPara.DataType), Boolean)

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.Equal AndAlso Not oPara.ValidationValue1 Is Nothing Then
            ' Equal and NotEqual compare the value's text with the typed expected value.
            Return CType(oNewVal.ToString = Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue1, oPara.DataType), Boolean)

        ElseIf oPara.ValidationType = SSISCommon.enumSnippetParameterValidationType.NotEqual AndAlso Not oPara.ValidationValue1 Is Nothing Then
            Return CType(Not (oNewVal.ToString = Common.ReflectionHelper.GetTypedValue(oPara.ValidationValue1, oPara.DataType)), Boolean)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Lists only the binding types whose flags are set in AllowedBindingType, plus '(No Value)'
    ''' for optional parameters, and selects the entry matching the current BindingType. For
    ''' example, an AllowedBindingType of Variable Or Constant gives 'SSIS Variable' followed by
    ''' 'Hard-code Value'.
    ''' </summary>
    Private Sub BindBindingControl(ByVal oPara As SnippetParameter, ByVal cmb As ImageComboBoxEdit)
        Dim iSelectedIndex As Integer

        iSelectedIndex = cmb.SelectedIndex

        cmb.Properties.Items.Clear()

        If oPara.IsOptional Then
            AddImageComboItem(cmb, "(No Value)", CInt(enumSnippetParameterBindingType.Unknown), -1, CType(IIf(oPara.BindingType = enumSnippetParameterBindingType.Unknown, True, False), Boolean))
        End If
        If (oPara.AllowedBindingType And enumSnippetParameterBindingType.Variable) = enumSnippetParameterBindingType.Variable Then
            AddImageComboItem(cmb, "SSIS Variable", CInt(enumSnippetParameterBindingType.Variable), 0, CType(IIf(oPara.BindingType = enumSnippetParameterBindingType.Variable, True, False), Boolean))
        End If

        If (oPara.AllowedBindingType And enumSnippetParameterBindingType.Constant) = enumSnippetParameterBindingType.Constant Then
            AddImageComboItem(cmb, "Hard-code Value", CInt(enumSnippetParameterBindingType.Constant), 3, CType(IIf(oPara.BindingType = enumSnippetParameterBindingType.Constant, True, False), Boolean))
        End If

        If (oPara.AllowedBindingType And enumSnippetParameterBindingType.ConnectionProperty) = enumSnippetParameterBindingType.ConnectionProperty Then
            AddImageComboItem(cmb, "Connection Property", CInt(enumSnippetParameterBindingType.ConnectionProperty), 2, CType(IIf(oPara.BindingType = enumSnippetParameterBindingType.ConnectionProperty, True, False), Boolean))
        End If

        If (oPara.AllowedBindingType And enumSnippetParameterBindingType.Connection) = enumSnippetParameterBindingType.Connection Then
            AddImageComboItem(cmb, "Connection Info", CInt(enumSnippetParameterBindingType.Connection), 1, CType(IIf(oPara.BindingType = enumSnippetParameterBindingType.Connection, True, False), Boolean))
        End If

        If oPara.BindingType = enumSnippetParameterBindingType.Constant Or oPara.BindingType = enumSnippetParameterBindingType.Unknown Then
        Else
            ' Bound types preselect their bound name in the value combo; constants and unbound
            ' parameters have nothing to select there.
            SetImageComboItemByValue_DevX(Me.cmbParaValue, oPara.BoundObjectName, False)
        End If

        ' When the rebuild leaves the selected index unchanged, no SelectedIndexChanged follows,
        ' so for a variable binding the handler is called directly to refill the variable list for
        ' this parameter.
        If iSelectedIndex = cmb.SelectedIndex AndAlso oPara.BindingType = enumSnippetParameterBindingType.Variable Then
            Call cmbParaType_SelectedIndexChanged(cmbParaType, Nothing)

        End If

    End Sub
    ''' <summary>
    ''' Uses the first selected package item and takes the package from its tag when that tag is a
    ''' project item. Load errors go to the debug output and give Nothing.
    ''' </summary>
    Private Function GetPackage() As Object
        Dim oItem As ZENMEFEN.Common.ListItem = CType(Me.ParentWizard.SelectedPackages.Item(0), ZENMEFEN.Common.ListItem)
        Dim oPackage As Object = Nothing
        Dim oIPackageItem As IProjectItem
        If Not oItem.Tag Is Nothing Then
            oIPackageItem = TryCast(oItem.Tag, IProjectItem)

            If Not oIPackageItem Is Nothing Then
                Try
                    oPackage = oIPackageItem.GetPackageFromNode
                Catch ex As Exception
                    Debug.Print("BIxPackProject.GetPackage: " & ex.Message)
                End Try
            End If
        End If
        Return oPackage
    End Function

    ''' <summary>
    ''' A package from the selected project item takes precedence. Otherwise a package is loaded
    ''' only when none is loaded or the selected item's value differs from the last one loaded. A
    ''' failed load is reported, and CurrentPackage keeps its previous value.
    ''' </summary>
    Public Function LoadPackageIfNotLoaded() As Object
        Dim oPackage As Object = Nothing
        Dim oItem As ZENMEFEN.Common.ListItem
        Dim oConnectionInfo As ZENMEFEN.Common.ConnectionInfo
        Dim sLog As String

        Try
            oConnectionInfo = Me.ParentWizard.SourceLocation
            oItem = CType(Me.ParentWizard.SelectedPackages.Item(0), ZENMEFEN.Common.ListItem)
            oPackage = GetPackage()
            If Not oPackage Is Nothing Then
                Me.CurrentPackage = oPackage
                Return oPackage
            End If

            ' The loading form is shown and hidden around the load, with DoEvents so it repaints;
            ' load errors are re-thrown to the outer handler, which reports them.
            Try
                ZENMEFEN.Common.ControlsHelper.SimpleLoadingForm.Visible = True
                System.Windows.Forms.Application.DoEvents()
                ' Loads only when nothing is loaded or the selection has changed, comparing
                ' against the value recorded after the last successful load.
                If Me.CurrentPackage Is Nothing OrElse m_sLoadedPackageUniqueID <> oItem.Value Then
                    sLog = ""
                    Me.CurrentPackage = Me.ParentWizard.Engine.SSISToolsInstance.LoadSSISPackage(oConnectionInfo.ConnectionLocationType, CStr(oItem.Value), oConnectionInfo.DataSource, oConnectionInfo.UserName, oConnectionInfo.Password, oConnectionInfo.UseWindowsAuthentication, sLog, True)
                    m_sLoadedPackageUniqueID = CStr(oItem.Value)
                End If

            Catch ex As Exception
                Throw
            Finally
                ZENMEFEN.Common.ControlsHelper.SimpleLoadingForm.Visible = False
                System.Windows.Forms.Application.DoEvents()

            End Try

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage("Unable to load following package: " & ex.Message)
        Finally

        End Try

        Return Me.CurrentPackage

    End Function
    ''' <summary>
    ''' Fills the value combo with '&lt;New Variable&gt;' first, then user variables, then system
    ''' variables with a different icon. Input parameters request the list from GetVariables with
    ''' the last flag True, others with False. The entry whose name equals the bound name is
    ''' selected.
    ''' </summary>
    Private Sub BindVariableToControl(ByVal oPara As SnippetParameter, ByVal cmb As ImageComboBoxEdit)
        Dim sSelectedText As String
        Dim oVariable As SnippetVariable
        Dim oVariables As ArrayList

        cmb.Properties.Items.Clear()

        If Me.CurrentPackage Is Nothing Then Exit Sub
        If oPara.Direction = SSISCommon.enumSnippetParameterDirection.Input Then
            oVariables = Me.ParentWizard.Engine.SSISToolsInstance.GetVariables(Me.CurrentPackage, False, True)
        Else
            oVariables = Me.ParentWizard.Engine.SSISToolsInstance.GetVariables(Me.CurrentPackage, False, False)
        End If

        Try
            ' Suppresses cmbParaValue_SelectedIndexChanged while items are added and selected, so
            ' a partly filled list does not trigger validation or panels.
            m_bSuppressEvents = True
            AddImageComboItem(cmb, CONST_VARIABLE_ADD, CONST_VARIABLE_ADD, 0, CType(IIf(String.IsNullOrEmpty((oPara.BoundObjectName)), True, False), Boolean))
            sSelectedText = ""
            ' Bound names without "#" or "::" are prefixed to match the qualified names in the list.
            ' For example, "FileName" is compared as "User::FileName". Names containing "#" and
            ' names already qualified are compared as they stand.
            If Not String.IsNullOrEmpty(oPara.BoundObjectName) AndAlso Not oPara.BoundObjectName.IndexOf("#") >= 0 AndAlso Not oPara.BoundObjectName.Contains("::") Then
                sSelectedText = "User::" & oPara.BoundObjectName
            Else
                sSelectedText = oPara.BoundObjectName
            End If

            For Each oVariable In oVariables
                If Not oVariable.IsSystemVariable Then
                    AddImageComboItem(cmb, oVariable.Name, oVariable.Name, 0, CType(IIf(sSelectedText = oVariable.Name, True, False), Boolean))

                End If
            Next oVariable

            For Each oVariable In oVariables
                If oVariable.IsSystemVariable Then
                    AddImageComboItem(cmb, oVariable.Name, oVariable.Name, 4, CType(IIf(sSelectedText = oVariable.Name, True, False), Boolean))
                End If
            Next oVariable
        Catch
        Finally
            m_bSuppressEvents = False
        End Try

        ' With no bound name or no matching item, '<New Variable>' is selected; if that selection
        ' did not change the index, the handler is called directly so the new-variable panel still
        ' shows.
        If String.IsNullOrEmpty(oPara.BoundObjectName) OrElse cmb.SelectedItem Is Nothing Then
            Dim i As Integer = cmb.SelectedIndex

            SetImageComboItemByValue_DevX(cmb, CONST_VARIABLE_ADD, True)
            If i = cmb.SelectedIndex Then
                Call cmbParaValue_SelectedIndexChanged(cmbParaValue, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' With bIsPopup False, used for connection-property bindings, only connection names are
    ''' listed. With True, used for connection-info bindings, each connection is followed by one
    ''' entry per property whose value is the path from GetConnPropertyPath. The item whose value
    ''' equals BoundObjectName is selected.
    ''' </summary>
    Private Sub BindConnectionPropertyToControl(ByVal oPara As SnippetParameter, ByVal cmb As ImageComboBoxEdit, ByVal bIsPopup As Boolean)
        Dim oConnections As ArrayList
        Dim oConn As SnippetConnection
        Dim iIcon As Integer
        Dim oProp As SSISCommon.SnippetProperty
        Dim sPath As String

        cmb.Properties.Items.Clear()

        If Me.CurrentPackage Is Nothing Then Exit Sub

        oConnections = Me.ParentWizard.Engine.SSISToolsInstance.GetConnections(Me.CurrentPackage, bIsPopup, oPara.AllowedConnectionTypes, "")

        iIcon = ControlsHelper.GetImageIndexFromKey(ImageList1, "zoom-in.png")

        For Each oConn In oConnections
            AddImageComboItem(cmb, oConn.Name, oConn.Name, iIcon, CType(IIf(oPara.BoundObjectName = oConn.Name, True, False), Boolean))
            If bIsPopup Then
                For Each oProp In oConn.Properties
                    sPath = Common.XMLHelper.GetConnPropertyPath(oConn.Name, oProp.Name)
                    AddImageComboItem(cmb, "Connection: " & oConn.Name & ", Property: " & oProp.Name, sPath, -1, CType(IIf(oPara.BoundObjectName = sPath, True, False), Boolean))
                Next oProp
            End If
        Next oConn

    End Sub


    Private Sub cmbParaType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbParaType.SelectedIndexChanged
        Try
            OnParameterBindingTypeChange(CType(Me.cmbParaType.EditValue, SSISCommon.enumSnippetParameterBindingType))

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Refills the value controls for the chosen binding type, sets which controls are visible and
    ''' validates again. A constant starts from the current value, or from the bound name when no
    ''' value is set, so switching from a variable keeps its name as text.
    ''' </summary>
    Public Sub OnParameterBindingTypeChange(ByVal iBindingType As enumSnippetParameterBindingType)
        Dim oValue As Object
        If iBindingType = enumSnippetParameterBindingType.Constant Then
            If Not m_oCurrentParameter.Value Is Nothing Then
                oValue = m_oCurrentParameter.Value
            Else
                oValue = m_oCurrentParameter.BoundObjectName
            End If
            Me.ValueEditConst.SetValue(oValue, m_oCurrentParameter.DataType, m_oCurrentParameter.LookupValues, m_oCurrentParameter.LookupValueSap, m_oCurrentParameter.PasswordChar)
        ElseIf iBindingType = enumSnippetParameterBindingType.ConnectionProperty Then
            BindConnectionPropertyToControl(Me.m_oCurrentParameter, Me.cmbParaValue, False)
        ElseIf iBindingType = enumSnippetParameterBindingType.Connection Then
            Call BindConnectionPropertyToControl(m_oCurrentParameter, Me.cmbParaValue, True)

        ElseIf iBindingType = enumSnippetParameterBindingType.Variable Then
            Call BindVariableToControl(Me.m_oCurrentParameter, Me.cmbParaValue)
        End If
        Call RefreshBindingControls(iBindingType)

        Call PerformBindingValidation()
    End Sub

    ''' <summary>
    ''' Visibility by binding type: Constant shows only the value editor, and ConnectionProperty and
    ''' Connection show the object combo. Variable shows the combo plus either the value editor or,
    ''' when '&lt;New Variable&gt;' is selected, the new-variable panel. Unknown hides all three.
    ''' For variables and connection info, the value editor is then filled from the package.
    ''' </summary>
    Public Sub RefreshBindingControls(ByVal iBindingType As enumSnippetParameterBindingType)
        Dim bObjectNameVisible, bNewVarFormVisible, bValueEditVisible As Boolean

        If iBindingType = enumSnippetParameterBindingType.ConnectionProperty OrElse _
            iBindingType = enumSnippetParameterBindingType.Connection OrElse _
                iBindingType = enumSnippetParameterBindingType.Variable Then
            bObjectNameVisible = True
        End If

        If iBindingType = enumSnippetParameterBindingType.Variable AndAlso Not Me.cmbParaValue.SelectedItem Is Nothing AndAlso Me.cmbParaValue.SelectedItem.ToString = CONST_VARIABLE_ADD Then
            bNewVarFormVisible = True
        End If

        If iBindingType = enumSnippetParameterBindingType.Constant OrElse (iBindingType = enumSnippetParameterBindingType.Variable AndAlso bNewVarFormVisible = False) Then
            bValueEditVisible = True
        End If

        Me.cmbParaValue.Visible = bObjectNameVisible
        lblObjectName.Visible = bObjectNameVisible

        Me.ValueEditConst.Visible = bValueEditVisible
        lblValue.Visible = bValueEditVisible

        Me.pnlNewVariable.Visible = bNewVarFormVisible

        If bObjectNameVisible Then
            If iBindingType = enumSnippetParameterBindingType.ConnectionProperty Then
                Me.lblObjectName.Text = c_CaptionParameterBindingConnectionProperty
            ElseIf iBindingType = enumSnippetParameterBindingType.Variable Then
                Me.lblObjectName.Text = c_CaptionParameterBindingVariable
                If Not bNewVarFormVisible Then ShowVariableInfo()

            ElseIf iBindingType = enumSnippetParameterBindingType.Connection Then
                Me.lblObjectName.Text = "Connection Info"
                ShowConnectionPropInfo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' '&lt;New Variable&gt;' opens the creation panel; an existing variable or connection path
    ''' shows the value editor filled from the package; anything else hides both. Validation runs
    ''' again on every change, and errors are ignored.
    ''' </summary>
    Private Sub cmbParaValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbParaValue.SelectedIndexChanged
        Try
            If m_bSuppressEvents = True Then Exit Sub

            If Not Me.cmbParaValue.SelectedItem Is Nothing AndAlso Me.cmbParaValue.SelectedItem.ToString = CONST_VARIABLE_ADD Then
                ShowAddVariable()
                Me.ValueEditConst.Visible = False
            ElseIf CInt(Me.cmbParaType.EditValue) = enumSnippetParameterBindingType.Connection Or CInt(Me.cmbParaType.EditValue) = enumSnippetParameterBindingType.Variable Then
                Me.ValueEditConst.Visible = True
                Me.pnlNewVariable.Visible = False
                If CInt(Me.cmbParaType.EditValue) = enumSnippetParameterBindingType.Connection Then
                    ShowConnectionPropInfo()
                Else
                    ShowVariableInfo()
                End If
            Else
                Me.ValueEditConst.Visible = False
                Me.pnlNewVariable.Visible = False
            End If

            Call PerformBindingValidation()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current value at the selected path and shows it, editable, with the parameter's
    ''' data type, lookups and password character.
    ''' </summary>
    Public Sub ShowConnectionPropInfo()
        Dim oVal As Object

        If Me.cmbParaValue.SelectedItem Is Nothing Then Exit Sub

        oVal = GetConnectionProperty(CType(Me.cmbParaValue.EditValue, String))

        Me.ValueEditConst.SetValue(oVal, m_oCurrentParameter.DataType, m_oCurrentParameter.LookupValues, m_oCurrentParameter.LookupValueSap, m_oCurrentParameter.PasswordChar)
        Me.ValueEditConst.Enabled = True

    End Sub

    ''' <summary>
    ''' Uses the variable's own type code rather than the parameter's DataType. System or read-only
    ''' variables are shown but cannot be edited; a name that is not found leaves the editor
    ''' untouched.
    ''' </summary>
    Public Sub ShowVariableInfo()
        Dim oVal As Object
        Dim iType As TypeCode
        Dim bIsFound As Boolean
        Dim bFlag, bIsReadonly As Boolean


        oVal = GetVariableValue(Me.cmbParaValue.SelectedItem.ToString, iType, bIsFound, bFlag, bIsReadonly)
        If bIsFound = True Then
            Me.ValueEditConst.SetValue(oVal, Common.ReflectionHelper.GetTypeNameFromTypeCode(iType), m_oCurrentParameter.LookupValues, m_oCurrentParameter.LookupValueSap, m_oCurrentParameter.PasswordChar)
            If bIsReadonly Or bFlag Then
                Me.ValueEditConst.Enabled = False
            Else
                Me.ValueEditConst.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' All outputs are ByRef and are filled by GetVariableInfo from the package's Variables
    ''' collection.
    ''' </summary>
    Public Function GetVariableValue(ByVal sVarName As String, Optional ByRef iRetDataType As TypeCode = TypeCode.String, Optional ByRef bRetFound As Boolean = False, Optional ByRef bRetIsSystemVar As Boolean = False, Optional ByRef bRetIsReadOnly As Boolean = False) As Object
        Return ParentWizard.Engine.SSISToolsInstance.GetVariableInfo(Me.CurrentPackage.Variables, sVarName, bRetFound, iRetDataType, bRetIsSystemVar, bRetIsReadOnly)

    End Function
    Public Sub HideAddVariable()
        Me.pnlNewVariable.Visible = False
    End Sub
    ''' <summary>
    ''' Prefills the new-variable editor with the bound name, or with the parameter name when none
    ''' is set, plus the parameter's data type, value, description and lookups.
    ''' </summary>
    Public Sub ShowAddVariable()

        Dim sVarName As String

        sVarName = m_oCurrentParameter.BoundObjectName
        If String.IsNullOrEmpty(sVarName) Then sVarName = m_oCurrentParameter.Name

        Me.SsisVariableEdit1.SetVariable(sVarName, m_oCurrentParameter.DataType, _
            m_oCurrentParameter.Value, CurrentPackage.Variables, Me.ParentWizard.Engine, m_oCurrentParameter.Description, CurrentPackage.Site, m_oCurrentParameter.LookupValues, m_oCurrentParameter.LookupValueSap, m_oCurrentParameter.PasswordChar)

        Me.pnlNewVariable.Visible = True


    End Sub

    ''' <summary>
    ''' Only for connection-info bindings: converts the editor's value with GetTypedValue and the
    ''' parameter's DataType, stores it on the parameter and writes it into the package at the
    ''' selected path; errors are shown.
    ''' </summary>
    Public Sub SaveConnectionPropertyValue()
        Try
            If CInt(Me.cmbParaType.EditValue) = enumSnippetParameterBindingType.Connection Then
                m_oCurrentParameter.Value = Common.ReflectionHelper.GetTypedValue(Me.ValueEditConst.GetValue(), m_oCurrentParameter.DataType)
                SetConnectionPropertyValue(CType(Me.cmbParaValue.EditValue, String), m_oCurrentParameter.Value)

            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only for variable bindings: the converted value goes to both the parameter and the package
    ''' variable named by the selection; errors are ignored.
    ''' </summary>
    Public Sub SaveVariableValue()
        Try
            If CInt(Me.cmbParaType.EditValue) = enumSnippetParameterBindingType.Variable Then
                m_oCurrentParameter.Value = Common.ReflectionHelper.GetTypedValue(Me.ValueEditConst.GetValue(), m_oCurrentParameter.DataType)
                SetVariableValue(Me.cmbParaValue.SelectedItem.ToString, m_oCurrentParameter.Value)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Binds the parameter to the new variable and adopts its data type and value, then runs the
    ''' binding-type change again so the combo is rebuilt with the new variable selected.
    ''' </summary>
    Private Sub SsisVariableEdit1_VariableCreated(ByVal sVarName As String, ByVal sDataType As String, ByVal oValue As Object) Handles SsisVariableEdit1.VariableCreated

        Try
            pnlNewVariable.Visible = False
            m_oCurrentParameter.BoundObjectName = sVarName
            m_oCurrentParameter.DataType = sDataType
            m_oCurrentParameter.Value = oValue
            OnParameterBindingTypeChange(CType(Me.cmbParaType.EditValue, enumSnippetParameterBindingType))
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Checking shows the code panel and renders the preview; unchecking hides the panel without
    ''' clearing it.
    ''' </summary>
    Private Sub chkPreviewCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreviewCode.CheckedChanged
        Try
            If chkPreviewCode.Checked = True Then
                Me.SplitContainerParameters.PanelVisibility = SplitPanelVisibility.Both
                BindScript()
            Else
                Me.SplitContainerParameters.PanelVisibility = SplitPanelVisibility.Panel1
            End If

        Catch
        End Try

    End Sub

#End Region

#End Region


End Class
