' Hosts a DevExpress tree list of filter entities that the user can check, search and reload, and
' turns the checked entries into ID lists or DevExpress criteria for filtering other data. The
' constructor creates a session and, outside design mode, a check handler and a data handler. Node
' loading always goes through UpdateNodes, which the Load handler, the context menu and several
' property setters call, and which hands the work to the data handler. Which item type counts as
' the value type comes from OptionsGroup: users win over dealers, and with neither set every
' checked type is returned. The search box drives the tree's incremental search, and the arrow
' keys step between matches.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors
Imports System.Linq
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports Belnorex.Extensions


Public Class BelnorexEntityTreeList
    Implements ISupportInitialize
    ''' <summary>
    ''' VB only lets the declaring class raise an event, so RaiseCheckItemsChanged exists for code
    ''' elsewhere in the assembly.
    ''' </summary>
    Public Event CheckedItemsChanged()
    Public Event DataLoaded As EventHandler
    Public Event SelectionChanged(SelectedItem As EntityFilterItem)

    Enum BelnorexEntityTreeListUserMode
        SalesMode
        ServiceMode
        AdminMode
        AllUsersMode
    End Enum

    Public Sub New()

        InitializeComponent()
        Me.Session = Data.DataModule.CreateSession
        Me.OptionsGroup = New EntityTreeListGroupOptions
        Me.OptionsUser = New EntityTreeListUserOptions
        Me.TreeListControl.ImageIndexFieldName = String.Empty
        ' Check boxes with an indeterminate state let a parent show that only some of its children
        ' are checked; Editable is off, so the check boxes are the only way to change a node.
        Me.TreeListControl.OptionsView.ShowCheckBoxes = True
        Me.TreeListControl.OptionsBehavior.AllowIndeterminateCheckState = True
        Me.TreeListControl.OptionsBehavior.Editable = False
        Me.TreeListControl.OptionsBehavior.EnableFiltering = True
        Me.TreeListControl.OptionsBehavior.BelnorexNodesOnIncrementalSearch = True
        Me.TreeListControl.OptionsBehavior.AllowIncrementalSearch = True
        ' Without a session, or in design mode, both handlers stay Nothing, and UpdateNodes and
        ' SetCheckedItems then do nothing.
        If Not Me.DesignMode And Not Me.Session Is Nothing Then
            Me.CheckHandler = New EntityFilterCheckHandler(Me)
            Me.DataHandler = New EntityFilterDatasourceHandler(Me)
        End If
    End Sub
    Public Session As Data.BelnorexSession
    Private CheckHandler As EntityFilterCheckHandler
    Private DataHandler As EntityFilterDatasourceHandler
    Private fGroupSuffix As String
    Private fOptionsGroup As EntityTreeListGroupOptions
    Private fOptionsUser As EntityTreeListUserOptions
    Private fShowInactiveDealers As Boolean
    Private fShowInactiveUsers As Boolean
    Private fShowReminderCount As Boolean
    Private fShowRemindersUpUntil As Date
    Private fUserMode As BelnorexEntityTreeListUserMode
    Private IsInitializing As Boolean
    Private IsLoading As Boolean
    ''' <summary>
    ''' Between BeginInit and EndInit, UpdateNodes returns at once, so property setters run by the
    ''' designer do not reload the tree. EndInit does not reload by itself.
    ''' </summary>
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        Me.IsInitializing = True
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        Me.IsInitializing = False
    End Sub

    Public Function GetChecked() As List(Of EntityFilterItem)
        ' A type of -1 matches every item type, so this returns all checked nodes at any depth.
        Return LocateCheckeditems(-1, Me.TreeListControl.Nodes)
    End Function
    Public Function GetChecked(ItemType As FilterItemTypes) As List(Of EntityFilterItem)
        Return LocateCheckeditems(ItemType, Me.TreeListControl.Nodes)
    End Function
    ''' <summary>
    ''' Collects the IDs of checked items of the value type, keeping only the first occurrence of
    ''' each ID; for example, checked items with IDs 4, 9 and 4 give {4, 9}.
    ''' </summary>
    Public Function GetCheckedIds() As List(Of Integer)
        Dim TitleIds As New List(Of Integer)
        Dim Titles As List(Of EntityFilterItem) = Me.GetChecked(GetValueFilterType)

        For Each Title As EntityFilterItem In Titles
            If Not TitleIds.Contains(Title.ID) Then
                TitleIds.Add(Title.ID)
            End If
        Next
        Return TitleIds
    End Function
    ''' <summary>
    ''' Builds a filter on filterProperty from the checked IDs. No IDs give Nothing, so no filter is
    ''' applied; {5} gives an Equal operator, [Prop] = 5; {5, 7} gives an In operator, [Prop] In (5,
    ''' 7).
    ''' </summary>
    Public Function GetCriteria(filterProperty As OperandProperty) As CriteriaOperator
        Dim result As CriteriaOperator
        Dim criteria As CriteriaOperator = Nothing

        Dim itemType As FilterItemTypes = GetValueFilterType()

        Dim ItemIDs As List(Of Integer) = Me.GetCheckedIds()

        If ItemIDs.Count = 0 Then
            result = criteria
        Else
            If ItemIDs.Count = 1 Then
                criteria = New BinaryOperator(filterProperty, New OperandValue(ItemIDs(0)), BinaryOperatorType.Equal)
            Else
                criteria = New InOperator(filterProperty.PropertyName, ItemIDs.ToArray())
            End If

            result = criteria
        End If

        Return result
    End Function

    ''' <summary>
    ''' Can be called from a worker thread: the call is re-run on the UI thread through Invoke.
    ''' While loading, the progress bar is shown and animated; otherwise it is stopped and hidden.
    ''' </summary>
    Public Sub RemindersLoading(IsLoading As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() Me.RemindersLoading(IsLoading))
        Else
            Me.prgReminder.Properties.Stopped = Not IsLoading
            Me.prgReminder.Visible = IsLoading
        End If
    End Sub
    ''' <summary>
    ''' Existing checks are cleared first, so the result matches ID exactly rather than being added
    ''' to the previous selection.
    ''' </summary>
    Public Sub SetCheckedItems(ID As List(Of Integer))
        Me.UncheckAll()
        Me.CheckHandler?.CheckItems(ID, GetValueFilterType, Me.TreeListControl.Nodes)
    End Sub

    Public Sub UncheckAll()
        ' Only root nodes are visited here; nested nodes are not touched by this loop.
        For Each N As TreeListNode In Me.TreeListControl.Nodes
            N.Checked = False
        Next
    End Sub
    Public Sub UpdateNodes()
        ' Reloading is skipped while the control is hidden, so the first load happens in the Load
        ' handler once the tree is initialized.
        If Me.IsInitializing OrElse DataHandler Is Nothing OrElse Me.Visible = False Then Exit Sub
        DataHandler.UpdateNodes()
    End Sub

    Friend Sub RaiseCheckItemsChanged()
        RaiseEvent CheckedItemsChanged()
    End Sub
    Private Sub btnInactiveDealers(sender As Object, e As EventArgs)
        ' Reads the new state from the menu check item that raised the click.
        Me.ShowInactiveDealers = DirectCast(sender, DXMenuCheckItem).Checked
        Me.UpdateNodes()
    End Sub
    Private Sub btnInactiveUsers(sender As Object, e As EventArgs)
        Me.ShowInactiveUsers = DirectCast(sender, DXMenuCheckItem).Checked
        Me.UpdateNodes()
    End Sub
    Private Sub btnReload(sender As Object, e As EventArgs)
        ' The shared cache is refreshed before the nodes are rebuilt, so the tree shows the fresh
        ' data.
        EntityDataInfo.Cache.UpdateData()
        Me.UpdateNodes()
    End Sub
    Private Sub ButtonEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles ButtonEdit1.EditValueChanged
        Me.UpdateSearch()
    End Sub
    Private Sub ButtonEdit1_KeyUp(sender As Object, e As KeyEventArgs) Handles ButtonEdit1.KeyUp
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            e.Handled = True
            If Not Me.TreeListControl.FocusedNode Is Nothing Then
                ' Enter toggles the focused node through the check handler instead of setting
                ' Checked directly, so the handler's checking logic applies.
                Me.CheckHandler.SetValue(Me.TreeListControl.FocusedNode, Not Me.TreeListControl.FocusedNode.Checked)
            End If
        ElseIf e.KeyCode = Keys.Down Then
            e.Handled = True
            ' Down and Up jump to the next or previous node that matches the search text.
            Me.TreeListControl.NextIncrementalSearch(True)
        ElseIf e.KeyCode = Keys.Up Then
            e.Handled = True
            Me.TreeListControl.NextIncrementalSearch(False)
        End If
    End Sub
    Private Sub ButtonEdit1_Leave(sender As Object, e As EventArgs) Handles ButtonEdit1.Leave
        ' Clearing the text raises EditValueChanged, which runs UpdateSearch and stops the
        ' incremental search.
        Me.ButtonEdit1.EditValue = String.Empty
    End Sub
    Private Sub BelnorexEntityTreeList_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The order of these images matters: GetSelectImage uses the item's Type value as the
        ' image index, so each FilterItemTypes value must match its position here.
        Me.SelectImageList.Images.Clear()
        Me.SelectImageList.Images.Add(Resources.Images.World16)
        Me.SelectImageList.Images.Add(Resources.Images.Dealer16)
        Me.SelectImageList.Images.Add(Resources.Images.Users16)
        Me.SelectImageList.Images.Add(Resources.Images.User16)
        Me.SelectImageList.Images.Add(Resources.Images.Supervisor16)
        Me.SelectImageList.Images.Add(Resources.Images.DealerGroup16)
        Me.SelectImageList.Images.Add(Resources.Images.DealerSupervise16)

        Me.TreeListControl.OptionsView.ShowButtons = True
        Me.TreeListControl.ForceInitialize()
        Me.UpdateNodes()
    End Sub

    ''' <summary>
    ''' ShowUsers is checked first, so when both options are on, users are the value type. -1 means
    ''' no single type and matches everything in LocateCheckeditems.
    ''' </summary>
    Private Function GetValueFilterType() As FilterItemTypes
        If Me.OptionsGroup.ShowUsers Then
            Return FilterItemTypes.User
        ElseIf Me.OptionsGroup.ShowDealers Then
            Return FilterItemTypes.Dealer
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Walks the tree depth first, adding a checked node before its descendants. Children are
    ''' searched even when their parent is unchecked, so a checked child under an unchecked parent
    ''' is still found.
    ''' </summary>
    Private Function LocateCheckeditems(FilterType As FilterItemTypes, nodes As TreeListNodes) As List(Of EntityFilterItem)
        Dim ItemList As New List(Of EntityFilterItem)
        For Each Node As TreeListNode In nodes
            If Node.Checked Then
                Dim Item As EntityFilterItem = Me.TreeListControl.GetDataRecordByNode(Node)
                If FilterType = -1 Or Item.Type = FilterType Then
                    ItemList.Add(Item)
                End If
            End If
            If Node.HasChildren Then
                ItemList.AddRange(LocateCheckeditems(FilterType, Node.Nodes))
            End If
        Next
        Return ItemList
    End Function
    Private Sub TreeList_GetSelectImage(sender As Object, e As GetSelectImageEventArgs) Handles TreeListControl.GetSelectImage
        Dim Item As EntityFilterItem = Me.TreeListControl.GetDataRecordByNode(e.Node)
        e.NodeImageIndex = Item.Type
    End Sub
    Private Sub TreeListControl_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeListControl.FocusedNodeChanged
        ' SelectedItem is Nothing when no node is focused or the record is not an
        ' EntityFilterItem; no event is raised then.
        If Not Me.SelectedItem Is Nothing Then
            RaiseEvent SelectionChanged(Me.SelectedItem)
        End If
    End Sub
    Private Sub TreeListControl_ShowTreeListMenu(sender As Object, e As PopupMenuShowingEventArgs) Handles TreeListControl.PopupMenuShowing
        ' While loading, the context menu is suppressed entirely.
        If Me.IsLoading Then
            e.Allow = False
            Exit Sub
        End If
        e.Menu.Items.Add(New DXMenuCheckItem("Show Inactive Dealers", Me.ShowInactiveDealers, Nothing, AddressOf btnInactiveDealers) With {.BeginGroup = True})
        ' The inactive users toggle is offered only when users are part of the tree.
        If Me.OptionsGroup.ShowUsers Then
            e.Menu.Items.Add(New DXMenuCheckItem("Show Inactive Users", Me.ShowInactiveUsers, Nothing, AddressOf btnInactiveUsers))
        End If
        e.Menu.Items.Add(New DXMenuItem("Reload", AddressOf btnReload, Extensions.CoreUiSvgExtensions.ToImage(Resources.Images.RefreshSvg, 16)) With {.BeginGroup = True})
    End Sub
    Private Sub UpdateSearch()
        ' BelnorexAll lets the incremental search reach nested nodes.
        Me.TreeListControl.BelnorexAll()
        ' With no active search text, focus moves to the first root node and first column, so a
        ' new search starts from the top.
        If String.IsNullOrEmpty(Me.TreeListControl.GetIncrementalText()) Then
            Me.TreeListControl.FocusedNode = Me.TreeListControl.Nodes(0)
            Me.TreeListControl.FocusedColumn = Me.TreeListControl.Columns(0)
        End If

        If String.IsNullOrEmpty(Me.ButtonEdit1.Value(Of String)) Then
            Me.TreeListControl.StopIncrementalSearch()
        Else
            Me.TreeListControl.StartIncrementalSearch(Me.ButtonEdit1.Value(Of String))
        End If
    End Sub

    Public Property GroupSuffix As String
        Get
            Return Me.fGroupSuffix
        End Get
        Set(ByVal value As String)
            Me.fGroupSuffix = value
        End Set
    End Property

    ''' <summary>
    ''' Content serialization makes the designer write the option object's own properties instead of
    ''' replacing the object.
    ''' </summary>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>
    Public Property OptionsGroup As EntityTreeListGroupOptions
        Get
            Return Me.fOptionsGroup
        End Get
        Set(ByVal value As EntityTreeListGroupOptions)
            Me.fOptionsGroup = value
        End Set
    End Property

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>
    Public Property OptionsUser As EntityTreeListUserOptions
        Get
            Return Me.fOptionsUser
        End Get
        Set(ByVal value As EntityTreeListUserOptions)
            Me.fOptionsUser = value
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As EntityFilterItem
        Get
            ' TryCast returns Nothing instead of throwing when the focused node has no matching
            ' record.
            Return TryCast(Me.TreeListControl.GetDataRecordByNode(Me.TreeListControl.FocusedNode), EntityFilterItem)
        End Get
    End Property

    Public Property ShowCheckBoxes() As Boolean
        Get
            Return Me.TreeListControl.OptionsView.ShowCheckBoxes
        End Get
        Set(ByVal Value As Boolean)
            Me.TreeListControl.OptionsView.ShowCheckBoxes = Value
        End Set
    End Property
    Public Property ShowInactiveDealers As Boolean
        Get
            Return Me.fShowInactiveDealers
        End Get
        Set(ByVal value As Boolean)
            ' Setting either inactive flag reloads the nodes at once, subject to the guards in
            ' UpdateNodes.
            Me.fShowInactiveDealers = value
            Me.UpdateNodes()
        End Set
    End Property

    Public Property ShowInactiveUsers As Boolean
        Get
            Return Me.fShowInactiveUsers
        End Get
        Set(ByVal value As Boolean)
            Me.fShowInactiveUsers = value
            Me.UpdateNodes()
        End Set
    End Property

    Public Property ShowReminderCount As Boolean
        Get
            Return Me.fShowReminderCount
        End Get
        Set(ByVal value As Boolean)
            Me.fShowReminderCount = value
            ' When shown, the reminder column is placed second, bound to the Reminders field, and
            ' then the nodes are reloaded so it gets values.
            Me.colReminders.Visible = Me.ShowReminderCount
            If Me.colReminders.Visible Then Me.colReminders.VisibleIndex = 1
            Me.colReminders.FieldName = "Reminders"
            Me.UpdateNodes()
        End Set
    End Property
    Public Property ShowRemindersUpUntil As Date
        Get
            Return Me.fShowRemindersUpUntil
        End Get
        Set(ByVal value As Date)
            Me.fShowRemindersUpUntil = value
            ' Only the reminder counts are refreshed, not the whole tree; the call is skipped when
            ' there is no data handler.
            If Not DataHandler Is Nothing Then Me.DataHandler.RefreshReminders(Nothing)
        End Set
    End Property

    Public Property UserMode As BelnorexEntityTreeListUserMode
        Get
            Return Me.fUserMode
        End Get
        Set(ByVal Value As BelnorexEntityTreeListUserMode)
            Me.fUserMode = Value
        End Set
    End Property

End Class
