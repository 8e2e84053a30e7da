' Stand-in for DevExpress WinForms (DevExpress.XtraTreeList and the XtraGrid format-condition enum):
' a small replacement written from the add-in's callers. TreeList keeps its own nodes (values per
' column, tag, check state, images) and shows them on a Windows Forms TreeView that draws one
' column after the other, under a column header. Check boxes, filtering, format conditions and
' in-place editing through a column's repository item are supported.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.StyleFormatConditions

Namespace DevExpress.XtraGrid

    Public Enum FormatConditionEnum
        None
        Equal
        NotEqual
        Between
        NotBetween
        Less
        Greater
        GreaterOrEqual
        LessOrEqual
        Expression
    End Enum

End Namespace

Namespace DevExpress.XtraTreeList.Columns

    Public Class TreeListOptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowSize As Boolean = True
        ''' <summary>
        ''' The header is only painted, so users can never drag, resize or sort columns from it,
        ''' whatever AllowMove, AllowSize and AllowSort hold; DevExpress lets users do each of these
        ''' through the column header.
        ''' </summary>
        Public Property AllowSort As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property ShowInCustomizationForm As Boolean = True
    End Class

    ''' <summary>
    ''' A column of a TreeList: caption, field name, width, place and in-place editor.
    ''' </summary>
    Public Class TreeListColumn
        Inherits Component

        Private m_Caption As String = String.Empty
        Private m_Width As Integer = 75
        Private m_VisibleIndex As Integer = -1
        Private m_Visible As Boolean
        Private m_Options As New TreeListOptionsColumn
        Private m_AppearanceCell As New Utils.AppearanceObject
        Private m_AppearanceHeader As New Utils.AppearanceObject
        Friend Owner As TreeList

        Public Property FieldName As String = String.Empty
        Public Property Name As String = String.Empty
        Public Property MinWidth As Integer = 20
        Public Property ColumnEdit As RepositoryItem
        Public Property Tag As Object
        ''' <summary>
        ''' Only stored: nodes stay in the order they were added. DevExpress sorts the nodes by a
        ''' column whose SortOrder is Ascending or Descending.
        ''' </summary>
        Public Property SortOrder As SortOrder = SortOrder.None

        Private Sub OnChanged()
            If Owner IsNot Nothing Then Owner.OnColumnsChanged()
        End Sub

        Public Property Caption() As String
            Get
                If m_Caption = String.Empty Then Return FieldName
                Return m_Caption
            End Get
            Set(ByVal value As String)
                m_Caption = If(value, String.Empty)
                OnChanged()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                m_Width = Math.Max(value, 1)
                OnChanged()
            End Set
        End Property

        ''' <summary>
        ''' The place among the shown columns; -1 hides the column.
        ''' </summary>
        Public Property VisibleIndex() As Integer
            Get
                Return m_VisibleIndex
            End Get
            Set(ByVal value As Integer)
                ' Other columns keep their indexes, so two columns may share a place or leave
                ' gaps, and GetVisibleColumns just sorts by the number. DevExpress moves the
                ' column and renumbers the other shown columns so the indexes stay consecutive.
                m_VisibleIndex = value
                m_Visible = value >= 0
                OnChanged()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                If Not value Then
                    m_VisibleIndex = -1
                ElseIf m_VisibleIndex < 0 Then
                    m_VisibleIndex = If(Owner Is Nothing, 0, Owner.VisibleColumnCount)
                End If
                OnChanged()
            End Set
        End Property

        Public ReadOnly Property OptionsColumn() As TreeListOptionsColumn
            Get
                Return m_Options
            End Get
        End Property

        Public ReadOnly Property AppearanceCell() As Utils.AppearanceObject
            Get
                Return m_AppearanceCell
            End Get
        End Property

        Public ReadOnly Property AppearanceHeader() As Utils.AppearanceObject
            Get
                Return m_AppearanceHeader
            End Get
        End Property

        ''' <summary>
        ''' The position in the tree's Columns; the index of the column's values in each node.
        ''' </summary>
        Public ReadOnly Property AbsoluteIndex() As Integer
            Get
                If Owner Is Nothing Then Return -1
                Return Owner.Columns.IndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property TreeList() As TreeList
            Get
                Return Owner
            End Get
        End Property
    End Class

    Public Class TreeListColumnCollection
        Inherits ObjectModel.Collection(Of TreeListColumn)

        Private m_Owner As TreeList

        Friend Sub New(ByVal owner As TreeList)
            m_Owner = owner
        End Sub

        Public Sub AddRange(ByVal columns As TreeListColumn())
            For Each c As TreeListColumn In columns
                Add(c)
            Next
        End Sub

        ''' <summary>
        ''' Adds a new shown column.
        ''' </summary>
        Public Overloads Function Add() As TreeListColumn
            Dim c As New TreeListColumn
            Add(c)
            c.Visible = True
            Return c
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As TreeListColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Public Function ColumnByFieldName(ByVal fieldName As String) As TreeListColumn
            For Each c As TreeListColumn In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Function ColumnByName(ByVal name As String) As TreeListColumn
            For Each c As TreeListColumn In Me
                If c.Name = name Then Return c
            Next
            Return Nothing
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TreeListColumn)
            item.Owner = m_Owner
            MyBase.InsertItem(index, item)
            m_Owner.OnColumnsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            m_Owner.OnColumnsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c As TreeListColumn In Me
                c.Owner = Nothing
            Next
            MyBase.ClearItems()
            m_Owner.OnColumnsChanged()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes

    ''' <summary>
    ''' A node of a TreeList: one value per column, a tag, check state, images and child nodes.
    ''' </summary>
    Public Class TreeListNode
        Private m_Owner As TreeListNodes
        Private m_Nodes As TreeListNodes
        Private m_Values As Object() = New Object() {}
        Private m_Checked As Boolean
        Private m_Expanded As Boolean
        Private m_Visible As Boolean = True
        Private m_ImageIndex As Integer = -1
        Private m_SelectImageIndex As Integer = -1
        Private m_StateImageIndex As Integer = -1
        ''' <summary>
        ''' The TreeView node that shows this node (Nothing while hidden or not yet shown).
        ''' </summary>
        Friend ViewNode As TreeNode

        Public Property Tag As Object

        Friend Sub New(ByVal id As Integer, ByVal owner As TreeListNodes)
            Me.Id = id
            m_Owner = owner
            m_Nodes = New TreeListNodes(owner.TreeList, Me)
        End Sub

        Public ReadOnly Property Id As Integer

        Public ReadOnly Property TreeList() As TreeList
            Get
                Return m_Owner.TreeList
            End Get
        End Property

        Public ReadOnly Property Nodes() As TreeListNodes
            Get
                Return m_Nodes
            End Get
        End Property

        Public ReadOnly Property ParentNode() As TreeListNode
            Get
                Return m_Owner.ParentNode
            End Get
        End Property

        Friend ReadOnly Property OwnerCollection() As TreeListNodes
            Get
                Return m_Owner
            End Get
        End Property

        Public ReadOnly Property Level() As Integer
            Get
                Dim n As Integer = 0
                Dim p As TreeListNode = ParentNode
                While p IsNot Nothing
                    n += 1
                    p = p.ParentNode
                End While
                Return n
            End Get
        End Property

        Public ReadOnly Property HasChildren() As Boolean
            Get
                Return m_Nodes.Count > 0
            End Get
        End Property

        Public ReadOnly Property Focused() As Boolean
            Get
                Return TreeList.FocusedNode Is Me
            End Get
        End Property

        Public ReadOnly Property Selected() As Boolean
            Get
                ' OptionsSelection.MultiSelect is never read, so at most the focused node counts
                ' as selected; with MultiSelect on, DevExpress lets several nodes be selected
                ' apart from the focus.
                Return Focused
            End Get
        End Property

        Private Function ColumnIndex(ByVal column As Object) As Integer
            If TypeOf column Is TreeListColumn Then Return DirectCast(column, TreeListColumn).AbsoluteIndex
            If TypeOf column Is String Then
                Dim c As TreeListColumn = TreeList.Columns.ColumnByFieldName(CStr(column))
                If c Is Nothing Then Return -1
                Return c.AbsoluteIndex
            End If
            Return CInt(column)
        End Function

        ''' <summary>
        ''' The value of a column given by index, field name or column.
        ''' </summary>
        Public Function GetValue(ByVal column As Object) As Object
            Dim i As Integer = ColumnIndex(column)
            If i < 0 OrElse i >= m_Values.Length Then Return Nothing
            Return m_Values(i)
        End Function

        ''' <summary>
        ''' Sets the value of a column given by index, field name or column.
        ''' </summary>
        Public Sub SetValue(ByVal column As Object, ByVal value As Object)
            Dim i As Integer = ColumnIndex(column)
            If i < 0 Then Return
            If i >= m_Values.Length Then ReDim Preserve m_Values(i)
            m_Values(i) = value
            TreeList.OnNodeChanged(Me)
        End Sub

        Default Public Property Item(ByVal column As Object) As Object
            Get
                Return GetValue(column)
            End Get
            Set(ByVal value As Object)
                SetValue(column, value)
            End Set
        End Property

        Friend Sub SetValues(ByVal values As Object)
            If values Is Nothing Then
                m_Values = New Object() {}
            ElseIf TypeOf values Is Object() Then
                m_Values = CType(DirectCast(values, Object()).Clone(), Object())
            ElseIf TypeOf values Is DataRow Then
                m_Values = DirectCast(values, DataRow).ItemArray
            ElseIf TypeOf values Is IEnumerable AndAlso Not TypeOf values Is String Then
                Dim l As New List(Of Object)
                For Each o As Object In DirectCast(values, IEnumerable)
                    l.Add(o)
                Next
                m_Values = l.ToArray()
            Else
                m_Values = New Object() {values}
            End If
        End Sub

        ''' <summary>
        ''' The text of a column, through the column's repository item where it has one.
        ''' </summary>
        Public Function GetDisplayText(ByVal column As Object) As String
            Dim v As Object = GetValue(column)
            Dim col As TreeListColumn = Nothing
            If TypeOf column Is TreeListColumn Then
                col = DirectCast(column, TreeListColumn)
            Else
                Dim i As Integer = ColumnIndex(column)
                If i >= 0 AndAlso i < TreeList.Columns.Count Then col = TreeList.Columns(i)
            End If
            If col IsNot Nothing AndAlso col.ColumnEdit IsNot Nothing Then Return col.ColumnEdit.GetDisplayText(v)
            If v Is Nothing OrElse IsDBNull(v) Then Return String.Empty
            Return v.ToString()
        End Function

        Public Property Checked() As Boolean
            Get
                Return m_Checked
            End Get
            Set(ByVal value As Boolean)
                m_Checked = value
                TreeList.OnNodeCheckSet(Me)
            End Set
        End Property

        Public Property CheckState() As CheckState
            Get
                Return If(m_Checked, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            End Get
            Set(ByVal value As CheckState)
                ' Indeterminate is stored as checked and reads back as Checked, while DevExpress
                ' can keep a node in the indeterminate state.
                Checked = value <> System.Windows.Forms.CheckState.Unchecked
            End Set
        End Property

        Friend Sub SetCheckedFromView(ByVal value As Boolean)
            m_Checked = value
        End Sub

        Public Property Expanded() As Boolean
            Get
                Return m_Expanded
            End Get
            Set(ByVal value As Boolean)
                m_Expanded = value
                TreeList.OnNodeExpandSet(Me)
            End Set
        End Property

        Friend Sub SetExpandedFromView(ByVal value As Boolean)
            m_Expanded = value
        End Sub

        Public Sub ExpandAll()
            Expanded = True
            For Each n As TreeListNode In m_Nodes
                n.ExpandAll()
            Next
        End Sub

        Public Sub CollapseAll()
            For Each n As TreeListNode In m_Nodes
                n.CollapseAll()
            Next
            Expanded = False
        End Sub

        ''' <summary>
        ''' False hides the node and its children.
        ''' </summary>
        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                If m_Visible = value Then Return
                m_Visible = value
                TreeList.RefreshView()
            End Set
        End Property

        Public Property ImageIndex() As Integer
            Get
                Return m_ImageIndex
            End Get
            Set(ByVal value As Integer)
                m_ImageIndex = value
                TreeList.OnNodeImageSet(Me)
            End Set
        End Property

        Public Property SelectImageIndex() As Integer
            Get
                Return m_SelectImageIndex
            End Get
            Set(ByVal value As Integer)
                m_SelectImageIndex = value
                TreeList.OnNodeImageSet(Me)
            End Set
        End Property

        Public Property StateImageIndex() As Integer
            Get
                Return m_StateImageIndex
            End Get
            Set(ByVal value As Integer)
                ' Stored only: no state image is drawn and StateImageList is never read, whereas
                ' DevExpress shows this image from StateImageList in front of the node's select
                ' image.
                m_StateImageIndex = value
            End Set
        End Property

        Public ReadOnly Property FirstNode() As TreeListNode
            Get
                If m_Nodes.Count = 0 Then Return Nothing
                Return m_Nodes(0)
            End Get
        End Property

        Public ReadOnly Property NextNode() As TreeListNode
            Get
                Dim i As Integer = m_Owner.IndexOf(Me)
                If i < 0 OrElse i + 1 >= m_Owner.Count Then Return Nothing
                Return m_Owner(i + 1)
            End Get
        End Property

        Public ReadOnly Property PrevNode() As TreeListNode
            Get
                Dim i As Integer = m_Owner.IndexOf(Me)
                If i <= 0 Then Return Nothing
                Return m_Owner(i - 1)
            End Get
        End Property

        Public Sub Remove()
            m_Owner.Remove(Me)
        End Sub
    End Class

    ''' <summary>
    ''' The child nodes of a node or the root nodes of a tree.
    ''' </summary>
    Public Class TreeListNodes
        Implements IEnumerable

        Private m_TreeList As TreeList
        Private m_ParentNode As TreeListNode
        Private m_List As New List(Of TreeListNode)

        Friend Sub New(ByVal tree As TreeList, ByVal parent As TreeListNode)
            m_TreeList = tree
            m_ParentNode = parent
        End Sub

        Public ReadOnly Property TreeList() As TreeList
            Get
                Return m_TreeList
            End Get
        End Property

        Public ReadOnly Property ParentNode() As TreeListNode
            Get
                Return m_ParentNode
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As TreeListNode
            Get
                Return m_List(index)
            End Get
        End Property

        Public ReadOnly Property FirstNode() As TreeListNode
            Get
                If m_List.Count = 0 Then Return Nothing
                Return m_List(0)
            End Get
        End Property

        Public ReadOnly Property LastNode() As TreeListNode
            Get
                If m_List.Count = 0 Then Return Nothing
                Return m_List(m_List.Count - 1)
            End Get
        End Property

        Public Function IndexOf(ByVal node As TreeListNode) As Integer
            Return m_List.IndexOf(node)
        End Function

        Public Function Contains(ByVal node As TreeListNode) As Boolean
            Return m_List.Contains(node)
        End Function

        ''' <summary>
        ''' Adds a new node holding the given values (an array with one value per column).
        ''' </summary>
        Public Function Add(ByVal values As Object) As TreeListNode
            Return m_TreeList.AppendNode(values, m_ParentNode)
        End Function

        Friend Function CreateNode(ByVal id As Integer) As TreeListNode
            Dim n As New TreeListNode(id, Me)
            m_List.Add(n)
            Return n
        End Function

        Public Sub Remove(ByVal node As TreeListNode)
            If Not m_List.Remove(node) Then Return
            m_TreeList.OnNodeRemoved(node)
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Remove(m_List(index))
        End Sub

        Public Sub Clear()
            If m_List.Count = 0 Then Return
            Dim old As New List(Of TreeListNode)(m_List)
            m_List.Clear()
            m_TreeList.OnNodesCleared(Me, old)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of TreeListNode)(m_List).GetEnumerator()
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.StyleFormatConditions

    ''' <summary>
    ''' An appearance used for the cells (or the whole row) whose column value meets a condition.
    ''' </summary>
    Public Class StyleFormatCondition
        Private m_Appearance As New Utils.AppearanceObject

        Public Property ApplyToRow As Boolean
        Public Property Column As TreeListColumn
        Public Property Condition As XtraGrid.FormatConditionEnum = XtraGrid.FormatConditionEnum.None
        Public Property Value1 As Object
        Public Property Value2 As Object
        Public Property Tag As Object
        Public Property Enabled As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal condition As XtraGrid.FormatConditionEnum, ByVal column As TreeListColumn, ByVal tag As Object, ByVal value1 As Object)
            Me.Condition = condition
            Me.Column = column
            Me.Tag = tag
            Me.Value1 = value1
        End Sub

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                Return m_Appearance
            End Get
        End Property

        ''' <summary>
        ''' True when the node's value in Column meets the condition.
        ''' </summary>
        Public Function IsFit(ByVal node As TreeListNode) As Boolean
            If Not Enabled OrElse Column Is Nothing Then Return False
            Dim v As Object = node.GetValue(Column)
            Dim c As Integer = CompareValues(v, Value1)
            Select Case Condition
                Case XtraGrid.FormatConditionEnum.Equal : Return c = 0
                Case XtraGrid.FormatConditionEnum.NotEqual : Return c <> 0
                Case XtraGrid.FormatConditionEnum.Less : Return c < 0
                Case XtraGrid.FormatConditionEnum.Greater : Return c > 0
                Case XtraGrid.FormatConditionEnum.LessOrEqual : Return c <= 0
                Case XtraGrid.FormatConditionEnum.GreaterOrEqual : Return c >= 0
                Case XtraGrid.FormatConditionEnum.Between : Return c >= 0 AndAlso CompareValues(v, Value2) <= 0
                Case XtraGrid.FormatConditionEnum.NotBetween : Return c < 0 OrElse CompareValues(v, Value2) > 0
                ' Expression conditions never match here; DevExpress evaluates the condition's
                ' expression against the node.
                Case Else : Return False
            End Select
        End Function

        ''' <summary>
        ''' Compares as numbers where both are numbers, else as text.
        ''' </summary>
        Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim sa As String = If(a Is Nothing OrElse IsDBNull(a), String.Empty, a.ToString())
            Dim sb As String = If(b Is Nothing OrElse IsDBNull(b), String.Empty, b.ToString())
            Dim da, db As Double
            If Double.TryParse(sa, da) AndAlso Double.TryParse(sb, db) Then Return da.CompareTo(db)
            Return String.Compare(sa, sb, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Public Class StyleFormatConditionCollection
        Inherits ObjectModel.Collection(Of StyleFormatCondition)

        Public Sub AddRange(ByVal conditions As StyleFormatCondition())
            For Each c As StyleFormatCondition In conditions
                Add(c)
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList

    Public Enum LineStyle
        None
        Percent50
        Dark
        Light
        Wide
        Large
        Solid
    End Enum

    Public Enum HitInfoType
        None
        Empty
        Cell
        Button
        Column
        SelectImage
        StateImage
        Row
        RowIndicator
    End Enum

    Public Enum FilterConditionEnum
        Equal
        NotEqual
        Less
        Greater
        LessOrEqual
        GreaterOrEqual
        Contains
        NotContains
        [Like]
    End Enum

    ''' <summary>
    ''' A filter on a column. While the tree's filtering is on, only nodes whose value meets every
    ''' condition are shown; an empty Value1 lets every node through.
    ''' </summary>
    Public Class FilterCondition
        Private m_Value1 As Object
        Friend Owner As TreeList

        Public Property Condition As FilterConditionEnum
        Public Property Column As TreeListColumn
        Public Property Value2 As Object
        Public Property Invert As Boolean
        Public Property Visible As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal condition As FilterConditionEnum, ByVal column As TreeListColumn, ByVal val1 As Object, ByVal val2 As Object, ByVal invert As Boolean)
            Me.Condition = condition
            Me.Column = column
            m_Value1 = val1
            Value2 = val2
            Me.Invert = invert
        End Sub

        Public Property Value1() As Object
            Get
                Return m_Value1
            End Get
            Set(ByVal value As Object)
                m_Value1 = value
                If Owner IsNot Nothing Then Owner.RefreshView()
            End Set
        End Property

        ''' <summary>
        ''' True when the node passes this filter.
        ''' </summary>
        Public Function IsFit(ByVal node As TreeListNode) As Boolean
            If Column Is Nothing OrElse m_Value1 Is Nothing OrElse m_Value1.ToString() = String.Empty Then Return True
            Dim v As Object = node.GetValue(Column)
            Dim sv As String = If(v Is Nothing, String.Empty, v.ToString())
            Dim sf As String = m_Value1.ToString()
            Dim c As Integer = StyleFormatCondition.CompareValues(v, m_Value1)
            Dim fit As Boolean
            Select Case Condition
                Case FilterConditionEnum.Contains : fit = sv.IndexOf(sf, StringComparison.OrdinalIgnoreCase) >= 0
                Case FilterConditionEnum.NotContains : fit = sv.IndexOf(sf, StringComparison.OrdinalIgnoreCase) < 0
                Case FilterConditionEnum.[Like] : fit = sv Like sf
                Case FilterConditionEnum.Equal : fit = c = 0
                Case FilterConditionEnum.NotEqual : fit = c <> 0
                Case FilterConditionEnum.Less : fit = c < 0
                Case FilterConditionEnum.Greater : fit = c > 0
                Case FilterConditionEnum.LessOrEqual : fit = c <= 0
                Case FilterConditionEnum.GreaterOrEqual : fit = c >= 0
            End Select
            Return fit Xor Invert
        End Function
    End Class

    Public Class FilterConditionCollection
        Inherits ObjectModel.Collection(Of FilterCondition)

        Private m_Owner As TreeList

        Friend Sub New(ByVal owner As TreeList)
            m_Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As FilterCondition)
            item.Owner = m_Owner
            MyBase.InsertItem(index, item)
            m_Owner.RefreshView()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            m_Owner.RefreshView()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_Owner.RefreshView()
        End Sub
    End Class

    Public Class TreeListOptionsBehavior
        Friend Owner As TreeList
        Private m_EnableFiltering As Boolean

        Public Property Editable As Boolean = True
        ''' <summary>
        ''' Apart from Editable and EnableFiltering, these behaviour options are never read.
        ''' DragNodes does not let nodes be dragged, and AllowExpandOnDblClick set to False does not
        ''' stop the TreeView from toggling a node on double-click, unlike DevExpress.
        ''' </summary>
        Public Property AllowExpandOnDblClick As Boolean = True
        Public Property ImmediateEditor As Boolean = True
        Public Property DragNodes As Boolean
        Public Property AutoChangeParent As Boolean = True

        Public Property EnableFiltering() As Boolean
            Get
                Return m_EnableFiltering
            End Get
            Set(ByVal value As Boolean)
                m_EnableFiltering = value
                If Owner IsNot Nothing Then Owner.RefreshView()
            End Set
        End Property
    End Class

    Public Class TreeListOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property MultiSelect As Boolean
        Public Property InvertSelection As Boolean
    End Class

    ''' <summary>
    ''' What the tree shows; a change is handed to the TreeView at once.
    ''' </summary>
    Public Class TreeListOptionsView
        Friend Owner As TreeList
        Private m_ShowButtons As Boolean = True
        Private m_ShowCheckBoxes As Boolean
        Private m_ShowColumns As Boolean = True
        Private m_ShowRoot As Boolean = True

        ''' <summary>
        ''' ShowHorzLines, ShowIndicator, ShowFocusedFrame, ShowSummaryFooter and the even/odd row
        ''' switches are stored but never read. Only ShowVertLines and AutoWidth are read when
        ''' drawing and laying out columns, while DevExpress draws each of these parts.
        ''' </summary>
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowVertLines As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowFocusedFrame As Boolean = True
        Public Property ShowSummaryFooter As Boolean
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean

        Private Sub OnChanged()
            If Owner IsNot Nothing Then Owner.ApplyOptions()
        End Sub

        Public Property ShowButtons() As Boolean
            Get
                Return m_ShowButtons
            End Get
            Set(ByVal value As Boolean)
                m_ShowButtons = value
                OnChanged()
            End Set
        End Property

        Public Property ShowCheckBoxes() As Boolean
            Get
                Return m_ShowCheckBoxes
            End Get
            Set(ByVal value As Boolean)
                m_ShowCheckBoxes = value
                OnChanged()
            End Set
        End Property

        Public Property ShowColumns() As Boolean
            Get
                Return m_ShowColumns
            End Get
            Set(ByVal value As Boolean)
                m_ShowColumns = value
                OnChanged()
            End Set
        End Property

        Public Property ShowRoot() As Boolean
            Get
                Return m_ShowRoot
            End Get
            Set(ByVal value As Boolean)
                m_ShowRoot = value
                OnChanged()
            End Set
        End Property

        Public Property AutoWidth As Boolean = True
    End Class

    ''' <summary>
    ''' The appearances of the parts of a tree list.
    ''' </summary>
    Public Class TreeListAppearanceCollection
        ''' <summary>
        ''' Only FocusedRow is read when drawing, and then only for a focused node; the other
        ''' appearances are kept but change nothing, unlike in DevExpress.
        ''' </summary>
        Public ReadOnly Property FocusedCell As New Utils.AppearanceObject
        Public ReadOnly Property FocusedRow As New Utils.AppearanceObject
        Public ReadOnly Property SelectedRow As New Utils.AppearanceObject
        Public ReadOnly Property HideSelectionRow As New Utils.AppearanceObject
        Public ReadOnly Property HeaderPanel As New Utils.AppearanceObject
        Public ReadOnly Property Row As New Utils.AppearanceObject
        Public ReadOnly Property Empty As New Utils.AppearanceObject
        Public ReadOnly Property EvenRow As New Utils.AppearanceObject
        Public ReadOnly Property OddRow As New Utils.AppearanceObject
    End Class

    ''' <summary>
    ''' The selected nodes (the focused node; one at a time).
    ''' </summary>
    Public Class TreeListMultiSelection
        Implements IEnumerable

        Private m_Owner As TreeList

        Friend Sub New(ByVal owner As TreeList)
            m_Owner = owner
        End Sub

        ''' <summary>
        ''' Holds at most the focused node, whatever OptionsSelection says; DevExpress keeps a
        ''' separate list of selected nodes when multi-selection is on.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return If(m_Owner.FocusedNode Is Nothing, 0, 1)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As TreeListNode
            Get
                If index = 0 Then Return m_Owner.FocusedNode
                Return Nothing
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim l As New List(Of TreeListNode)
            If m_Owner.FocusedNode IsNot Nothing Then l.Add(m_Owner.FocusedNode)
            Return l.GetEnumerator()
        End Function
    End Class

    Public Class TreeListHitInfo
        Private m_Column As TreeListColumn
        Private m_MousePoint As Point

        Friend Sub New(ByVal hit As HitInfoType, ByVal node As TreeListNode, ByVal column As TreeListColumn, ByVal pt As Point)
            Me.HitInfoType = hit
            Me.Node = node
            m_Column = column
            m_MousePoint = pt
        End Sub

        Public ReadOnly Property HitInfoType As HitInfoType

        Public ReadOnly Property Node As TreeListNode

        Public ReadOnly Property Column() As TreeListColumn
            Get
                Return m_Column
            End Get
        End Property

        Public ReadOnly Property MousePoint() As Point
            Get
                Return m_MousePoint
            End Get
        End Property
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs

        Private m_Node As TreeListNode

        Public Sub New(ByVal node As TreeListNode)
            m_Node = node
        End Sub

        Public ReadOnly Property Node() As TreeListNode
            Get
                Return m_Node
            End Get
        End Property
    End Class

    Public Delegate Sub NodeEventHandler(ByVal sender As Object, ByVal e As NodeEventArgs)

    Public Class FocusedNodeChangedEventArgs
        Inherits NodeEventArgs

        Private m_OldNode As TreeListNode

        Public Sub New(ByVal oldNode As TreeListNode, ByVal node As TreeListNode)
            MyBase.New(node)
            m_OldNode = oldNode
        End Sub

        Public ReadOnly Property OldNode() As TreeListNode
            Get
                Return m_OldNode
            End Get
        End Property
    End Class

    Public Delegate Sub FocusedNodeChangedEventHandler(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs)

    Public Class CellValueChangedEventArgs
        Inherits NodeEventArgs

        Private m_Value As Object

        Public Sub New(ByVal column As TreeListColumn, ByVal node As TreeListNode, ByVal value As Object)
            MyBase.New(node)
            Me.Column = column
            m_Value = value
        End Sub

        Public ReadOnly Property Column As TreeListColumn

        Public ReadOnly Property Value() As Object
            Get
                Return m_Value
            End Get
        End Property
    End Class

    Public Delegate Sub CellValueChangedEventHandler(ByVal sender As Object, ByVal e As CellValueChangedEventArgs)

    Public Class GetSelectImageEventArgs
        Inherits NodeEventArgs

        Private m_FocusedNode As Boolean

        Public Property NodeImageIndex As Integer

        Public Sub New(ByVal node As TreeListNode, ByVal imageIndex As Integer, ByVal focusedNode As Boolean)
            MyBase.New(node)
            NodeImageIndex = imageIndex
            m_FocusedNode = focusedNode
        End Sub

        Public ReadOnly Property FocusedNode() As Boolean
            Get
                Return m_FocusedNode
            End Get
        End Property
    End Class

    Public Delegate Sub GetSelectImageEventHandler(ByVal sender As Object, ByVal e As GetSelectImageEventArgs)

    ''' <summary>
    ''' A tree with columns on a Windows Forms TreeView.
    ''' </summary>
    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize

        Private Const HEADER_HEIGHT As Integer = 20

        Private WithEvents m_View As TreeView
        Private WithEvents m_Header As Panel
        Private m_Nodes As TreeListNodes
        Private m_Columns As TreeListColumnCollection
        Private m_FilterConditions As FilterConditionCollection
        Private m_FormatConditions As New StyleFormatConditionCollection
        Private m_RepositoryItems As New List(Of RepositoryItem)
        Private m_OptionsBehavior As New TreeListOptionsBehavior
        Private m_OptionsSelection As New TreeListOptionsSelection
        Private m_OptionsView As New TreeListOptionsView
        Private m_Appearance As New TreeListAppearanceCollection
        Private m_SelectImageList As Object
        Private m_StateImageList As Object
        Private m_TreeLineStyle As LineStyle = LineStyle.Percent50
        Private m_NextId As Integer
        Private m_LockCount As Integer
        Private m_Syncing As Integer
        Private m_FocusedNode As TreeListNode
        Private m_FocusedColumn As TreeListColumn
        Private m_Editor As BaseEdit
        Private m_EditorNode As TreeListNode
        Private m_EditorColumn As TreeListColumn

        Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
        Public Event AfterCheckNode As NodeEventHandler
        Public Event AfterExpand As NodeEventHandler
        Public Event AfterCollapse As NodeEventHandler
        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event GetSelectImage As GetSelectImageEventHandler
        Public Event FocusedColumnChanged As EventHandler

        Public Sub New()
            m_Nodes = New TreeListNodes(Me, Nothing)
            m_Columns = New TreeListColumnCollection(Me)
            m_FilterConditions = New FilterConditionCollection(Me)
            Me.Selection = New TreeListMultiSelection(Me)
            m_OptionsBehavior.Owner = Me
            m_OptionsView.Owner = Me
            m_View = New TreeView
            m_View.Dock = DockStyle.Fill
            m_View.HideSelection = False
            m_View.DrawMode = TreeViewDrawMode.OwnerDrawText
            m_View.BorderStyle = System.Windows.Forms.BorderStyle.None
            m_Header = New Panel
            m_Header.Dock = DockStyle.Top
            m_Header.Height = HEADER_HEIGHT
            Controls.Add(m_View)
            Controls.Add(m_Header)
            BackColor = SystemColors.Window
            Padding = New Padding(1)
            ApplyOptions()
        End Sub

#Region "Settings"

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Columns() As TreeListColumnCollection
            Get
                Return m_Columns
            End Get
        End Property

        Public ReadOnly Property Nodes() As TreeListNodes
            Get
                Return m_Nodes
            End Get
        End Property

        Public ReadOnly Property FilterConditions() As FilterConditionCollection
            Get
                Return m_FilterConditions
            End Get
        End Property

        Public ReadOnly Property FormatConditions() As StyleFormatConditionCollection
            Get
                Return m_FormatConditions
            End Get
        End Property

        Public ReadOnly Property RepositoryItems() As RepositoryItemCollection
            Get
                Return New RepositoryItemCollection(m_RepositoryItems)
            End Get
        End Property

        Public ReadOnly Property OptionsBehavior() As TreeListOptionsBehavior
            Get
                Return m_OptionsBehavior
            End Get
        End Property

        Public ReadOnly Property OptionsSelection() As TreeListOptionsSelection
            Get
                Return m_OptionsSelection
            End Get
        End Property

        Public ReadOnly Property OptionsView() As TreeListOptionsView
            Get
                Return m_OptionsView
            End Get
        End Property

        Public ReadOnly Property Appearance() As TreeListAppearanceCollection
            Get
                Return m_Appearance
            End Get
        End Property

        Public ReadOnly Property Selection As TreeListMultiSelection

        ''' <summary>
        ''' The node images (an ImageList); ImageIndex and SelectImageIndex point into it.
        ''' </summary>
        Public Property SelectImageList() As Object
            Get
                Return m_SelectImageList
            End Get
            Set(ByVal value As Object)
                m_SelectImageList = value
                m_View.ImageList = TryCast(value, ImageList)
            End Set
        End Property

        Public Property StateImageList() As Object
            Get
                Return m_StateImageList
            End Get
            Set(ByVal value As Object)
                m_StateImageList = value
            End Set
        End Property

        Public Property TreeLineStyle() As LineStyle
            Get
                Return m_TreeLineStyle
            End Get
            Set(ByVal value As LineStyle)
                m_TreeLineStyle = value
                ApplyOptions()
            End Set
        End Property

        Friend Sub ApplyOptions()
            If m_View Is Nothing Then Return
            m_View.CheckBoxes = m_OptionsView.ShowCheckBoxes
            m_View.ShowPlusMinus = m_OptionsView.ShowButtons
            m_View.ShowRootLines = m_OptionsView.ShowRoot
            ' Only None versus any other style matters: every other value turns on the TreeView's
            ' standard lines, so Dark, Solid, Wide and the rest all look the same here, whereas
            ' DevExpress draws each style differently.
            m_View.ShowLines = m_TreeLineStyle <> LineStyle.None
            m_Header.Visible = m_OptionsView.ShowColumns
            If m_View.CheckBoxes Then SyncChecks(m_Nodes)
        End Sub

        Private Sub SyncChecks(ByVal nodes As TreeListNodes)
            For Each n As TreeListNode In nodes
                If n.ViewNode IsNot Nothing Then
                    m_Syncing += 1
                    n.ViewNode.Checked = n.Checked
                    m_Syncing -= 1
                End If
                SyncChecks(n.Nodes)
            Next
        End Sub

#End Region

#Region "Columns"

        Friend ReadOnly Property VisibleColumnCount() As Integer
            Get
                Return GetVisibleColumns().Count
            End Get
        End Property

        ''' <summary>
        ''' The shown columns in VisibleIndex order.
        ''' </summary>
        Public Function GetVisibleColumns() As List(Of TreeListColumn)
            Dim l As New List(Of TreeListColumn)
            For Each c As TreeListColumn In m_Columns
                If c.Visible AndAlso c.VisibleIndex >= 0 Then l.Add(c)
            Next
            l.Sort(Function(a, b) a.VisibleIndex.CompareTo(b.VisibleIndex))
            Return l
        End Function

        Public Function GetColumnByVisibleIndex(ByVal visibleIndex As Integer) As TreeListColumn
            Dim l As List(Of TreeListColumn) = GetVisibleColumns()
            If visibleIndex < 0 OrElse visibleIndex >= l.Count Then Return Nothing
            Return l(visibleIndex)
        End Function

        Public Property FocusedColumn() As TreeListColumn
            Get
                If m_FocusedColumn Is Nothing OrElse Not m_Columns.Contains(m_FocusedColumn) Then Return GetColumnByVisibleIndex(0)
                Return m_FocusedColumn
            End Get
            Set(ByVal value As TreeListColumn)
                If value Is m_FocusedColumn Then Return
                m_FocusedColumn = value
                m_View.Invalidate()
                RaiseEvent FocusedColumnChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub OnColumnsChanged()
            If m_View Is Nothing Then Return
            m_Header.Invalidate()
            m_View.Invalidate()
        End Sub

        ''' <summary>
        ''' Left and right edge of each shown column, in TreeView coordinates; with AutoWidth the
        ''' columns that are not fixed share the width left over.
        ''' </summary>
        Private Function GetColumnEdges(ByVal cols As List(Of TreeListColumn)) As Integer()
            Dim edges(cols.Count) As Integer
            Dim total, flex As Integer
            For Each c As TreeListColumn In cols
                total += c.Width
                If Not c.OptionsColumn.FixedWidth Then flex += c.Width
            Next
            Dim extra As Integer = m_View.ClientSize.Width - total
            Dim x As Integer = 0
            For i As Integer = 0 To cols.Count - 1
                edges(i) = x
                Dim w As Integer = cols(i).Width
                If m_OptionsView.AutoWidth AndAlso flex > 0 AndAlso Not cols(i).OptionsColumn.FixedWidth Then w = Math.Max(cols(i).MinWidth, w + CInt(extra * (cols(i).Width / flex)))
                x += w
            Next
            edges(cols.Count) = x
            Return edges
        End Function

        Private Sub m_Header_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles m_Header.Paint
            Dim cols As List(Of TreeListColumn) = GetVisibleColumns()
            Dim edges As Integer() = GetColumnEdges(cols)
            e.Graphics.FillRectangle(SystemBrushes.Control, m_Header.ClientRectangle)
            For i As Integer = 0 To cols.Count - 1
                Dim r As New Rectangle(edges(i), 0, edges(i + 1) - edges(i) - 1, m_Header.Height - 1)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
                TextRenderer.DrawText(e.Graphics, cols(i).Caption, Font, r, SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.Left)
            Next
        End Sub

        Private Sub m_View_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles m_View.Resize
            m_Header.Invalidate()
            m_View.Invalidate()
        End Sub

#End Region

#Region "Nodes"

        Public Sub BeginUnboundLoad()
            m_LockCount += 1
        End Sub

        Public Sub EndUnboundLoad()
            If m_LockCount > 0 Then m_LockCount -= 1
            If m_LockCount = 0 Then RefreshView()
        End Sub

        Public Sub BeginUpdate()
            BeginUnboundLoad()
        End Sub

        Public Sub EndUpdate()
            EndUnboundLoad()
        End Sub

        ''' <summary>
        ''' Adds a node with the given values under the node with the given Id (-1: at the root).
        ''' </summary>
        Public Function AppendNode(ByVal nodeData As Object, ByVal parentNodeId As Integer) As TreeListNode
            Return AppendNode(nodeData, FindNodeByID(parentNodeId))
        End Function

        Public Function AppendNode(ByVal nodeData As Object, ByVal parentNodeId As Integer, ByVal imageIndex As Integer, ByVal selectImageIndex As Integer, ByVal stateImageIndex As Integer) As TreeListNode
            Return AppendNode(nodeData, FindNodeByID(parentNodeId), imageIndex, selectImageIndex, stateImageIndex)
        End Function

        Public Function AppendNode(ByVal nodeData As Object, ByVal parentNode As TreeListNode) As TreeListNode
            Return AppendNode(nodeData, parentNode, -1, -1, -1)
        End Function

        Public Function AppendNode(ByVal nodeData As Object, ByVal parentNode As TreeListNode, ByVal imageIndex As Integer, ByVal selectImageIndex As Integer, ByVal stateImageIndex As Integer) As TreeListNode
            Dim owner As TreeListNodes = If(parentNode Is Nothing, m_Nodes, parentNode.Nodes)
            Dim n As TreeListNode = owner.CreateNode(m_NextId)
            m_NextId += 1
            n.SetValues(nodeData)
            m_Syncing += 1
            Try
                n.ImageIndex = imageIndex
                n.SelectImageIndex = selectImageIndex
                n.StateImageIndex = stateImageIndex
            Finally
                m_Syncing -= 1
            End Try
            If m_LockCount = 0 Then AddViewNode(n)
            Return n
        End Function

        ''' <summary>
        ''' The node with the given Id, or Nothing.
        ''' </summary>
        Public Function FindNodeByID(ByVal id As Integer) As TreeListNode
            If id < 0 Then Return Nothing
            Return FindNodeByID(m_Nodes, id)
        End Function

        Private Function FindNodeByID(ByVal nodes As TreeListNodes, ByVal id As Integer) As TreeListNode
            For Each n As TreeListNode In nodes
                If n.Id = id Then Return n
                Dim f As TreeListNode = FindNodeByID(n.Nodes, id)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        Public Sub ClearNodes()
            m_Nodes.Clear()
        End Sub

        Public Sub DeleteNode(ByVal node As TreeListNode)
            node.Remove()
        End Sub

        Public Sub ExpandAll()
            BeginUpdate()
            For Each n As TreeListNode In m_Nodes
                n.ExpandAll()
            Next
            EndUpdate()
        End Sub

        Public Sub CollapseAll()
            BeginUpdate()
            For Each n As TreeListNode In m_Nodes
                n.CollapseAll()
            Next
            EndUpdate()
        End Sub

        ''' <summary>
        ''' The number of nodes shown (filtered in, under expanded parents).
        ''' </summary>
        Public ReadOnly Property VisibleNodesCount() As Integer
            Get
                Return CountShown(m_Nodes)
            End Get
        End Property

        Private Function CountShown(ByVal nodes As TreeListNodes) As Integer
            Dim n As Integer = 0
            For Each nd As TreeListNode In nodes
                If IsNodeShown(nd) Then
                    n += 1
                    If nd.Expanded Then n += CountShown(nd.Nodes)
                End If
            Next
            Return n
        End Function

        ''' <summary>
        ''' True when the node itself passes Visible and the filter.
        ''' </summary>
        Private Function IsNodeShown(ByVal node As TreeListNode) As Boolean
            If Not node.Visible Then Return False
            If Not m_OptionsBehavior.EnableFiltering Then Return True
            For Each fc As FilterCondition In m_FilterConditions
                If fc.Visible AndAlso Not fc.IsFit(node) Then Return False
            Next
            Return True
        End Function

        Public Property FocusedNode() As TreeListNode
            Get
                Return m_FocusedNode
            End Get
            Set(ByVal value As TreeListNode)
                If value Is m_FocusedNode Then Return
                m_Syncing += 1
                Try
                    m_View.SelectedNode = If(value Is Nothing, Nothing, value.ViewNode)
                Finally
                    m_Syncing -= 1
                End Try
                SetFocusedNode(value)
            End Set
        End Property

        Private Sub SetFocusedNode(ByVal node As TreeListNode)
            If node Is m_FocusedNode Then Return
            Dim old As TreeListNode = m_FocusedNode
            m_FocusedNode = node
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(old, node))
        End Sub

        Public Sub SetFocusedNode(ByVal node As TreeListNode, ByVal dummy As Boolean)
            FocusedNode = node
        End Sub

        Public Sub MakeNodeVisible(ByVal node As TreeListNode)
            If node IsNot Nothing AndAlso node.ViewNode IsNot Nothing Then node.ViewNode.EnsureVisible()
        End Sub

