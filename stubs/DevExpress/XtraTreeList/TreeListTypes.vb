' Stand-in for DevExpress.XtraTreeList options, enums, event arguments, nodes, columns, handler and operations.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum TreeListState
        Regular
        IncrementalSearch
        Editing
    End Enum

    Public Enum HitInfoType
        None
        Empty
        Cell
        Button
        Check
        StateImage
        SelectImage
        Column
        Row
    End Enum

    Public Enum DefaultNodeCheckBoxStyle
        [Default]
        Check
        Radio
    End Enum

    Public Enum NodeCheckBoxStyle
        [Default]
        Check
        Radio
        None
    End Enum

    Public Enum DrawFocusRectStyle
        None
        CellFocus
        RowFocus
        RowFullFocus
    End Enum

    Public Class TreeListOptionsView
        Public Property ShowCheckBoxes As Boolean
        Public Property CheckBoxStyle As DefaultNodeCheckBoxStyle
        Public Property RootCheckBoxStyle As NodeCheckBoxStyle
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowButtons As Boolean = True
        Public Property ShowColumns As Boolean = True
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowVertLines As Boolean = True
        Public Property ShowIndentAsRowStyle As Boolean
        Public Property ShowIndicator As Boolean = True
        Public Property ShowRoot As Boolean = True
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
    End Class

    Public Class TreeListOptionsBehavior
        Public Property AllowBelnorexOnDblClick As Boolean = True
        Public Property AllowIncrementalSearch As Boolean
        Public Property AllowIndeterminateCheckState As Boolean
        Public Property AutoNodeHeight As Boolean = True
        Public Property BelnorexNodesOnIncrementalSearch As Boolean
        Public Property Editable As Boolean = True
        Public Property EnableFiltering As Boolean
    End Class

    Public Class TreeListOptionsFind
        Public Property AllowIncrementalSearch As Boolean
    End Class

    Public Class TreeListOptionsNavigation
        Public Property AutoMoveRowFocus As Boolean
    End Class

    Public Class TreeListOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property MultiSelect As Boolean
    End Class

    Public Class TreeListAppearanceCollection
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property HorzLine As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property TreeLine As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
    End Class

    ''' <summary>A value rule: rows (or cells) whose column value meets the condition get the rule's appearance.</summary>
    Public Class TreeListFormatRule
        Public Property Column As TreeListColumn
        Public Property Appearance As Object
        Public Property Condition As Object
        Public Property Value1 As Object
        Public Property ApplyToRow As Boolean

        Friend Function Matches(value As Object) As Boolean
            Return ConditionMatches(Condition, value, Value1)
        End Function

        Friend Shared Function ConditionMatches(condition As Object, value As Object, value1 As Object) As Boolean
            If value Is Nothing OrElse value1 Is Nothing OrElse TypeOf value Is DBNull Then Return False
            Dim c As Integer
            Try
                If TypeOf value Is IComparable AndAlso value.GetType() IsNot value1.GetType() AndAlso TypeOf value1 Is IConvertible Then value1 = Convert.ChangeType(value1, value.GetType())
                c = Comparer.Default.Compare(value, value1)
            Catch
                Return False
            End Try
            ' Conditions are matched only by these six names, so any other condition, such as the
            ' suite's Between, NotBetween or Expression, gives False in this stub; the suite
            ' evaluates those too, and Between and NotBetween use a second value, which rules here
            ' do not hold.
            Select Case If(condition, "").ToString()
                Case "Equal" : Return c = 0
                Case "NotEqual" : Return c <> 0
                Case "Greater" : Return c > 0
                Case "GreaterOrEqual" : Return c >= 0
                Case "Less" : Return c < 0
                Case "LessOrEqual" : Return c <= 0
            End Select
            Return False
        End Function
    End Class

    Public Class TreeListFormatRuleCollection
        Inherits List(Of TreeListFormatRule)

        Public Function AddValueRule(column As TreeListColumn, appearance As Object, condition As Object, value1 As Object) As TreeListFormatRule
            Dim rule As New TreeListFormatRule With {.Column = column, .Appearance = appearance, .Condition = condition, .Value1 = value1}
            Add(rule)
            Return rule
        End Function
    End Class

    Public Class TreeListMultiSelection
        Inherits List(Of TreeListNode)
    End Class

    Public Class TreeListHitInfo
        Public Property HitInfoType As HitInfoType = HitInfoType.None
        Public Property Node As TreeListNode
        Public Property Column As TreeListColumn
        Public Property MousePoint As Point
    End Class

    Public Class VirtualTreeGetChildNodesInfo
        Public Sub New(node As Object)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As Object
        Public Property Children As IList
    End Class

    Public Class VirtualTreeGetCellValueInfo
        Public Sub New(node As Object, column As TreeListColumn)
            Me.Node = node
            Me.Column = column
        End Sub
        Public ReadOnly Property Node As Object
        Public ReadOnly Property Column As TreeListColumn
        Public Property CellData As Object
    End Class

    Public Class VirtualTreeSetCellValueInfo
        Public Sub New(node As Object, column As TreeListColumn, oldCellData As Object, newCellData As Object)
            Me.Node = node
            Me.Column = column
            Me.OldCellData = oldCellData
            Me.NewCellData = newCellData
        End Sub
        Public ReadOnly Property Node As Object
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property OldCellData As Object
        Public ReadOnly Property NewCellData As Object
        Public Property Cancel As Boolean
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class CheckNodeEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, prevState As CheckState, state As CheckState)
            MyBase.New(node)
            Me.PrevState = prevState
            Me.State = state
        End Sub
        Public ReadOnly Property PrevState As CheckState
        Public Property State As CheckState
        Public Property CanCheck As Boolean = True
    End Class

    Public Class GetStateImageEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public Property NodeImageIndex As Integer = -1
    End Class

    Public Class GetSelectImageEventArgs
        Inherits GetStateImageEventArgs
        Public Sub New(node As TreeListNode, focused As Boolean)
            MyBase.New(node)
            Me.FocusedNode = focused
        End Sub
        Public ReadOnly Property FocusedNode As Boolean
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(oldNode As TreeListNode, node As TreeListNode)
            MyBase.New(node)
            Me.OldNode = oldNode
        End Sub
        Public ReadOnly Property OldNode As TreeListNode
    End Class

    Public Class FilterNodeEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public Property Handled As Boolean
    End Class

    Public Class CustomDrawNodeCheckBoxEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, graphics As Graphics, bounds As Rectangle)
            MyBase.New(node)
            Me.Graphics = graphics
            Me.Bounds = bounds
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        ''' <summary>Drawing arguments of the check box (a CheckObjectInfoArgs in the suite); none here.</summary>
        Public ReadOnly Property ObjectArgs As Object
        Public Property Handled As Boolean
    End Class

    Public Class CompareNodeValuesEventArgs
        Inherits EventArgs
        Public Sub New(node1 As TreeListNode, node2 As TreeListNode, column As TreeListColumn, value1 As Object, value2 As Object, result As Integer)
            Me.Node1 = node1
            Me.Node2 = node2
            Me.Column = column
            Me.NodeValue1 = value1
            Me.NodeValue2 = value2
            Me.Result = result
        End Sub
        Public ReadOnly Property Node1 As TreeListNode
        Public ReadOnly Property Node2 As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property NodeValue1 As Object
        Public ReadOnly Property NodeValue2 As Object
        Public Property Result As Integer
    End Class

    Public Class GetCustomNodeCellEditEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, column As TreeListColumn, item As RepositoryItem)
            MyBase.New(node)
            Me.Column = column
            Me.RepositoryItem = item
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public Property RepositoryItem As RepositoryItem
    End Class

    Public Class GetCustomNodeCellStyleEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, column As TreeListColumn, appearance As AppearanceObject)
            MyBase.New(node)
            Me.Column = column
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    Public Class GetNodeDisplayValueEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, column As TreeListColumn, value As Object)
            MyBase.New(node)
            Me.Column = column
            Me.Value = value
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public Property Value As Object
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menu As DevExpress.Utils.Menu.DXPopupMenu, point As Point, hitInfo As TreeListHitInfo)
            Me.Menu = menu
            Me.Point = point
            Me.HitInfo = hitInfo
        End Sub
        Public ReadOnly Property Menu As DevExpress.Utils.Menu.DXPopupMenu
        Public ReadOnly Property Point As Point
        Public ReadOnly Property HitInfo As TreeListHitInfo
        Public Property Allow As Boolean = True
    End Class

    Public Class TreeListCustomColumnDataEventArgs
        Inherits EventArgs
        Public Sub New(column As TreeListColumn, node As TreeListNode, row As Object, value As Object, isGetData As Boolean)
            Me.Column = column
            Me.Node = node
            Me.Row = row
            Me.Value = value
            Me.IsGetData = isGetData
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Row As Object
        Public Property Value As Object
        Public ReadOnly Property IsGetData As Boolean
        Public ReadOnly Property IsSetData As Boolean
            Get
                Return Not IsGetData
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Data

    Public Enum UnboundColumnType
        Bound
        [Integer]
        [Decimal]
        DateTime
        [String]
        [Boolean]
        [Object]
    End Enum

