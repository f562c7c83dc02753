' Stand-in for DevExpress.XtraTreeList.TreeList: a drawn tree of rows and columns on System.Windows.Forms.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Handler
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    ''' <summary>
    ''' Shows records as nodes: from a list bound by KeyFieldName/ParentFieldName, from records holding a child
    ''' list, or from records implementing IVirtualTreeListData. Nodes expand, check, focus, filter, sort and
    ''' edit in place; the events fire as the code expects.
    ''' </summary>
    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize

        Public Interface IVirtualTreeListData
            Sub VirtualTreeGetChildNodes(info As VirtualTreeGetChildNodesInfo)
            Sub VirtualTreeGetCellValue(info As VirtualTreeGetCellValueInfo)
            Sub VirtualTreeSetCellValue(info As VirtualTreeSetCellValueInfo)
        End Interface

        Public Event AfterBelnorex(sender As Object, e As NodeEventArgs)
        Public Event AfterCollapse(sender As Object, e As NodeEventArgs)
        Public Event AfterCheckNode(sender As Object, e As NodeEventArgs)
        Public Event BeforeCheckNode(sender As Object, e As CheckNodeEventArgs)
        Public Event CompareNodeValues(sender As Object, e As CompareNodeValuesEventArgs)
        Public Event CustomDrawNodeCheckBox(sender As Object, e As CustomDrawNodeCheckBoxEventArgs)
        Public Event CustomNodeCellEdit(sender As Object, e As GetCustomNodeCellEditEventArgs)
        Public Event CustomUnboundColumnData(sender As Object, e As TreeListCustomColumnDataEventArgs)
        Public Event FilterNode(sender As Object, e As FilterNodeEventArgs)
        Public Event FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs)
        ''' <summary>
        ''' A plain EventHandler raised with empty arguments in this stub, whereas DevExpress passes
        ''' the old and new focused column.
        ''' </summary>
        Public Event FocusedColumnChanged As EventHandler
        Public Event GetNodeDisplayValue(sender As Object, e As GetNodeDisplayValueEventArgs)
        Public Event GetSelectImage(sender As Object, e As GetSelectImageEventArgs)
        Public Event GetStateImage(sender As Object, e As GetStateImageEventArgs)
        Public Event NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs)
        Public Event PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        Public Event ShowingEditor(sender As Object, e As CancelEventArgs)
        ''' <summary>
        ''' Raised with EventArgs.Empty in this stub, whereas DevExpress passes the changed node,
        ''' column and value to handlers.
        ''' </summary>
        Public Event CellValueChanged As EventHandler

        Private fDataSource As Object
        Private fHandler As TreeListHandler
        Private fNodes As TreeListNodes
        Private fAllNodes As New Dictionary(Of Integer, TreeListNode)
        Private fNextId As Integer
        Private fRootRecords As IList = New List(Of Object)
        Private fByParent As Dictionary(Of String, List(Of Object))
        Private fWatched As New List(Of IBindingList)
        Private fFocusedNode As TreeListNode
        Private fFocusedColumn As TreeListColumn
        Private fUpdateLock As Integer
        Private fInitializing As Boolean
        Private fBuilt As Boolean
        Private fRefreshQueued As Boolean
        Private fRows As New List(Of TreeListNode)
        Private fTopRow As Integer
        Private ReadOnly fScroll As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private ReadOnly fAutoFilter As New TextBox With {.Dock = DockStyle.Top, .Visible = False}
        Private fEditor As Control
        Private fEditNode As TreeListNode
        Private fEditColumn As TreeListColumn

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            Columns = New TreeListColumnCollection(Me)
            fNodes = New TreeListNodes(Me, Nothing)
            NodesIterator = New NodesIterator(Me)
            Controls.Add(fScroll)
            Controls.Add(fAutoFilter)
            AddHandler fAutoFilter.TextChanged, Sub() ApplyAutoFilter()
            AddHandler fScroll.ValueChanged, Sub()
                                                 fTopRow = fScroll.Value
                                                 PlaceEditor()
                                                 Invalidate()
                                             End Sub
        End Sub

        Protected Sub New(ignore As Object)
            Me.New()
        End Sub

#Region "Settings"
        Public ReadOnly Property Columns As TreeListColumnCollection
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsFind As New TreeListOptionsFind
        Public ReadOnly Property OptionsNavigation As New TreeListOptionsNavigation
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property Appearance As New TreeListAppearanceCollection
        Public ReadOnly Property FormatRules As New TreeListFormatRuleCollection
        Public ReadOnly Property FormatConditions As New StyleFormatConditions.StyleFormatConditionCollection
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        ''' <summary>
        ''' In this stub clicks and keys never change this collection, whereas DevExpress updates
        ''' the selection as the user focuses or clicks nodes.
        ''' </summary>
        Public ReadOnly Property Selection As New TreeListMultiSelection
        Public ReadOnly Property NodesIterator As NodesIterator
        Public Property KeyFieldName As String = "ID"
        Public Property ParentFieldName As String = "ParentID"
        Public Property ChildListFieldName As String = "Children"
        Public Property RootValue As Object = 0
        Public Property ImageIndexFieldName As String = String.Empty
        ''' <summary>
        ''' Held only: this stub draws no row indicator, whereas DevExpress sizes its indicator
        ''' column from this value.
        ''' </summary>
        Public Property IndicatorWidth As Integer = -1
        Public Property RowHeight As Integer = -1
        Public Property TreeLevelWidth As Integer = 18
        ''' <summary>Images for GetStateImage: an ImageList or an image collection of the suite.</summary>
        Public Property StateImageList As Object
        Public Property SelectImageList As Object
        ''' <summary>
        ''' Held only: this stub shows no tooltips, whereas DevExpress takes the tips for its cells
        ''' and headers from this controller.
        ''' </summary>
        Public Property ToolTipController As Object
        ''' <summary>A BorderStyles value; held only.</summary>
        Public Property BorderStyle As Object
#End Region

#Region "Data"
        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                If value Is fDataSource Then Return
                CloseEditor()
                fDataSource = value
                fNodes.SetItems({})
                fAllNodes.Clear()
                SetFocusedNodeCore(Nothing)
                fBuilt = False
                RefreshDataSource()
            End Set
        End Property

        Public ReadOnly Property Nodes As TreeListNodes
            Get
                EnsureBuilt()
                Return fNodes
            End Get
        End Property

        Public Sub ForceInitialize()
            EnsureBuilt()
        End Sub

        Private Sub EnsureBuilt()
            If Not fBuilt AndAlso Not fInitializing Then RefreshDataSource()
        End Sub

        ''' <summary>Reads the data source again; nodes of records still present keep their check, expand and focus state.</summary>
        Public Sub RefreshDataSource()
            If fInitializing OrElse fUpdateLock > 0 Then fBuilt = False : Return
            fBuilt = True
            For Each l In fWatched
                RemoveHandler l.ListChanged, AddressOf DataListChanged
            Next
            fWatched.Clear()
            fRootRecords = New List(Of Object)
            fByParent = Nothing
            If fDataSource IsNot Nothing AndAlso Not TypeOf fDataSource Is IVirtualTreeListData Then
                Dim list = TryCast(ListBindingHelper.GetList(fDataSource), IEnumerable)
                If list Is Nothing OrElse TypeOf list Is String Then
                    ' A single object holding a child list stands for its children, as a virtual root does.
                    fRootRecords = If(GetProperty(fDataSource, ChildListFieldName) IsNot Nothing, GetChildRecords(fDataSource), New List(Of Object) From {fDataSource})
                Else
                    Watch(list)
                    fRootRecords = list.Cast(Of Object)().ToList()
                    BuildKeyIndex()
                End If
            End If
            SyncChildren(fNodes, GetChildRecords(Nothing))
            For Each n In fNodes.ToList()
                RefreshLoaded(n)
            Next
            fAllNodes = LoadedNodes(fNodes).ToDictionary(Function(n) n.Id)
            If fFocusedNode IsNot Nothing AndAlso Not IsAttached(fFocusedNode) Then SetFocusedNodeCore(Nothing)
            If fFocusedNode Is Nothing AndAlso fNodes.Count > 0 Then SetFocusedNodeCore(fNodes(0))
            OnNodeChanged()
        End Sub

        Private Sub RefreshLoaded(node As TreeListNode)
            If Not node.fLoaded Then Return
            SyncChildren(node.fNodes, GetChildRecords(node.Record))
            For Each n In node.fNodes.ToList()
                RefreshLoaded(n)
            Next
        End Sub

        Private Function IsAttached(node As TreeListNode) As Boolean
            Dim owner = If(node.ParentNode Is Nothing, fNodes, node.ParentNode.fNodes)
            If Not owner.Contains(node) Then Return False
            Return node.ParentNode Is Nothing OrElse IsAttached(node.ParentNode)
        End Function

        Private Sub Watch(list As Object)
            Dim bl = TryCast(list, IBindingList)
            If bl Is Nothing OrElse fWatched.Contains(bl) Then Return
            fWatched.Add(bl)
            AddHandler bl.ListChanged, AddressOf DataListChanged
        End Sub

        ''' <summary>A list change marks the nodes stale; they are read again once, on next use or when the window is idle.</summary>
        Private Sub DataListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged Then
                fBuilt = False
                If IsHandleCreated AndAlso Not fRefreshQueued Then
                    fRefreshQueued = True
                    BeginInvoke(New MethodInvoker(Sub()
                                                      fRefreshQueued = False
                                                      EnsureBuilt()
                                                  End Sub))
                End If
            End If
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate))
        End Sub

        Private Function UsesKeys() As Boolean
            If String.IsNullOrEmpty(KeyFieldName) OrElse String.IsNullOrEmpty(ParentFieldName) OrElse fRootRecords.Count = 0 Then Return False
            Dim first = fRootRecords(0)
            Return first IsNot Nothing AndAlso GetProperty(first, KeyFieldName) IsNot Nothing AndAlso GetProperty(first, ParentFieldName) IsNot Nothing
        End Function

        Private Sub BuildKeyIndex()
            If Not UsesKeys() Then Return
            Dim keys As New HashSet(Of String)(fRootRecords.Cast(Of Object).Select(Function(r) KeyText(ReadField(r, KeyFieldName))))
            fByParent = New Dictionary(Of String, List(Of Object))
            Dim roots As New List(Of Object)
            For Each r In fRootRecords
                Dim p = KeyText(ReadField(r, ParentFieldName))
                If p Is Nothing OrElse Not keys.Contains(p) OrElse p = KeyText(RootValue) OrElse p = KeyText(ReadField(r, KeyFieldName)) Then
                    roots.Add(r)
                Else
                    If Not fByParent.ContainsKey(p) Then fByParent(p) = New List(Of Object)
                    fByParent(p).Add(r)
                End If
            Next
            fRootRecords = roots
        End Sub

        Private Shared Function KeyText(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function GetChildRecords(record As Object) As IList
            Dim virt = TryCast(If(record, fDataSource), IVirtualTreeListData)
            If virt IsNot Nothing Then
                Dim info As New VirtualTreeGetChildNodesInfo(If(record, fDataSource))
                virt.VirtualTreeGetChildNodes(info)
                Return If(info.Children, New List(Of Object))
            End If
            If record Is Nothing Then Return fRootRecords
            If fByParent IsNot Nothing Then
                Dim k = KeyText(ReadField(record, KeyFieldName))
                Return If(k IsNot Nothing AndAlso fByParent.ContainsKey(k), fByParent(k), New List(Of Object))
            End If
            If Not String.IsNullOrEmpty(ChildListFieldName) AndAlso GetProperty(record, ChildListFieldName) IsNot Nothing Then
                Dim children = TryCast(ReadField(record, ChildListFieldName), IEnumerable)
                If children IsNot Nothing AndAlso Not TypeOf children Is String Then
                    Watch(children)
                    Return children.Cast(Of Object).ToList()
                End If
            End If
            Return New List(Of Object)
        End Function

        Friend Sub LoadChildren(node As TreeListNode)
            If node.fLoaded Then Return
            node.fLoaded = True
            SyncChildren(node.fNodes, GetChildRecords(node.Record))
        End Sub

        Private Sub SyncChildren(target As TreeListNodes, records As IList)
            Dim old As New Dictionary(Of Object, TreeListNode)
            For Each o In target
                If o.Record IsNot Nothing AndAlso Not old.ContainsKey(o.Record) Then old(o.Record) = o
            Next
            Dim result As New List(Of TreeListNode)
            For Each r In records
                Dim n As TreeListNode = Nothing
                If r IsNot Nothing AndAlso old.TryGetValue(r, n) Then
                    old.Remove(r)
                Else
                    n = New TreeListNode(Me, target.ParentNode, r, fNextId)
                    fAllNodes(fNextId) = n
                    fNextId += 1
                End If
                result.Add(n)
            Next
            SortNodes(result)
            target.SetItems(result)
        End Sub

        Private Sub SortNodes(list As List(Of TreeListNode))
            Dim sortCols = Columns.Where(Function(c) c.SortOrder <> SortOrder.None).OrderBy(Function(c) If(c.SortIndex < 0, Integer.MaxValue, c.SortIndex)).ToList()
            If sortCols.Count = 0 OrElse list.Count < 2 Then Return
            Dim keyed = list.Select(Function(n, i) New With {.Node = n, .Index = i}).ToList()
            keyed.Sort(Function(a, b)
                           For Each c In sortCols
                               Dim v1 = GetNodeValue(a.Node, c), v2 = GetNodeValue(b.Node, c)
                               Dim r As Integer
                               Try
                                   r = Comparer.Default.Compare(If(TypeOf v1 Is DBNull, Nothing, v1), If(TypeOf v2 Is DBNull, Nothing, v2))
                               Catch
                                   r = String.Compare(Convert.ToString(v1), Convert.ToString(v2), StringComparison.CurrentCulture)
                               End Try
                               Dim e As New CompareNodeValuesEventArgs(a.Node, b.Node, c, v1, v2, r)
                               RaiseEvent CompareNodeValues(Me, e)
                               r = e.Result
                               If r <> 0 Then Return If(c.SortOrder = SortOrder.Descending, -r, r)
                           Next
                           Return a.Index.CompareTo(b.Index)
                       End Function)
            list.Clear()
            list.AddRange(keyed.Select(Function(k) k.Node))
        End Sub

        Public Sub ClearSorting()
            For Each c In Columns
                c.SortOrder = SortOrder.None
                c.SortIndex = -1
            Next
        End Sub

        Private Shared Function GetProperty(record As Object, name As String) As PropertyDescriptor
            If record Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
            Return TypeDescriptor.GetProperties(record).Find(name, True)
        End Function

        Private Shared Function ReadField(record As Object, path As String) As Object
            Dim v = record
            For Each part In path.Split("."c)
                Dim p = GetProperty(v, part)
                If p Is Nothing Then Return Nothing
                v = p.GetValue(v)
            Next
            Return v
        End Function

        Friend Function ResolveColumn(column As Object) As TreeListColumn
            If TypeOf column Is TreeListColumn Then Return DirectCast(column, TreeListColumn)
            If TypeOf column Is String Then Return If(Columns(CStr(column)), New TreeListColumn With {.FieldName = CStr(column)})
            If TypeOf column Is Integer Then Return Columns(CInt(column))
            Return Nothing
        End Function

        Friend Function GetNodeValue(node As TreeListNode, column As TreeListColumn) As Object
            If node Is Nothing OrElse column Is Nothing Then Return Nothing
            If column.UnboundType <> Data.UnboundColumnType.Bound Then
                Dim e As New TreeListCustomColumnDataEventArgs(column, node, node.Record, Nothing, True)
                RaiseEvent CustomUnboundColumnData(Me, e)
                Return e.Value
            End If
            Dim virt = TryCast(node.Record, IVirtualTreeListData)
            If virt IsNot Nothing Then
                Dim info As New VirtualTreeGetCellValueInfo(node.Record, column)
                virt.VirtualTreeGetCellValue(info)
                Return info.CellData
            End If
            If String.IsNullOrEmpty(column.FieldName) Then Return Nothing
            Return ReadField(node.Record, column.FieldName)
        End Function

        Friend Sub SetNodeValue(node As TreeListNode, column As TreeListColumn, value As Object)
            If node Is Nothing OrElse column Is Nothing Then Return
            If column.UnboundType <> Data.UnboundColumnType.Bound Then
                RaiseEvent CustomUnboundColumnData(Me, New TreeListCustomColumnDataEventArgs(column, node, node.Record, value, False))
            ElseIf TypeOf node.Record Is IVirtualTreeListData Then
                DirectCast(node.Record, IVirtualTreeListData).VirtualTreeSetCellValue(New VirtualTreeSetCellValueInfo(node.Record, column, GetNodeValue(node, column), value))
            Else
                Dim p = GetProperty(node.Record, column.FieldName)
                If p Is Nothing OrElse p.IsReadOnly Then Return
                Dim target = Nullable.GetUnderlyingType(p.PropertyType)
                If target Is Nothing Then target = p.PropertyType
                Try
                    If value IsNot Nothing AndAlso Not TypeOf value Is DBNull AndAlso Not target.IsInstanceOfType(value) AndAlso TypeOf value Is IConvertible AndAlso Not target.IsEnum Then value = Convert.ChangeType(value, target)
                    p.SetValue(node.Record, If(TypeOf value Is DBNull, Nothing, value))
                Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException
                    Return
                End Try
            End If
            RaiseEvent CellValueChanged(Me, EventArgs.Empty)
            Invalidate()
        End Sub

        Friend Function GetNodeDisplayText(node As TreeListNode, column As TreeListColumn) As String
            Dim e As New GetNodeDisplayValueEventArgs(node, column, GetNodeValue(node, column))
            RaiseEvent GetNodeDisplayValue(Me, e)
            If e.Value Is Nothing OrElse TypeOf e.Value Is DBNull Then Return String.Empty
            If TypeOf e.Value Is Date Then Return CDate(e.Value).ToShortDateString()
            If TypeOf e.Value Is Boolean Then Return If(CBool(e.Value), "Checked", "Unchecked")
            Return e.Value.ToString()
        End Function

        Public Function GetDataRecordByNode(node As TreeListNode) As Object
            Return node?.Record
        End Function

        Public Function GetRow(nodeId As Integer) As Object
            Dim n As TreeListNode = Nothing
            Return If(fAllNodes.TryGetValue(nodeId, n), n.Record, Nothing)
        End Function

        Public Function GetNodeByVisibleIndex(index As Integer) As TreeListNode
            Return If(index >= 0 AndAlso index < fRows.Count, fRows(index), Nothing)
        End Function

        ''' <summary>
        ''' This walks only nodes whose children were already loaded (fLoaded). Any record under a
        ''' parent whose children were never loaded is therefore skipped by the finders,
        ''' GetAllCheckedNodes, CheckAll, UncheckAll and FilterNodes. In DevExpress bound mode,
        ''' every node exists once the data is loaded.
        ''' </summary>
        Private Iterator Function LoadedNodes(nodes As TreeListNodes) As IEnumerable(Of TreeListNode)
            For Each n In nodes
                Yield n
                If n.fLoaded Then
                    For Each c In LoadedNodes(n.fNodes)
                        Yield c
                    Next
                End If
            Next
        End Function

        Public Function FindNodeByFieldValue(fieldName As String, value As Object) As TreeListNode
            Dim col = ResolveColumn(fieldName)
            Dim wanted = KeyText(value)
            Return LoadedNodes(Nodes).FirstOrDefault(Function(n) KeyText(GetNodeValue(n, col)) = wanted)
        End Function

        Public Function FindNodeByKeyID(keyID As Object) As TreeListNode
            Dim wanted = KeyText(keyID)
            Return LoadedNodes(Nodes).FirstOrDefault(Function(n) KeyText(ReadField(n.Record, KeyFieldName)) = wanted)
        End Function

        Public Function GetAllCheckedNodes() As List(Of TreeListNode)
            Return LoadedNodes(Nodes).Where(Function(n) n.Checked).ToList()
        End Function
#End Region

#Region "Nodes, checks, focus"
        Public Property FocusedNode As TreeListNode
            Get
                Return fFocusedNode
            End Get
            Set(value As TreeListNode)
                If value Is fFocusedNode Then Return
                CloseEditor()
                Dim p = value?.ParentNode
                While p IsNot Nothing
                    p.Expanded = True
                    p = p.ParentNode
                End While
                SetFocusedNodeCore(value)
                MakeVisible(value)
                Invalidate()
            End Set
        End Property

        Private Sub SetFocusedNodeCore(node As TreeListNode)
            If node Is fFocusedNode Then Return
            Dim old = fFocusedNode
            fFocusedNode = node
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(old, node))
        End Sub

        Public Property FocusedColumn As TreeListColumn
            Get
                Return If(fFocusedColumn, VisibleColumns().FirstOrDefault())
            End Get
            Set(value As TreeListColumn)
                If value Is fFocusedColumn Then Return
                CloseEditor()
                fFocusedColumn = value
                RaiseEvent FocusedColumnChanged(Me, EventArgs.Empty)
                Invalidate()
            End Set
        End Property

        Public Sub BelnorexAll()
            BeginUpdate()
            For Each n As TreeListNode In Nodes
                n.BelnorexAll()
            Next
            EndUpdate()
        End Sub

        Public Sub CollapseAll()
            BeginUpdate()
            For Each n As TreeListNode In Nodes
                n.CollapseAll()
            Next
            EndUpdate()
        End Sub

        Public Sub CheckAll()
            For Each n In LoadedNodes(Nodes)
                n.Checked = True
            Next
        End Sub

        Public Sub UncheckAll()
            For Each n In LoadedNodes(Nodes)
                n.Checked = False
            Next
        End Sub

        Public Sub SetNodeCheckState(node As TreeListNode, state As CheckState, Optional recursive As Boolean = False)
            node.CheckState = state
            If recursive Then
                For Each c As TreeListNode In node.Nodes
                    SetNodeCheckState(c, state, True)
                Next
            End If
        End Sub

        ''' <summary>Runs the FilterNode event on every node; an unhandled node is shown.</summary>
        Public Sub FilterNodes()
            BeginUpdate()
            For Each n In LoadedNodes(Nodes).ToList()
                Dim e As New FilterNodeEventArgs(n)
                RaiseEvent FilterNode(Me, e)
                If Not e.Handled Then n.Visible = True
            Next
            EndUpdate()
        End Sub

        Friend Sub OnNodeExpandedChanged(node As TreeListNode)
            If node.Expanded Then
                LoadChildren(node)
                RaiseEvent AfterBelnorex(Me, New NodeEventArgs(node))
            Else
                RaiseEvent AfterCollapse(Me, New NodeEventArgs(node))
            End If
            OnNodeChanged()
        End Sub

        Friend Sub OnNodeChanged()
            If fUpdateLock > 0 Then Return
            BuildRows()
            Invalidate()
        End Sub

        ''' <summary>Sibling nodes are put in the new order when the tree is next read or drawn.</summary>
        Friend Sub OnSortChanged()
            If fBuilt AndAlso fUpdateLock = 0 Then Resort(fNodes)
            OnNodeChanged()
        End Sub

        Private Sub Resort(nodes As TreeListNodes)
            Dim list = nodes.ToList()
            SortNodes(list)
            nodes.SetItems(list)
            For Each n In list.Where(Function(x) x.fLoaded)
                Resort(n.fNodes)
            Next
        End Sub

        Friend Sub OnColumnsChanged()
            If fUpdateLock = 0 Then Invalidate()
        End Sub

        Private Sub ToggleCheck(node As TreeListNode)
            Dim newState = If(node.CheckState = CheckState.Checked, CheckState.Unchecked, CheckState.Checked)
            Dim e As New CheckNodeEventArgs(node, node.CheckState, newState)
            RaiseEvent BeforeCheckNode(Me, e)
            If Not e.CanCheck Then Return
            node.CheckState = e.State
            RaiseEvent AfterCheckNode(Me, New NodeEventArgs(node))
        End Sub

        Public Sub BeginUpdate()
            fUpdateLock += 1
        End Sub

        Public Sub EndUpdate()
            fUpdateLock = Math.Max(0, fUpdateLock - 1)
            If fUpdateLock > 0 Then Return
            If Not fBuilt Then RefreshDataSource() Else OnNodeChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fInitializing = False
            If fDataSource IsNot Nothing Then RefreshDataSource()
        End Sub
#End Region

#Region "Incremental search"
        Protected Overridable Function CreateHandler() As TreeListHandler
            Return New TreeListHandler(Me)
        End Function

        Public ReadOnly Property Handler As TreeListHandler
            Get
                If fHandler Is Nothing Then
                    fHandler = CreateHandler()
                    fHandler.SetControlState(TreeListState.Regular)
                End If
                Return fHandler
            End Get
        End Property

        Public ReadOnly Property State As TreeListState
            Get
                Return Handler.State
            End Get
        End Property

        Protected ReadOnly Property IncrementalText As String
            Get
                Dim s = TryCast(Handler.ControlState, TreeListHandler.IncrementalSearchState)
                Return If(s Is Nothing, String.Empty, s.SearchText)
            End Get
        End Property

        Public Sub StartIncrementalSearch(text As String)
            If Handler.State <> TreeListState.IncrementalSearch Then Handler.SetControlState(TreeListState.IncrementalSearch)
            TryCast(Handler.ControlState, TreeListHandler.IncrementalSearchState)?.Search(text)
        End Sub

        Public Sub StopIncrementalSearch()
            Handler.SetControlState(TreeListState.Regular)
            Invalidate()
        End Sub

        Public Sub DoIncrementalSearch(down As Boolean)
            TryCast(Handler.ControlState, TreeListHandler.IncrementalSearchState)?.Navigate(down)
        End Sub

        ''' <summary>Focuses the next (or previous) node after 'from' whose text in the focused column starts with the given text.</summary>
        Friend Function SearchNode(text As String, from As TreeListNode, down As Boolean) As Boolean
            If String.IsNullOrEmpty(text) Then Return False
            Dim col = FocusedColumn
            Dim all = If(OptionsBehavior.BelnorexNodesOnIncrementalSearch, LoadedNodes(Nodes).ToList(), fRows.ToList())
            If Not down Then all.Reverse()
            Dim start = If(from Is Nothing, 0, all.IndexOf(from) + 1)
            For i = start To all.Count - 1
                If all(i).Visible AndAlso GetNodeDisplayText(all(i), col).StartsWith(text, StringComparison.CurrentCultureIgnoreCase) Then
                    FocusedNode = all(i)
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region "Layout and drawing"
        Private Function VisibleColumns() As List(Of TreeListColumn)
            Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
        End Function

        Private ReadOnly Property RowH As Integer
            Get
                Return If(RowHeight > 0, RowHeight, Font.Height + 6)
            End Get
        End Property

        Private ReadOnly Property FilterH As Integer
            Get
                Return If(fAutoFilter.Visible, fAutoFilter.Height, 0)
            End Get
        End Property

        Private ReadOnly Property HeaderH As Integer
            Get
                Return FilterH + If(OptionsView.ShowColumns, Font.Height + 8, 0)
            End Get
        End Property

        ''' <summary>The auto filter row: nodes whose text (in the first column) matches, and their parents, stay visible.</summary>
        Private Sub ApplyAutoFilter()
            Dim text = fAutoFilter.Text
            ' A single text box filters on the first visible column only, whereas the auto filter
            ' row in DevExpress gives each column its own filter cell.
            Dim col = VisibleColumns().FirstOrDefault()
            If col Is Nothing Then Return
            Dim contains = col.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
            BeginUpdate()
            For Each n As TreeListNode In Nodes
                MatchFilter(n, text, col, contains)
            Next
            EndUpdate()
        End Sub

        Private Function MatchFilter(node As TreeListNode, text As String, col As TreeListColumn, contains As Boolean) As Boolean
            Dim shown = text.Length = 0
            If Not shown Then
                Dim t = GetNodeDisplayText(node, col)
                shown = If(contains, t.IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0, t.StartsWith(text, StringComparison.CurrentCultureIgnoreCase))
            End If
            If node.fLoaded Then
                For Each c In node.fNodes
                    If MatchFilter(c, text, col, contains) Then shown = True
                Next
            End If
            node.Visible = shown
            Return shown
        End Function

        Private ReadOnly Property VisibleRowCount As Integer
            Get
                Return Math.Max(1, (ClientSize.Height - HeaderH) \ RowH)
            End Get
        End Property

        Private Sub BuildRows()
            fRows.Clear()
            AddRows(Nodes)
            Dim maxTop = Math.Max(0, fRows.Count - VisibleRowCount)
            fScroll.Visible = fRows.Count > VisibleRowCount
            fScroll.Maximum = Math.Max(0, fRows.Count - 1)
            fScroll.LargeChange = VisibleRowCount
            fTopRow = Math.Min(fTopRow, maxTop)
            If fScroll.Value <> fTopRow Then fScroll.Value = fTopRow
            PlaceEditor()
        End Sub

        Private Sub AddRows(nodes As TreeListNodes)
            For Each n In nodes
                If Not n.Visible Then Continue For
                fRows.Add(n)
                If n.Expanded Then AddRows(n.Nodes)
            Next
        End Sub

        Private Sub MakeVisible(node As TreeListNode)
            If node Is Nothing Then Return
            If fUpdateLock = 0 Then BuildRows()
            Dim i = fRows.IndexOf(node)
            If i < 0 Then Return
            If i < fTopRow Then fTopRow = i
            If i >= fTopRow + VisibleRowCount Then fTopRow = i - VisibleRowCount + 1
            If fScroll.Visible AndAlso fScroll.Value <> fTopRow Then fScroll.Value = Math.Min(fTopRow, fScroll.Maximum)
        End Sub

        ''' <summary>Column bounds: fixed-width columns keep their width, the others share the rest in proportion.</summary>
        Private Function ColumnBounds() As List(Of KeyValuePair(Of TreeListColumn, Rectangle))
            Dim cols = VisibleColumns()
            Dim total = ClientSize.Width - If(fScroll.Visible, fScroll.Width, 0)
            Dim fixedW = cols.Where(Function(c) c.OptionsColumn.FixedWidth).Sum(Function(c) c.Width)
            Dim flexW = Math.Max(1, cols.Where(Function(c) Not c.OptionsColumn.FixedWidth).Sum(Function(c) c.Width))
            Dim x = 0
            Dim result As New List(Of KeyValuePair(Of TreeListColumn, Rectangle))
            For Each c In cols
                ' Non-fixed columns always stretch to fill the width, and this stub has no
                ' horizontal scroll bar. DevExpress behaves this way only with
                ' OptionsView.AutoWidth on; with it off, DevExpress keeps the column widths and
                ' scrolls horizontally.
                Dim w = If(c.OptionsColumn.FixedWidth, c.Width, CInt(Math.Max(c.MinWidth, (total - fixedW) * c.Width / flexW)))
                result.Add(New KeyValuePair(Of TreeListColumn, Rectangle)(c, New Rectangle(x, 0, w, RowH)))
                x += w
            Next
            Return result
        End Function

        Private Function ShowsCheckBox(node As TreeListNode) As Boolean
            If node.ParentNode Is Nothing AndAlso OptionsView.RootCheckBoxStyle = NodeCheckBoxStyle.None Then Return False
            If node.ParentNode Is Nothing AndAlso OptionsView.RootCheckBoxStyle = NodeCheckBoxStyle.Check Then Return True
            Return OptionsView.ShowCheckBoxes OrElse OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
        End Function

        Private Class RowParts
            Public Button, Check, SelectImage, StateImage, Text As Rectangle
            Public SelectIndex As Integer = -1, StateIndex As Integer = -1
        End Class

        Private Function GetRowParts(node As TreeListNode, cell As Rectangle) As RowParts
            Dim p As New RowParts
            Dim x = cell.Left + 2 + (node.Level + If(OptionsView.ShowRoot, 1, 0)) * Math.Max(TreeLevelWidth, 0) - If(OptionsView.ShowRoot, Math.Max(TreeLevelWidth, 0), 0)
            If OptionsView.ShowButtons Then p.Button = New Rectangle(x, cell.Top, 14, cell.Height) : x += 16
            If ShowsCheckBox(node) Then p.Check = New Rectangle(x, cell.Top, 16, cell.Height) : x += 18
            If SelectImageList IsNot Nothing Then
                Dim e As New GetSelectImageEventArgs(node, node Is fFocusedNode)
                If Not String.IsNullOrEmpty(ImageIndexFieldName) Then
                    Try
                        e.NodeImageIndex = CInt(ReadField(node.Record, ImageIndexFieldName))
                    Catch
                    End Try
                End If
                RaiseEvent GetSelectImage(Me, e)
                p.SelectIndex = e.NodeImageIndex
                If e.NodeImageIndex >= 0 Then p.SelectImage = New Rectangle(x, cell.Top, 16, cell.Height) : x += 18
            End If
            If StateImageList IsNot Nothing Then
                Dim e As New GetStateImageEventArgs(node)
                RaiseEvent GetStateImage(Me, e)
                p.StateIndex = e.NodeImageIndex
                If e.NodeImageIndex >= 0 Then p.StateImage = New Rectangle(x, cell.Top, 16, cell.Height) : x += 18
            End If
            p.Text = New Rectangle(x, cell.Top, Math.Max(0, cell.Right - x), cell.Height)
            Return p
        End Function

        Private Shared Function ImageAt(images As Object, index As Integer) As Image
            If images Is Nothing OrElse index < 0 Then Return Nothing
            Try
                Dim il = TryCast(images, ImageList)
                If il IsNot Nothing Then Return If(index < il.Images.Count, il.Images(index), Nothing)
                If images.GetType().GetMethod("GetImage", {GetType(Integer)}) IsNot Nothing Then Return TryCast(CObj(images).GetImage(index), Image)
                Return TryCast(CObj(images).Images(index), Image)
            Catch
                Return Nothing
            End Try
        End Function

        Private Function RowAppearance(node As TreeListNode, column As TreeListColumn, value As Object) As AppearanceObject
            Dim a As New AppearanceObject
            For Each r In FormatRules
                If (r.ApplyToRow OrElse r.Column Is column) AndAlso r.Matches(GetNodeValue(node, r.Column)) Then ApplyColors(a, r.Appearance)
            Next
            For Each c In FormatConditions
                If (c.ApplyToRow OrElse c.Column Is column) AndAlso TreeListFormatRule.ConditionMatches(c.Condition, GetNodeValue(node, c.Column), c.Value1) Then ApplyColors(a, c.Appearance)
            Next
            RaiseEvent NodeCellStyle(Me, New GetCustomNodeCellStyleEventArgs(node, column, a))
            Return a
        End Function

        Private Shared Sub ApplyColors(target As AppearanceObject, source As Object)
            Try
                Dim back As Color = CObj(source).BackColor
                Dim fore As Color = CObj(source).ForeColor
                If Not back.IsEmpty Then target.BackColor = back
                If Not fore.IsEmpty Then target.ForeColor = fore
            Catch
            End Try
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            EnsureBuilt()
            If fRows.Count = 0 AndAlso fNodes.Count > 0 Then BuildRows()
            Dim g = e.Graphics
            Dim bounds = ColumnBounds()
            Dim lineColor = If(Appearance.HorzLine.BorderColor.IsEmpty, SystemColors.ControlLight, Appearance.HorzLine.BorderColor)
            If fAutoFilter.Visible <> OptionsView.ShowAutoFilterRow Then fAutoFilter.Visible = OptionsView.ShowAutoFilterRow
            If OptionsView.ShowColumns Then
                For Each kv In bounds
                    Dim r As New Rectangle(kv.Value.X, FilterH, kv.Value.Width, HeaderH - FilterH)
                    g.FillRectangle(SystemBrushes.Control, r)
                    g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                    TextRenderer.DrawText(g, kv.Key.Caption, Font, Rectangle.Inflate(r, -3, 0), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                Next
            End If
            Dim y = HeaderH
            For i = fTopRow To fRows.Count - 1
                If y > ClientSize.Height Then Exit For
                Dim node = fRows(i)
                Dim focused = node Is fFocusedNode
                For Each kv In bounds
                    Dim cell As New Rectangle(kv.Value.X, y, kv.Value.Width, RowH)
                    Dim app = RowAppearance(node, kv.Key, Nothing)
                    Dim back = If(app.BackColor.IsEmpty, BackColor, app.BackColor)
                    Dim fore = If(app.ForeColor.IsEmpty, ForeColor, app.ForeColor)
                    If focused AndAlso OptionsSelection.EnableAppearanceFocusedRow Then
                        back = If(Appearance.FocusedRow.BackColor.IsEmpty, SystemColors.Highlight, Appearance.FocusedRow.BackColor)
                        fore = If(Appearance.FocusedRow.ForeColor.IsEmpty, SystemColors.HighlightText, Appearance.FocusedRow.ForeColor)
                    End If
                    Using b As New SolidBrush(back)
                        g.FillRectangle(b, cell)
                    End Using
                    Dim textRect = cell
                    If kv.Key Is bounds(0).Key Then
                        Dim p = GetRowParts(node, cell)
                        If Not p.Button.IsEmpty AndAlso node.HasChildren Then
                            Dim bx As New Rectangle(p.Button.X + 2, p.Button.Y + (p.Button.Height - 9) \ 2, 9, 9)
                            g.FillRectangle(Brushes.White, bx)
                            g.DrawRectangle(SystemPens.ControlDark, bx)
                            g.DrawLine(Pens.Black, bx.Left + 2, bx.Top + 4, bx.Right - 2, bx.Top + 4)
                            If Not node.Expanded Then g.DrawLine(Pens.Black, bx.Left + 4, bx.Top + 2, bx.Left + 4, bx.Bottom - 2)
                        End If
                        If Not p.Check.IsEmpty Then
                            Dim ce As New CustomDrawNodeCheckBoxEventArgs(node, g, p.Check)
                            RaiseEvent CustomDrawNodeCheckBox(Me, ce)
                            node.fCheckHidden = ce.Handled
                            If Not ce.Handled Then
                                Dim st = If(node.CheckState = CheckState.Checked, VisualStyles.CheckBoxState.CheckedNormal,
                                         If(node.CheckState = CheckState.Indeterminate, VisualStyles.CheckBoxState.MixedNormal, VisualStyles.CheckBoxState.UncheckedNormal))
                                CheckBoxRenderer.DrawCheckBox(g, New Point(p.Check.X + 1, p.Check.Y + (p.Check.Height - 13) \ 2), st)
                            End If
                        End If
                        Dim img = ImageAt(SelectImageList, p.SelectIndex)
                        If img IsNot Nothing Then g.DrawImage(img, p.SelectImage.X, p.SelectImage.Y + (p.SelectImage.Height - 16) \ 2, 16, 16)
                        img = ImageAt(StateImageList, p.StateIndex)
                        If img IsNot Nothing Then g.DrawImage(img, p.StateImage.X, p.StateImage.Y + (p.StateImage.Height - 16) \ 2, 16, 16)
                        textRect = p.Text
                    End If
                    TextRenderer.DrawText(g, GetNodeDisplayText(node, kv.Key), If(app.Font, Font), Rectangle.Inflate(textRect, -2, 0), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                    If focused AndAlso kv.Key Is FocusedColumn AndAlso Focused AndAlso OptionsView.FocusRectStyle <> DrawFocusRectStyle.None Then ControlPaint.DrawFocusRectangle(g, cell)
                    If OptionsView.ShowVertLines Then
                        Using pen As New Pen(lineColor)
                            g.DrawLine(pen, cell.Right - 1, cell.Top, cell.Right - 1, cell.Bottom)
                        End Using
                    End If
                Next
                If OptionsView.ShowHorzLines Then
                    Using pen As New Pen(lineColor)
                        g.DrawLine(pen, 0, y + RowH - 1, ClientSize.Width, y + RowH - 1)
                    End Using
                End If
                y += RowH
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If fBuilt Then BuildRows()
        End Sub
#End Region

#Region "Mouse and keyboard"
        Public Function CalcHitInfo(pt As Point) As TreeListHitInfo
            Dim hi As New TreeListHitInfo With {.MousePoint = pt}
            Dim bounds = ColumnBounds()
            Dim col = bounds.FirstOrDefault(Function(kv) pt.X >= kv.Value.Left AndAlso pt.X < kv.Value.Right)
            hi.Column = col.Key
            If pt.Y < HeaderH Then
                hi.HitInfoType = If(col.Key Is Nothing, HitInfoType.Empty, HitInfoType.Column)
                Return hi
            End If
            Dim idx = fTopRow + (pt.Y - HeaderH) \ RowH
            If idx >= fRows.Count OrElse col.Key Is Nothing Then
                hi.HitInfoType = HitInfoType.Empty
                Return hi
            End If
            hi.Node = fRows(idx)
            hi.HitInfoType = HitInfoType.Cell
            If col.Key Is bounds(0).Key Then
                Dim cell As New Rectangle(col.Value.X, HeaderH + (idx - fTopRow) * RowH, col.Value.Width, RowH)
                Dim p = GetRowParts(hi.Node, cell)
                If p.Button.Contains(pt) AndAlso hi.Node.HasChildren Then
                    hi.HitInfoType = HitInfoType.Button
                ElseIf p.Check.Contains(pt) AndAlso Not hi.Node.fCheckHidden Then
                    hi.HitInfoType = HitInfoType.Check
                ElseIf p.SelectImage.Contains(pt) Then
                    hi.HitInfoType = HitInfoType.SelectImage
                ElseIf p.StateImage.Contains(pt) Then
                    hi.HitInfoType = HitInfoType.StateImage
                ElseIf pt.X < p.Text.X Then
                    hi.HitInfoType = HitInfoType.Row
                End If
            End If
            Return hi
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim hi = CalcHitInfo(e.Location)
            ' A click on a column header yields no node and returns here, so headers neither sort
            ' nor resize in this stub, unlike DevExpress, where a header click sorts by that
            ' column by default.
            If hi.Node Is Nothing Then Return
            If e.Button = MouseButtons.Left Then
                Select Case hi.HitInfoType
                    Case HitInfoType.Button : hi.Node.Expanded = Not hi.Node.Expanded
                    Case HitInfoType.Check : ToggleCheck(hi.Node)
                End Select
            End If
            FocusedNode = hi.Node
            If hi.HitInfoType = HitInfoType.Cell AndAlso hi.Column IsNot Nothing Then
                Dim wasFocused = hi.Column Is FocusedColumn
                FocusedColumn = hi.Column
                If e.Button = MouseButtons.Left AndAlso wasFocused AndAlso e.Clicks = 1 Then ShowEditor()
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim hi = CalcHitInfo(e.Location)
            If hi.Node Is Nothing OrElse hi.HitInfoType = HitInfoType.Button OrElse hi.HitInfoType = HitInfoType.Check Then Return
            If OptionsBehavior.AllowBelnorexOnDblClick AndAlso hi.Node.HasChildren Then
                hi.Node.Expanded = Not hi.Node.Expanded
            Else
                ShowEditor()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Right Then Return
            Dim menu As New DevExpress.Utils.Menu.DXPopupMenu()
            Dim args As New PopupMenuShowingEventArgs(menu, e.Location, CalcHitInfo(e.Location))
            RaiseEvent PopupMenuShowing(Me, args)
            If args.Allow Then ShowDXMenu(menu, Me, e.Location)
        End Sub

        ''' <summary>Shows a menu the PopupMenuShowing handlers filled, when it has items.</summary>
        Friend Shared Sub ShowDXMenu(menu As DevExpress.Utils.Menu.DXPopupMenu, owner As Control, location As Point)
            If menu.Items.Count > 0 Then menu.Show(owner, location)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Space, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            BuildRows()
            Dim i = If(fFocusedNode Is Nothing, -1, fRows.IndexOf(fFocusedNode))
            ' PageUp and PageDown fall through this Select and do nothing in this stub, whereas
            ' DevExpress moves the focus by a page of rows with them.
            Select Case e.KeyCode
                Case Keys.Down
                    If State = TreeListState.IncrementalSearch AndAlso e.Control Then
                        DoIncrementalSearch(True)
                    ElseIf i + 1 < fRows.Count Then
                        FocusedNode = fRows(i + 1)
                    End If
                Case Keys.Up
                    If State = TreeListState.IncrementalSearch AndAlso e.Control Then
                        DoIncrementalSearch(False)
                    ElseIf i > 0 Then
                        FocusedNode = fRows(i - 1)
                    End If
                Case Keys.Right
                    If fFocusedNode IsNot Nothing Then fFocusedNode.Expanded = True
                Case Keys.Left
                    If fFocusedNode IsNot Nothing Then
                        If fFocusedNode.Expanded Then
                            fFocusedNode.Expanded = False
                        ElseIf fFocusedNode.ParentNode IsNot Nothing Then
                            FocusedNode = fFocusedNode.ParentNode
                        End If
                    End If
                Case Keys.Space
                    If State <> TreeListState.IncrementalSearch AndAlso fFocusedNode IsNot Nothing AndAlso ShowsCheckBox(fFocusedNode) AndAlso Not fFocusedNode.fCheckHidden Then ToggleCheck(fFocusedNode) : e.Handled = True
                Case Keys.F2, Keys.Enter
                    ShowEditor()
                Case Keys.Escape
                    If State = TreeListState.IncrementalSearch Then StopIncrementalSearch()
                Case Keys.Back
                    If State = TreeListState.IncrementalSearch Then
                        Dim t = IncrementalText
                        If t.Length > 1 Then StartIncrementalSearch(t.Substring(0, t.Length - 1)) Else StopIncrementalSearch()
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            If Not (OptionsBehavior.AllowIncrementalSearch OrElse OptionsFind.AllowIncrementalSearch) Then Return
            If e.KeyChar = " "c AndAlso State <> TreeListState.IncrementalSearch Then Return
            StartIncrementalSearch(IncrementalText & e.KeyChar)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not fScroll.Visible Then Return
            fScroll.Value = Math.Max(0, Math.Min(fScroll.Maximum - fScroll.LargeChange + 1, fScroll.Value - Math.Sign(e.Delta) * 3))
        End Sub
#End Region

#Region "In-place editing"
        ''' <summary>Opens the cell editor made from the repository item of the focused cell (CustomNodeCellEdit, else ColumnEdit).</summary>
        Public Sub ShowEditor()
            Dim node = fFocusedNode, col = FocusedColumn
            If node Is Nothing OrElse col Is Nothing OrElse Not OptionsBehavior.Editable OrElse Not col.OptionsColumn.AllowEdit OrElse col.OptionsColumn.ReadOnly Then Return
            Dim ce As New CancelEventArgs
            RaiseEvent ShowingEditor(Me, ce)
            If ce.Cancel Then Return
            Dim ee As New GetCustomNodeCellEditEventArgs(node, col, col.ColumnEdit)
            RaiseEvent CustomNodeCellEdit(Me, ee)
            CloseEditor()
            Dim editor As Control = Nothing
            If ee.RepositoryItem IsNot Nothing Then
                Try
                    editor = TryCast(CObj(ee.RepositoryItem).CreateEditor(), Control)
                Catch
                End Try
            End If
            If editor Is Nothing Then editor = New TextBox
            fEditor = editor
            fEditNode = node
            fEditColumn = col
            Dim value = GetNodeValue(node, col)
            If TypeOf editor Is TextBox Then editor.Text = Convert.ToString(value) Else CObj(editor).EditValue = value
            Controls.Add(editor)
            PlaceEditor()
            AddHandler editor.KeyDown, AddressOf Editor_KeyDown
            AddHandler editor.Leave, Sub() If fEditor Is editor Then CloseEditor()
            editor.Focus()
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                CloseEditor()
                Focus()
            ElseIf e.KeyCode = Keys.Escape Then
                HideEditor()
                Focus()
            End If
        End Sub

        Private Sub PlaceEditor()
            If fEditor Is Nothing Then Return
            Dim i = fRows.IndexOf(fEditNode)
            Dim col = ColumnBounds().FirstOrDefault(Function(kv) kv.Key Is fEditColumn)
            If i < fTopRow OrElse i >= fTopRow + VisibleRowCount OrElse col.Key Is Nothing Then
                fEditor.Visible = False
                Return
            End If
            Dim x = col.Value.X
            If col.Key Is VisibleColumns().FirstOrDefault() Then x = GetRowParts(fEditNode, New Rectangle(col.Value.X, 0, col.Value.Width, RowH)).Text.X
            fEditor.Bounds = New Rectangle(x, HeaderH + (i - fTopRow) * RowH, col.Value.Right - x, RowH)
            fEditor.Visible = True
        End Sub

        ''' <summary>Writes the open editor's value to the node.</summary>
        Public Sub PostEditor()
            If fEditor Is Nothing Then Return
            Dim value As Object = If(TypeOf fEditor Is TextBox, fEditor.Text, CObj(fEditor).EditValue)
            If Not Object.Equals(value, GetNodeValue(fEditNode, fEditColumn)) Then SetNodeValue(fEditNode, fEditColumn, value)
        End Sub

        Public Sub CloseEditor()
            If fEditor Is Nothing Then Return
            PostEditor()
            HideEditor()
        End Sub

        Public Sub HideEditor()
            Dim ed = fEditor
            If ed Is Nothing Then Return
            fEditor = Nothing
            Controls.Remove(ed)
            ed.Dispose()
            Invalidate()
        End Sub

        Public ReadOnly Property ActiveEditor As Control
            Get
                Return fEditor
            End Get
        End Property
#End Region

    End Class

End Namespace