#End Region

#Region "Keeping the TreeView in step"

        ''' <summary>
        ''' Builds the TreeView nodes again from the tree's own nodes.
        ''' </summary>
        Public Sub RefreshView()
            If m_View Is Nothing OrElse m_LockCount > 0 Then Return
            CloseEditor(False)
            m_Syncing += 1
            Try
                m_View.BeginUpdate()
                m_View.Nodes.Clear()
                ClearViewNodes(m_Nodes)
                AddViewNodes(m_Nodes, m_View.Nodes)
                If m_FocusedNode IsNot Nothing AndAlso m_FocusedNode.ViewNode IsNot Nothing Then m_View.SelectedNode = m_FocusedNode.ViewNode
            Finally
                m_View.EndUpdate()
                m_Syncing -= 1
            End Try
            If m_FocusedNode IsNot Nothing AndAlso m_FocusedNode.ViewNode Is Nothing Then SetFocusedNode(Nothing)
            EnsureFocus()
            m_View.Invalidate()
        End Sub

        ''' <summary>
        ''' With no node focused, the first node shown takes the focus.
        ''' </summary>
        Private Sub EnsureFocus()
            If m_FocusedNode IsNot Nothing OrElse m_View.Nodes.Count = 0 OrElse m_LockCount > 0 Then Return
            FocusedNode = ModelNode(m_View.Nodes(0))
        End Sub

        Private Sub AddViewNodes(ByVal nodes As TreeListNodes, ByVal target As TreeNodeCollection)
            For Each n As TreeListNode In nodes
                If IsNodeShown(n) Then
                    Dim tn As TreeNode = CreateViewNode(n)
                    target.Add(tn)
                    AddViewNodes(n.Nodes, tn.Nodes)
                    If n.Expanded Then tn.Expand()
                End If
            Next
        End Sub

        Private Sub ClearViewNodes(ByVal nodes As TreeListNodes)
            For Each n As TreeListNode In nodes
                n.ViewNode = Nothing
                ClearViewNodes(n.Nodes)
            Next
        End Sub

        Private Function CreateViewNode(ByVal n As TreeListNode) As TreeNode
            Dim tn As New TreeNode(GetNodeText(n))
            tn.Tag = n
            tn.Checked = n.Checked
            n.ViewNode = tn
            ApplyNodeImages(n)
            Return tn
        End Function

        ''' <summary>
        ''' Shows one newly added node (when its parent is shown).
        ''' </summary>
        Private Sub AddViewNode(ByVal n As TreeListNode)
            If Not IsNodeShown(n) Then Return
            Dim target As TreeNodeCollection
            If n.ParentNode Is Nothing Then
                target = m_View.Nodes
            ElseIf n.ParentNode.ViewNode IsNot Nothing Then
                target = n.ParentNode.ViewNode.Nodes
            Else
                Return
            End If
            m_Syncing += 1
            Try
                target.Add(CreateViewNode(n))
                If n.ParentNode IsNot Nothing AndAlso n.ParentNode.Expanded Then n.ParentNode.ViewNode.Expand()
            Finally
                m_Syncing -= 1
            End Try
            EnsureFocus()
        End Sub

        Private Function GetNodeText(ByVal n As TreeListNode) As String
            Dim c As TreeListColumn = GetColumnByVisibleIndex(0)
            If c Is Nothing Then Return If(n.GetValue(0) Is Nothing, String.Empty, n.GetValue(0).ToString())
            Return n.GetDisplayText(c)
        End Function

        ''' <summary>
        ''' Sets the TreeView images of a node, through GetSelectImage handlers.
        ''' </summary>
        Private Sub ApplyNodeImages(ByVal n As TreeListNode)
            Dim tn As TreeNode = n.ViewNode
            If tn Is Nothing Then Return
            Dim e1 As New GetSelectImageEventArgs(n, n.ImageIndex, False)
            RaiseEvent GetSelectImage(Me, e1)
            Dim e2 As New GetSelectImageEventArgs(n, If(n.SelectImageIndex >= 0, n.SelectImageIndex, n.ImageIndex), True)
            RaiseEvent GetSelectImage(Me, e2)
            tn.ImageIndex = e1.NodeImageIndex
            tn.SelectedImageIndex = e2.NodeImageIndex
        End Sub

        Friend Sub OnNodeChanged(ByVal n As TreeListNode)
            If n.ViewNode Is Nothing Then Return
            Dim s As String = GetNodeText(n)
            If n.ViewNode.Text <> s Then n.ViewNode.Text = s
            m_View.Invalidate()
        End Sub

        Friend Sub OnNodeCheckSet(ByVal n As TreeListNode)
            If n.ViewNode Is Nothing OrElse n.ViewNode.Checked = n.Checked Then Return
            m_Syncing += 1
            Try
                n.ViewNode.Checked = n.Checked
            Finally
                m_Syncing -= 1
            End Try
        End Sub

        Friend Sub OnNodeExpandSet(ByVal n As TreeListNode)
            If n.ViewNode Is Nothing Then Return
            m_Syncing += 1
            Try
                If n.Expanded Then n.ViewNode.Expand() Else n.ViewNode.Collapse(True)
            Finally
                m_Syncing -= 1
            End Try
            ApplyNodeImages(n)
        End Sub

        Friend Sub OnNodeImageSet(ByVal n As TreeListNode)
            If m_Syncing = 0 OrElse n.ViewNode IsNot Nothing Then ApplyNodeImages(n)
        End Sub

        Friend Sub OnNodeRemoved(ByVal n As TreeListNode)
            If n.ViewNode IsNot Nothing Then
                m_Syncing += 1
                n.ViewNode.Remove()
                m_Syncing -= 1
                n.ViewNode = Nothing
            End If
            If m_FocusedNode Is n OrElse IsDescendant(m_FocusedNode, n) Then SetFocusedNode(Nothing)
        End Sub

        Friend Sub OnNodesCleared(ByVal nodes As TreeListNodes, ByVal old As List(Of TreeListNode))
            If nodes Is m_Nodes Then
                m_NextId = 0
                CloseEditor(False)
                m_Syncing += 1
                m_View.Nodes.Clear()
                m_Syncing -= 1
                If m_FocusedNode IsNot Nothing Then SetFocusedNode(Nothing)
                Return
            End If
            For Each n As TreeListNode In old
                OnNodeRemoved(n)
            Next
        End Sub

        Private Shared Function IsDescendant(ByVal node As TreeListNode, ByVal ancestor As TreeListNode) As Boolean
            If node Is Nothing Then Return False
            Dim p As TreeListNode = node.ParentNode
            While p IsNot Nothing
                If p Is ancestor Then Return True
                p = p.ParentNode
            End While
            Return False
        End Function

        Private Shared Function ModelNode(ByVal tn As TreeNode) As TreeListNode
            If tn Is Nothing Then Return Nothing
            Return TryCast(tn.Tag, TreeListNode)
        End Function

        Private Sub m_View_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_View.AfterSelect
            If m_Syncing > 0 Then Return
            SetFocusedNode(ModelNode(e.Node))
        End Sub

        Private Sub m_View_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_View.AfterCheck
            If m_Syncing > 0 Then Return
            Dim n As TreeListNode = ModelNode(e.Node)
            If n Is Nothing Then Return
            n.SetCheckedFromView(e.Node.Checked)
            RaiseEvent AfterCheckNode(Me, New NodeEventArgs(n))
        End Sub

        Private Sub m_View_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_View.AfterExpand
            If m_Syncing > 0 Then Return
            Dim n As TreeListNode = ModelNode(e.Node)
            If n Is Nothing Then Return
            n.SetExpandedFromView(True)
            ApplyNodeImages(n)
            RaiseEvent AfterExpand(Me, New NodeEventArgs(n))
        End Sub

        Private Sub m_View_AfterCollapse(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_View.AfterCollapse
            If m_Syncing > 0 Then Return
            Dim n As TreeListNode = ModelNode(e.Node)
            If n Is Nothing Then Return
            n.SetExpandedFromView(False)
            ApplyNodeImages(n)
            RaiseEvent AfterCollapse(Me, New NodeEventArgs(n))
        End Sub

#End Region

#Region "Drawing"

        ''' <summary>
        ''' Draws the node's values column by column; the first column starts at the node text.
        ''' </summary>
        Private Sub m_View_DrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs) Handles m_View.DrawNode
            Dim n As TreeListNode = ModelNode(e.Node)
            If n Is Nothing OrElse e.Bounds.Height <= 0 Then
                e.DrawDefault = True
                Return
            End If
            Dim cols As List(Of TreeListColumn) = GetVisibleColumns()
            Dim edges As Integer() = GetColumnEdges(cols)
            Dim focused As Boolean = (e.State And TreeNodeStates.Selected) <> 0
            Dim rowBack As Color = m_View.BackColor
            Dim rowFore As Color = m_View.ForeColor
            Dim rowFont As Font = m_View.Font
            For Each fc As StyleFormatCondition In m_FormatConditions
                If fc.ApplyToRow AndAlso fc.IsFit(n) Then ApplyAppearance(fc.Appearance, rowBack, rowFore, rowFont)
            Next
            If focused Then
                rowBack = SystemColors.Highlight
                rowFore = SystemColors.HighlightText
                ApplyAppearance(m_Appearance.FocusedRow, rowBack, rowFore, rowFont)
            End If
            If cols.Count = 0 Then
                DrawCell(e.Graphics, New Rectangle(e.Bounds.X, e.Bounds.Y, Math.Max(e.Bounds.Width, m_View.ClientSize.Width - e.Bounds.X), e.Bounds.Height), e.Node.Text, rowBack, rowFore, rowFont, Nothing, Nothing)
                Return
            End If
            For i As Integer = 0 To cols.Count - 1
                Dim left As Integer = If(i = 0, e.Bounds.X, edges(i))
                Dim r As New Rectangle(left, e.Bounds.Y, Math.Max(0, edges(i + 1) - left), e.Bounds.Height)
                If r.Width <= 0 Then Continue For
                Dim back As Color = rowBack
                Dim fore As Color = rowFore
                Dim f As Font = rowFont
                If Not focused Then
                    For Each fc As StyleFormatCondition In m_FormatConditions
                        If Not fc.ApplyToRow AndAlso fc.Column Is cols(i) AndAlso fc.IsFit(n) Then ApplyAppearance(fc.Appearance, back, fore, f)
                    Next
                End If
                DrawCell(e.Graphics, r, n.GetDisplayText(cols(i)), back, fore, f, cols(i).ColumnEdit, n.GetValue(cols(i)))
                If m_OptionsView.ShowVertLines AndAlso i < cols.Count - 1 Then e.Graphics.DrawLine(SystemPens.ControlLight, edges(i + 1) - 1, r.Top, edges(i + 1) - 1, r.Bottom)
            Next
        End Sub

        Private Shared Sub ApplyAppearance(ByVal a As Utils.AppearanceObject, ByRef back As Color, ByRef fore As Color, ByRef f As Font)
            If a.Options.UseBackColor AndAlso Not a.BackColor.IsEmpty Then back = a.BackColor
            If a.Options.UseForeColor AndAlso Not a.ForeColor.IsEmpty Then fore = a.ForeColor
            If a.Options.UseFont AndAlso a.Font IsNot Nothing Then f = a.Font
        End Sub

        ''' <summary>
        ''' Draws one cell: a check box for a check editor, the item image for an image combo box,
        ''' otherwise the text.
        ''' </summary>
        Private Sub DrawCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal text As String, ByVal back As Color, ByVal fore As Color, ByVal f As Font, ByVal edit As RepositoryItem, ByVal value As Object)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            If TypeOf edit Is RepositoryItemCheckEdit Then
                Dim sz As Integer = Math.Min(13, r.Height - 2)
                Dim cb As New Rectangle(r.X + (r.Width - sz) \ 2, r.Y + (r.Height - sz) \ 2, sz, sz)
                ControlPaint.DrawCheckBox(g, cb, If(RepositoryItemCheckEdit.IsTrue(value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                Return
            End If
            Dim ic As RepositoryItemImageComboBox = TryCast(edit, RepositoryItemImageComboBox)
            If ic IsNot Nothing Then
                Dim it As XtraEditors.Controls.ImageComboBoxItem = ic.Items.GetItem(value)
                Dim il As ImageList = TryCast(ic.SmallImages, ImageList)
                If it IsNot Nothing AndAlso il IsNot Nothing AndAlso it.ImageIndex >= 0 AndAlso it.ImageIndex < il.Images.Count Then
                    g.DrawImage(il.Images(it.ImageIndex), r.X + 1, r.Y + Math.Max(0, (r.Height - il.ImageSize.Height) \ 2))
                    r = New Rectangle(r.X + il.ImageSize.Width + 3, r.Y, Math.Max(0, r.Width - il.ImageSize.Width - 3), r.Height)
                End If
            End If
            TextRenderer.DrawText(g, text, f, r, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.Left)
        End Sub

#End Region

#Region "Mouse, keys and in-place editing"

        ''' <summary>
        ''' The shown node on the row at a TreeView y position.
        ''' </summary>
        Private Function ViewNodeAtY(ByVal y As Integer) As TreeNode
            Dim tn As TreeNode = m_View.TopNode
            While tn IsNot Nothing
                If y >= tn.Bounds.Top AndAlso y < tn.Bounds.Bottom Then Return tn
                If tn.Bounds.Top > y Then Return Nothing
                tn = tn.NextVisibleNode
            End While
            Return Nothing
        End Function

        Private Function ColumnAtX(ByVal x As Integer) As TreeListColumn
            Dim cols As List(Of TreeListColumn) = GetVisibleColumns()
            Dim edges As Integer() = GetColumnEdges(cols)
            For i As Integer = 0 To cols.Count - 1
                If x >= edges(i) AndAlso x < edges(i + 1) Then Return cols(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' What lies at a point given in the tree list's coordinates.
        ''' </summary>
        Public Function CalcHitInfo(ByVal pt As Point) As TreeListHitInfo
            Dim vp As Point = m_View.PointToClient(PointToScreen(pt))
            If Not m_View.ClientRectangle.Contains(vp) Then
                If m_Header.Visible AndAlso m_Header.Bounds.Contains(pt) Then Return New TreeListHitInfo(HitInfoType.Column, Nothing, ColumnAtX(pt.X - m_Header.Left), pt)
                Return New TreeListHitInfo(HitInfoType.None, Nothing, Nothing, pt)
            End If
            Dim tn As TreeNode = ViewNodeAtY(vp.Y)
            If tn Is Nothing Then Return New TreeListHitInfo(HitInfoType.Empty, Nothing, Nothing, pt)
            Dim col As TreeListColumn = ColumnAtX(vp.X)
            ' Only None, Empty, Cell, Button, SelectImage and Column are ever reported. State
            ' images, the row indicator and the other parts that DevExpress reports are never told
            ' apart here.
            Dim hit As HitInfoType = HitInfoType.Cell
            If vp.X < tn.Bounds.Left Then
                hit = HitInfoType.Button
                If m_View.ImageList IsNot Nothing AndAlso vp.X >= tn.Bounds.Left - m_View.ImageList.ImageSize.Width - 3 Then hit = HitInfoType.SelectImage
            End If
            Return New TreeListHitInfo(hit, ModelNode(tn), col, pt)
        End Function

        Private Function ToTree(ByVal e As MouseEventArgs) As MouseEventArgs
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + m_View.Left, e.Y + m_View.Top, e.Delta)
        End Function

        Private Sub m_View_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_View.MouseDown
            Dim tn As TreeNode = ViewNodeAtY(e.Y)
            If tn IsNot Nothing AndAlso e.X >= tn.Bounds.Left Then
                If m_View.SelectedNode IsNot tn Then m_View.SelectedNode = tn
                Dim col As TreeListColumn = ColumnAtX(e.X)
                If col IsNot Nothing Then FocusedColumn = col
                ' Any single left click on a cell opens its editor, even on a node that was not
                ' focused, and OptionsBehavior.ImmediateEditor is ignored. In DevExpress, with
                ' ImmediateEditor off, only a click into the already focused cell opens the
                ' editor.
                If e.Button = MouseButtons.Left AndAlso e.Clicks = 1 AndAlso col IsNot Nothing Then ShowEditor(ModelNode(tn), col)
            End If
            OnMouseDown(ToTree(e))
        End Sub

        Private Sub m_View_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_View.MouseUp
            OnMouseUp(ToTree(e))
        End Sub

        Private Sub m_View_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_View.MouseClick
            OnMouseClick(ToTree(e))
        End Sub

        Private Sub m_View_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_View.MouseDoubleClick
            OnMouseDoubleClick(ToTree(e))
        End Sub

        Private Sub m_View_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_View.Click
            OnClick(e)
        End Sub

        Private Sub m_View_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_View.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub m_View_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_View.KeyDown
            OnKeyDown(e)
            If Not e.Handled AndAlso e.KeyCode = Keys.F2 AndAlso m_FocusedNode IsNot Nothing AndAlso FocusedColumn IsNot Nothing Then
                ShowEditor(m_FocusedNode, FocusedColumn)
                e.Handled = True
            End If
        End Sub

        Private Sub m_View_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_View.KeyUp
            OnKeyUp(e)
        End Sub

        Private Sub m_View_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles m_View.KeyPress
            OnKeyPress(e)
        End Sub

        Private Sub m_View_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_View.GotFocus
            OnGotFocus(e)
        End Sub

        Private Sub m_View_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_View.LostFocus
            OnLostFocus(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not m_View.Focused AndAlso (m_Editor Is Nothing OrElse Not m_Editor.ContainsFocus) Then m_View.Focus()
        End Sub

        ''' <summary>
        ''' The in-place editor open now, or Nothing.
        ''' </summary>
        Public ReadOnly Property ActiveEditor() As BaseEdit
            Get
                Return m_Editor
            End Get
        End Property

        ''' <summary>
        ''' Edits a cell in place where the tree and the column allow it: a check box cell toggles,
        ''' any other cell gets the column's editor (a text editor when it has none).
        ''' </summary>
        Private Sub ShowEditor(ByVal node As TreeListNode, ByVal col As TreeListColumn)
            CloseEditor(True)
            If node Is Nothing OrElse node.ViewNode Is Nothing Then Return
            If Not m_OptionsBehavior.Editable OrElse Not col.OptionsColumn.AllowEdit OrElse col.OptionsColumn.ReadOnly Then Return
            Dim item As RepositoryItem = col.ColumnEdit
            If item IsNot Nothing AndAlso item.ReadOnly Then Return
            If TypeOf item Is RepositoryItemCheckEdit Then
                Dim v As Boolean = Not RepositoryItemCheckEdit.IsTrue(node.GetValue(col))
                node.SetValue(col, v)
                RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(col, node, v))
                Return
            End If
            If item Is Nothing Then item = New RepositoryItemTextEdit
            Dim ed As BaseEdit = item.CreateEditor()
            ed.UseProperties(item)
            Dim cols As List(Of TreeListColumn) = GetVisibleColumns()
            Dim edges As Integer() = GetColumnEdges(cols)
            Dim i As Integer = cols.IndexOf(col)
            Dim left As Integer = If(i = 0, node.ViewNode.Bounds.Left, edges(i))
            ed.Bounds = New Rectangle(left, node.ViewNode.Bounds.Top, Math.Max(20, edges(i + 1) - left), node.ViewNode.Bounds.Height + 2)
            ed.EditValue = node.GetValue(col)
            m_Editor = ed
            m_EditorNode = node
            m_EditorColumn = col
            AddHandler ed.EditValueChanged, AddressOf Editor_EditValueChanged
            AddHandler ed.Leave, AddressOf Editor_Leave
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            m_View.Controls.Add(ed)
            ed.Focus()
        End Sub

        Private Sub Editor_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Each change of the editor's value is written into the node and raises
            ' CellValueChanged at once, so Escape (CloseEditor with False) leaves the typed value
            ' in the node. DevExpress posts the value only when the editor is posted or closed,
            ' and cancelling discards it.
            If sender IsNot m_Editor Then Return
            m_EditorNode.SetValue(m_EditorColumn, m_Editor.EditValue)
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(m_EditorColumn, m_EditorNode, m_Editor.EditValue))
        End Sub

        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            Dim pe As PopupBaseEdit = TryCast(m_Editor, PopupBaseEdit)
            If pe IsNot Nothing AndAlso pe.IsPopupOpen Then Return
            BeginInvoke(New MethodInvoker(Sub() If m_Editor Is sender AndAlso Not m_Editor.ContainsFocus Then CloseEditor(True)))
        End Sub

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
                CloseEditor(e.KeyCode = Keys.Enter)
                m_View.Focus()
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Removes the in-place editor; its value has been written into the node already unless
        ''' the edit is cancelled.
        ''' </summary>
        Public Sub CloseEditor(ByVal post As Boolean)
            If m_Editor Is Nothing Then Return
            Dim ed As BaseEdit = m_Editor
            m_Editor = Nothing
            RemoveHandler ed.EditValueChanged, AddressOf Editor_EditValueChanged
            RemoveHandler ed.Leave, AddressOf Editor_Leave
            Dim pe As PopupBaseEdit = TryCast(ed, PopupBaseEdit)
            If pe IsNot Nothing AndAlso pe.IsPopupOpen Then pe.CancelPopup()
            ed.UseProperties(Nothing)
            m_View.Controls.Remove(ed)
            ed.Dispose()
            If m_EditorNode IsNot Nothing Then OnNodeChanged(m_EditorNode)
            m_EditorNode = Nothing
            m_EditorColumn = Nothing
        End Sub

        Public Sub PostEditor()
            If m_Editor IsNot Nothing Then Editor_EditValueChanged(m_Editor, EventArgs.Empty)
        End Sub

#End Region

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(200, 200)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_LockCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUnboundLoad()
        End Sub
    End Class

    ''' <summary>
    ''' The repository items of a tree list (the editors its columns may use).
    ''' </summary>
    Public Class RepositoryItemCollection
        Private m_List As List(Of RepositoryItem)

        Friend Sub New(ByVal list As List(Of RepositoryItem))
            m_List = list
        End Sub

        Public Sub AddRange(ByVal items As RepositoryItem())
            m_List.AddRange(items)
        End Sub

        Public Function Add(ByVal item As RepositoryItem) As Integer
            m_List.Add(item)
            Return m_List.Count - 1
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As RepositoryItem
            Get
                Return m_List(index)
            End Get
        End Property
    End Class

End Namespace