End Namespace

Namespace DevExpress.XtraTreeList.Columns

    Public Enum AutoFilterCondition
        [Default]
        [Like]
        Equals
        Contains
        BeginsWith
    End Enum

    Public Class TreeListOptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class TreeListOptionsColumnFilter
        Public Property AutoFilterCondition As AutoFilterCondition
    End Class

    Public Class TreeListColumn
        Inherits Component

        Private fVisibleIndex As Integer = -1
        Private fWidth As Integer = 75
        Private fCaption As String

        Public Property TreeList As TreeList
        Public Property Name As String = String.Empty
        Public Property FieldName As String = String.Empty
        Public Property MinWidth As Integer = 20
        Private fSortOrder As SortOrder = SortOrder.None
        Private fSortIndex As Integer = -1

        Public Property SortOrder As SortOrder
            Get
                Return fSortOrder
            End Get
            Set(value As SortOrder)
                fSortOrder = value
                TreeList?.OnSortChanged()
            End Set
        End Property

        Public Property SortIndex As Integer
            Get
                Return fSortIndex
            End Get
            Set(value As Integer)
                fSortIndex = value
                TreeList?.OnSortChanged()
            End Set
        End Property
        Public Property UnboundType As DevExpress.XtraTreeList.Data.UnboundColumnType = Data.UnboundColumnType.Bound
        Public Property ColumnEdit As RepositoryItem
        ''' <summary>How the column filters (a grid ColumnFilterMode); held only.</summary>
        Public Property FilterMode As Object
        Public Property Tag As Object
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsColumn As New TreeListOptionsColumn
        Public ReadOnly Property OptionsFilter As New TreeListOptionsColumnFilter

        Public Property Caption As String
            Get
                Return If(String.IsNullOrEmpty(fCaption), FieldName, fCaption)
            End Get
            Set(value As String)
                fCaption = value
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return fWidth
            End Get
            Set(value As Integer)
                fWidth = Math.Max(value, MinWidth)
                Changed()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return fVisibleIndex
            End Get
            Set(value As Integer)
                fVisibleIndex = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return fVisibleIndex >= 0
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                If value Then
                    fVisibleIndex = If(TreeList Is Nothing, 0, TreeList.Columns.Where(Function(c) c.Visible).Count())
                Else
                    fVisibleIndex = -1
                End If
                Changed()
            End Set
        End Property

        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(TreeList Is Nothing, -1, TreeList.Columns.IndexOf(Me))
            End Get
        End Property

        Private Sub Changed()
            TreeList?.OnColumnsChanged()
        End Sub

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class TreeListColumnCollection
        Inherits Collection(Of TreeListColumn)

        Private ReadOnly fOwner As TreeList

        Public Sub New(owner As TreeList)
            fOwner = owner
        End Sub

        Public Sub AddRange(columns As TreeListColumn())
            For Each c In columns
                Add(c)
            Next
        End Sub

        Public Overloads Function Add() As TreeListColumn
            Dim c As New TreeListColumn
            Add(c)
            Return c
        End Function

        Default Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function ColumnByFieldName(fieldName As String) As TreeListColumn
            Return Item(fieldName)
        End Function

        Public Function ColumnByName(name As String) As TreeListColumn
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As TreeListColumn)
            MyBase.InsertItem(index, item)
            item.TreeList = fOwner
            fOwner?.OnColumnsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).TreeList = Nothing
            MyBase.RemoveItem(index)
            fOwner?.OnColumnsChanged()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.StyleFormatConditions

    Public Class StyleFormatCondition
        Public Sub New()
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property ApplyToRow As Boolean
        Public Property Column As TreeListColumn
        ''' <summary>The comparison (a FormatConditionEnum value such as Equal).</summary>
        Public Property Condition As Object
        Public Property Value1 As Object
    End Class

    Public Class StyleFormatConditionCollection
        Inherits List(Of StyleFormatCondition)
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.ViewInfo

    Public Class TreeListCellToolTipInfo
        Public Sub New(node As TreeListNode, column As TreeListColumn, data As Object)
            Me.Node = node
            Me.Column = column
            Me.Data = data
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Data As Object

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, TreeListCellToolTipInfo)
            Return o IsNot Nothing AndAlso o.Node Is Node AndAlso o.Column Is Column
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(Node Is Nothing, 0, Node.GetHashCode()) Xor If(Column Is Nothing, 0, Column.GetHashCode())
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes.Operations

    ''' <summary>An action run on nodes by a NodesIterator.</summary>
    Public MustInherit Class TreeListOperation
        Public MustOverride Sub Execute(node As TreeListNode)

        Public Overridable Function NeedsVisitChildren(node As TreeListNode) As Boolean
            Return True
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes

    Public Class NodesIterator
        Private ReadOnly fTreeList As TreeList

        Public Sub New(treeList As TreeList)
            fTreeList = treeList
        End Sub

        Public Sub DoOperation(operation As Operations.TreeListOperation)
            DoLocalOperation(operation, fTreeList.Nodes)
        End Sub

        Public Sub DoLocalOperation(operation As Operations.TreeListOperation, nodes As TreeListNodes)
            For Each n As TreeListNode In nodes.ToList()
                operation.Execute(n)
                If operation.NeedsVisitChildren(n) AndAlso n.HasChildren Then DoLocalOperation(operation, n.Nodes)
            Next
        End Sub
    End Class

    ''' <summary>The child nodes of a node (or the root nodes of a tree list).</summary>
    Public Class TreeListNodes
        Inherits Collection(Of TreeListNode)

        Public Sub New(treeList As TreeList, parentNode As TreeListNode)
            Me.TreeList = treeList
            Me.ParentNode = parentNode
        End Sub

        Public ReadOnly Property TreeList As TreeList
        Public ReadOnly Property ParentNode As TreeListNode

        Public ReadOnly Property FirstNode As TreeListNode
            Get
                Return If(Count > 0, Me(0), Nothing)
            End Get
        End Property

        Public ReadOnly Property LastNode As TreeListNode
            Get
                Return If(Count > 0, Me(Count - 1), Nothing)
            End Get
        End Property

        Friend Sub SetItems(nodes As IEnumerable(Of TreeListNode))
            Items.Clear()
            For Each n In nodes
                Items.Add(n)
            Next
        End Sub
    End Class

    Public Class TreeListNode
        Private fChecked As CheckState
        Private fExpanded As Boolean
        Private fVisible As Boolean = True
        Friend fNodes As TreeListNodes
        Friend fLoaded As Boolean
        Friend fCheckHidden As Boolean

        Friend Sub New(treeList As TreeList, parent As TreeListNode, record As Object, id As Integer)
            Me.TreeList = treeList
            Me.ParentNode = parent
            Me.Record = record
            Me.Id = id
            fNodes = New TreeListNodes(treeList, Me)
        End Sub

        Public ReadOnly Property TreeList As TreeList
        Public Property ParentNode As TreeListNode
        Public ReadOnly Property Id As Integer
        Public Property Tag As Object
        Friend ReadOnly Property Record As Object

        Public ReadOnly Property Nodes As TreeListNodes
            Get
                TreeList.LoadChildren(Me)
                Return fNodes
            End Get
        End Property

        Public ReadOnly Property HasChildren As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Return If(ParentNode Is Nothing, 0, ParentNode.Level + 1)
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return fExpanded
            End Get
            Set(value As Boolean)
                If value = fExpanded Then Return
                fExpanded = value
                TreeList.OnNodeExpandedChanged(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                If value = fVisible Then Return
                fVisible = value
                TreeList.OnNodeChanged()
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Return fChecked
            End Get
            Set(value As CheckState)
                If value = fChecked Then Return
                fChecked = value
                TreeList.OnNodeChanged()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return fChecked = CheckState.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property

        Public ReadOnly Property Focused As Boolean
            Get
                Return TreeList.FocusedNode Is Me
            End Get
        End Property

        Public Sub BelnorexAll()
            Expanded = True
            For Each n As TreeListNode In Nodes
                n.BelnorexAll()
            Next
        End Sub

        Public Sub CollapseAll()
            Expanded = False
            For Each n As TreeListNode In fNodes
                n.CollapseAll()
            Next
        End Sub

        Public Function GetValue(column As Object) As Object
            Return TreeList.GetNodeValue(Me, TreeList.ResolveColumn(column))
        End Function

        Public Sub SetValue(column As Object, value As Object)
            TreeList.SetNodeValue(Me, TreeList.ResolveColumn(column), value)
        End Sub

        Public Function GetDisplayText(column As Object) As String
            Return TreeList.GetNodeDisplayText(Me, TreeList.ResolveColumn(column))
        End Function

        Default Public Property Item(column As Object) As Object
            Get
                Return GetValue(column)
            End Get
            Set(value As Object)
                SetValue(column, value)
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Handler

    ''' <summary>Keeps the tree list's current state (regular or incremental search) as a state object.</summary>
    Public Class TreeListHandler
        Protected fControlState As TreeListControlState
        Private fState As TreeListState = TreeListState.Regular

        Public Sub New(treeList As TreeList)
            Me.TreeList = treeList
        End Sub

        Public ReadOnly Property TreeList As TreeList

        Public ReadOnly Property State As TreeListState
            Get
                Return fState
            End Get
        End Property

        Protected Friend ReadOnly Property ControlState As TreeListControlState
            Get
                Return fControlState
            End Get
        End Property

        Public Sub SetControlState(state As TreeListState)
            fState = state
            fControlState = CreateState(state)
        End Sub

        Protected Overridable Function CreateState(state As TreeListState) As TreeListControlState
            If state = TreeListState.IncrementalSearch Then Return New IncrementalSearchState(Me)
            Return New TreeListControlState(Me)
        End Function

        Public Class TreeListControlState
            Public Sub New(handler As TreeListHandler)
                Me.Handler = handler
            End Sub

            Public ReadOnly Property Handler As TreeListHandler

            Public ReadOnly Property TreeList As TreeList
                Get
                    Return Handler.TreeList
                End Get
            End Property
        End Class

        ''' <summary>Holds the typed search text and moves focus between the nodes whose text starts with it.</summary>
        Public Class IncrementalSearchState
            Inherits TreeListControlState

            Public Sub New(handler As TreeListHandler)
                MyBase.New(handler)
            End Sub

            Public Property SearchText As String = String.Empty

            Friend Sub Search(text As String)
                SearchText = If(text, String.Empty)
                TreeList.SearchNode(SearchText, Nothing, True)
            End Sub

            ''' <summary>Ctrl+Down moves to the next match, Ctrl+Up to the previous one.</summary>
            Protected Sub DoIncrementalSearchNavigation(e As KeyEventArgs)
                If e.KeyCode = Keys.Down Then
                    TreeList.SearchNode(SearchText, TreeList.FocusedNode, True)
                ElseIf e.KeyCode = Keys.Up Then
                    TreeList.SearchNode(SearchText, TreeList.FocusedNode, False)
                End If
            End Sub

            Friend Sub Navigate(down As Boolean)
                DoIncrementalSearchNavigation(New KeyEventArgs(Keys.Control Or If(down, Keys.Down, Keys.Up)))
            End Sub
        End Class
    End Class

End Namespace
