' Provides a DevExpress repository item whose popup holds a tree list bound to ITreeListItem
' records, with a button strip below it: its left button accepts and its right button cancels.
' Each time the popup opens, the tree collapses and the node whose key matches the editor's
' EditValue gets focus. Accepting by button, double click or Enter stores the node in
' SelectedNode, and QueryResultValue turns it into the record's ID. QueryDisplayText maps the
' value back to a text by searching DataSource, or shows a checked count when check boxes are on.
' A node's disabled state is inherited from its ancestors; it blocks checking and greys the text.
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Win
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports Belnorex.Helpers
Imports Belnorex.Resources
Imports System.ComponentModel
Imports System.Threading
Namespace xUi

''' <summary>
''' The attribute names RegisterCustomEdit as a string, so renaming that method must be matched
''' here.
''' </summary>
<UserRepositoryItem("RegisterCustomEdit")>
Public Class RepositoryItemTreeListPopupEdit
    Inherits RepositoryItemPopupContainerEdit

    ''' <summary>
    ''' EditorTypeName returns this same name that RegisterCustomEdit registers under.
    ''' </summary>
    Public Const CustomEditName As String = "TreeListPopupEdit"
    ''' <summary>
    ''' Taken from the shared counter in getID; Assign copies a source item's ID into the target's
    ''' ParentID.
    ''' </summary>
    Public ID As String
    ''' <summary>
    ''' Empty on a freshly built item; after Assign it holds the ID of the item it was copied from.
    ''' </summary>
    Public ParentID As String

    ''' <summary>
    ''' Shared by all instances and raised with Interlocked once per constructed item.
    ''' </summary>
    Private Shared idCtr As Integer = 0
    Private colDisabled As TreeListColumn
    Private colDisplayName As TreeListColumn
    ''' <summary>
    ''' Hidden column sorted ascending; CompareNodeValues replaces its comparison with the records'
    ''' Order values.
    ''' </summary>
    Private colOrder As TreeListColumn
    Private colTitle As TreeListColumn
    Private components As IContainer
    ''' <summary>
    ''' When False, only leaves can be accepted by double click, and FocusedNodeChanged disables the
    ''' left button on branches.
    ''' </summary>
    Private fAllowParentSelection As Boolean
    ''' <summary>
    ''' Docked under the tree; Buttons(0) is the Left button and Buttons(1) the Right button, as
    ''' added in InitializeComponent.
    ''' </summary>
    Private WithEvents fButtons As ButtonEdit
    Private fDisplayFieldName As String
    ''' <summary>
    ''' These three images are owned by this item: their setters put them in the tree's
    ''' StateImageList, and the Disposed handler disposes them.
    ''' </summary>
    Private fImageChild As Image
    Private fImageCollapsed As Image
    Private fImageExpanded As Image
    Private fKeyFieldName As String
    Private fParentKeyFieldName As String
    Private fPopupContainer As PopupContainerControl
    Private fSortFieldName As String
    Private WithEvents fTreelist As TreeList
    ''' <summary>
    ''' The node the user accepted; it is cleared each time the popup opens, and while it is Nothing
    ''' QueryResultValue leaves e.Value alone.
    ''' </summary>
    Private SelectedNode As TreeListNode

    ''' <summary>
    ''' Runs once before the type is first used, so the editor is registered before any instance
    ''' exists.
    ''' </summary>
    Shared Sub New()
        RegisterCustomEdit()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' The Fill-docked tree is added before the Bottom-docked strip, so the strip claims its
        ' space first and the tree fills what is left.
        fPopupContainer.Controls.Add(fTreelist)
        fPopupContainer.Controls.Add(fButtons)
        ' These override the "TreeID" key set in InitializeComponent, so the hierarchy is built
        ' from each record's ID and ParentID; GetNodeByValue relies on ID being the key.
        fTreelist.KeyFieldName = "ID"
        fTreelist.ParentFieldName = "ParentID"
        ' Starts empty; the Image setters add entries under the keys child, collapsed and
        ' expanded, and the list is tied to components so it is disposed with them.
        fTreelist.StateImageList = New ImageList(Me.components)
        ID = getID()
        ParentID = String.Empty
    End Sub

    ''' <summary>
    ''' Adds an entry to the default editor registry that pairs TreeListPopupEdit with this
    ''' repository item, the popup-container view info and a button-edit painter.
    ''' </summary>
    Public Shared Sub RegisterCustomEdit()
        Dim img As Image = Nothing
        ' If the icon fails to load, the entry is registered without an image.
        Try
            img = Images.BMS_Icon_16
        Catch
            'do nothing
        End Try

        EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(TreeListPopupEdit), GetType(RepositoryItemTreeListPopupEdit), GetType(PopupContainerEditViewInfo), New ButtonEditPainter, True, img))
    End Sub

    ''' <summary>
    ''' Copies settings from another item between BeginUpdate and EndUpdate; the Finally ends the
    ''' update even when the base copy throws.
    ''' </summary>
    Public Overrides Sub Assign(ByVal item As RepositoryItem)
        Me.BeginUpdate()

        Try
            MyBase.Assign(item)
            Dim source As RepositoryItemTreeListPopupEdit = TryCast(item, RepositoryItemTreeListPopupEdit)
            If (source IsNot Nothing) Then
                ' The copy records the source's ID as its ParentID; its own ID stays the one it
                ' got from getID.
                Me.ParentID = source.ID
                Me.AllowParentSelection = source.AllowParentSelection
                Me.ShowCheckBoxes = source.ShowCheckBoxes
                ' Binds this tree to whatever object the source tree is bound to.
                Me.DataSource = source.DataSource
                ' Images are cloned rather than shared because each item disposes its own images;
                ' a null source image leaves this item's image as it was.
                If source.ImageChild IsNot Nothing Then Me.ImageChild = CType(source.ImageChild.Clone(), Image)
                If source.ImageCollapsed IsNot Nothing Then Me.ImageCollapsed = CType(source.ImageCollapsed.Clone(), Image)
                If source.ImageExpanded IsNot Nothing Then Me.ImageExpanded = CType(source.ImageExpanded.Clone(), Image)
            End If
        Finally
            Me.EndUpdate()
        End Try
    End Sub

    Public Function GetCheckedValues() As List(Of Integer)
        ' Maps every checked node to its row's ID, so each row must implement ITreeListItem for
        ' the cast to succeed.
        Return fTreelist.GetAllCheckedNodes().Select(Function(n) (CType(fTreelist.GetRow(n.Id), ITreeListItem)).ID).ToList()
    End Function

    Public Sub StartIncrementalSearch(ByVal SearchText As String)
        fTreelist.StartIncrementalSearch(SearchText)
    End Sub

    ''' <summary>
    ''' Returns the counter value after the increment; e.g. the first item built gives Max(1, 0),
    ''' which is "1".
    ''' </summary>
    Private Shared Function getID() As String
        Return Math.Max(Interlocked.Increment(idCtr), idCtr - 1).ToString
    End Function

    ''' <summary>
    ''' Left stores the focused node as the result and closes the popup so that QueryResultValue
    ''' sees it; Right cancels. Nothing happens when the owner is not a TreeListPopupEdit.
    ''' </summary>
    Private Sub buttons_ButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs) Handles fButtons.ButtonClick
        Dim popup As TreeListPopupEdit = TryCast(fPopupContainer.OwnerEdit, TreeListPopupEdit)
        If (popup IsNot Nothing) Then
            If (e.Button.Kind = ButtonPredefines.Left) Then
                Me.SelectedNode = fTreelist.FocusedNode
                popup.ClosePopup()
            ElseIf (e.Button.Kind = ButtonPredefines.Right) Then
                popup.CancelPopup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a node's new check state to its direct children.
    ''' </summary>
    Private Sub fTreelist_AfterCheckNode(ByVal sender As Object, ByVal e As NodeEventArgs) Handles fTreelist.AfterCheckNode
        If e.Node.HasChildren Then
            For Each i As TreeListNode In e.Node.Nodes
                i.Checked = e.Node.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the sort on colOrder is customised: when both records implement ITreeListItemOrderable
    ''' they compare by Order, so orders 2 and 5 give a negative result and 2 sorts first; otherwise
    ''' the default result stands.
    ''' </summary>
    Private Sub fTreelist_CompareNodeValues(ByVal sender As Object, ByVal e As CompareNodeValuesEventArgs) Handles fTreelist.CompareNodeValues
        If (e.Column Is Me.colOrder) Then
            Dim li1 As ITreeListItem = CType(fTreelist.GetDataRecordByNode(e.Node1), ITreeListItem)
            Dim li2 As ITreeListItem = CType(fTreelist.GetDataRecordByNode(e.Node2), ITreeListItem)
            If ((li1 IsNot Nothing) AndAlso (TypeOf li1 Is ITreeListItemOrderable)) AndAlso ((li2 IsNot Nothing) AndAlso (TypeOf li2 Is ITreeListItemOrderable)) Then
                e.Result = CType(li1, ITreeListItemOrderable).Order.CompareTo(CType(li2, ITreeListItemOrderable).Order)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the state image by key: branches get expanded or collapsed, leaves get child. When the
    ''' matching image was never set, NodeImageIndex is left unchanged.
    ''' </summary>
    Private Sub fTreelist_GetStateImage(ByVal sender As Object, ByVal e As GetStateImageEventArgs) Handles fTreelist.GetStateImage
        If (e.Node IsNot Nothing) Then
            If (e.Node.HasChildren) Then
                If ((e.Node.Expanded) AndAlso (Not Me.ImageExpanded Is Nothing)) Then
                    e.NodeImageIndex = fTreelist.StateImageList.Images.IndexOfKey("expanded")
                ElseIf ((Not e.Node.Expanded) AndAlso (Not Me.ImageCollapsed Is Nothing)) Then
                    e.NodeImageIndex = fTreelist.StateImageList.Images.IndexOfKey("collapsed")
                End If
            ElseIf (Not Me.ImageChild Is Nothing) Then
                e.NodeImageIndex = fTreelist.StateImageList.Images.IndexOfKey("child")
            End If
        End If
    End Sub

    Private Sub fTreelist_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fTreelist.MouseClick
        ' Clicks on empty space give no node and are ignored.
        Dim hi As TreeListHitInfo = fTreelist.CalcHitInfo(e.Location)
        ' Belnorex buttons are hidden (ShowButtons is False), so a single click on a branch toggles
        ' it.
        If ((hi.Node IsNot Nothing) AndAlso hi.Node.HasChildren) Then hi.Node.Expanded = Not hi.Node.Expanded
    End Sub

    ''' <summary>
    ''' Searches on the key field, which the constructor sets to ID; a null value returns Nothing
    ''' without searching.
    ''' </summary>
    Private Function GetNodeByValue(ByVal val As Object) As TreeListNode
        If (val IsNot Nothing) Then
            Return fTreelist.FindNodeByKeyID(val)
        End If
        Return Nothing
    End Function

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fPopupContainer = New DevExpress.XtraEditors.PopupContainerControl()
        Me.fTreelist = New DevExpress.XtraTreeList.TreeList()
        Me.colTitle = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colOrder = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colDisabled = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colDisplayName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.fButtons = New DevExpress.XtraEditors.ButtonEdit()
        CType(Me.fPopupContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fTreelist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fButtons.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'fPopupContainer
        '
        Me.fPopupContainer.Location = New System.Drawing.Point(0, 0)
        Me.fPopupContainer.Name = "container"
        Me.fPopupContainer.Size = New System.Drawing.Size(50, 300)
        Me.fPopupContainer.TabIndex = 0
        '
        'fTreelist
        '
        Me.fTreelist.AllowDrop = True
        Me.fTreelist.Appearance.FocusedCell.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.fTreelist.Appearance.FocusedCell.Options.UseBackColor = True
        Me.fTreelist.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.fTreelist.Appearance.FocusedRow.ForeColor = System.Drawing.Color.Black
        Me.fTreelist.Appearance.FocusedRow.Options.UseBackColor = True
        Me.fTreelist.Appearance.FocusedRow.Options.UseForeColor = True
        Me.fTreelist.Appearance.SelectedRow.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.fTreelist.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black
        Me.fTreelist.Appearance.SelectedRow.Options.UseBackColor = True
        Me.fTreelist.Appearance.SelectedRow.Options.UseForeColor = True
        Me.fTreelist.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.fTreelist.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colTitle, Me.colOrder, Me.colDisabled, Me.colDisplayName})
        Me.fTreelist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fTreelist.KeyFieldName = "TreeID"
        Me.fTreelist.Location = New System.Drawing.Point(0, 0)
        Me.fTreelist.Name = "fTreelist"
        Me.fTreelist.OptionsBehavior.Editable = False
        Me.fTreelist.OptionsBehavior.BelnorexNodesOnIncrementalSearch = True
        Me.fTreelist.OptionsBehavior.AllowIncrementalSearch = True
        Me.fTreelist.OptionsView.ShowColumns = False
        Me.fTreelist.OptionsView.ShowHorzLines = False
        Me.fTreelist.OptionsView.ShowVertLines = False
        Me.fTreelist.OptionsView.ShowButtons = False
        Me.fTreelist.OptionsView.ShowIndicator = False
        Me.fTreelist.OptionsBehavior.AutoNodeHeight = True
        Me.fTreelist.OptionsView.ShowCheckBoxes = False
        Me.fTreelist.OptionsView.ShowRoot = False
        Me.fTreelist.TreeLevelWidth = 0
        Me.fTreelist.IndicatorWidth = 0
        Me.fTreelist.RootValue = Nothing
        Me.fTreelist.RowHeight = -1
        Me.fTreelist.Size = New System.Drawing.Size(50, 300)
        Me.fTreelist.TabIndex = 2
        '
        'colTitle
        '
        Me.colTitle.Caption = "Title"
        Me.colTitle.FieldName = "Title"
        Me.colTitle.MinWidth = 37
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 0
        '
        'colOrder
        '
        Me.colOrder.Caption = "Order"
        Me.colOrder.FieldName = "Order"
        Me.colOrder.MinWidth = 37
        Me.colOrder.Name = "colOrder"
        Me.colOrder.Visible = False
        Me.colOrder.SortIndex = 0
        Me.colOrder.SortOrder = System.Windows.Forms.SortOrder.Ascending
        '
        'colDisabled
        '
        Me.colDisabled.Caption = "Disabled"
        Me.colDisabled.FieldName = "IsDisabled"
        Me.colDisabled.MinWidth = 37
        Me.colDisabled.Name = "colDisabled"
        Me.colDisabled.Visible = False
        '
        'colDisplayName
        '
        Me.colDisplayName.Caption = "Display Name"
        Me.colDisplayName.FieldName = "DisplayName"
        Me.colDisplayName.MinWidth = 37
        Me.colDisplayName.Name = "colDisplayName"
        Me.colDisplayName.Visible = False
        '
        'fButtons
        '
        Me.fButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fButtons.Location = New System.Drawing.Point(0, 171)
        Me.fButtons.Name = "buttons"
        Me.fButtons.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.fButtons.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Left), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Right)})
        Me.fButtons.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.fButtons.Size = New System.Drawing.Size(20, 18)
        Me.fButtons.TabIndex = 3
        '
        'RepositoryItemTreeListPopupEdit
        '
        Me.PopupControl = Me.fPopupContainer
        Me.ShowPopupCloseButton = False
        CType(Me.fPopupContainer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fTreelist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fButtons.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Recurses up the parent chain: a node is disabled if its own record or any ancestor's record
    ''' reports IsDisabled. Records without ITreeListItemSupportsDisabled count as enabled, so a
    ''' leaf under a disabled folder is disabled even when its own IsDisabled is False.
    ''' </summary>
    Private Function IsNodeDisabled(ByVal Node As TreeListNode) As Boolean
        Dim li As ITreeListItem = CType(fTreelist.GetDataRecordByNode(Node), ITreeListItem)
        If ((li IsNot Nothing) AndAlso (TypeOf li Is ITreeListItemSupportsDisabled)) AndAlso CType(li, ITreeListItemSupportsDisabled).IsDisabled Then
            Return True
        ElseIf ((Node.ParentNode IsNot Nothing) AndAlso Me.IsNodeDisabled(Node.ParentNode)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Attached only while the popup is open: Tab closes it and moves focus to the next control on
    ''' the owner's form, and Shift+Tab moves it to the previous one.
    ''' </summary>
    Private Sub popupForm_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If (e.KeyCode = Keys.Tab) Then
            If (e.KeyCode = Keys.Tab) Then CType(sender, PopupContainerForm).ClosePopup()
            Dim frm As Form = (TryCast(sender, PopupContainerForm)).OwnerEdit.FindForm
            Dim ctrl As Control = frm.GetNextControl((TryCast(sender, PopupContainerForm)).OwnerEdit, Not e.Shift)
            If (ctrl IsNot Nothing) Then
                ' Skips controls that cannot take focus; GetNextControl returns Nothing when no
                ' control is left, which ends the loop.
                Do While (Not ctrl Is Nothing) AndAlso (Not ctrl.CanFocus)
                    ctrl = frm.GetNextControl(ctrl, Not e.Shift)
                Loop
            End If
            If (ctrl IsNot Nothing) Then ctrl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Releases the images this item owns, leaves its container, and disposes the tree, its
    ''' columns, the component container that holds the state ImageList, and the popup container.
    ''' </summary>
    Private Sub RepositoryItemTreeListPopupEdit_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If Not Me.fImageChild Is Nothing Then Me.fImageChild.Dispose()
        If Not Me.fImageCollapsed Is Nothing Then Me.fImageCollapsed.Dispose()
        If Not Me.fImageExpanded Is Nothing Then Me.fImageExpanded.Dispose()
        If Not MyBase.Container Is Nothing Then MyBase.Container.Remove(Me)
        If Not Me.fTreelist Is Nothing Then Me.fTreelist.Dispose()
        If Not Me.colTitle Is Nothing Then Me.colTitle.Dispose()
        If Not Me.colOrder Is Nothing Then Me.colOrder.Dispose()
        If Not Me.colDisabled Is Nothing Then Me.colDisabled.Dispose()
        If Not Me.components Is Nothing Then Me.components.Dispose()
        If Not Me.fPopupContainer Is Nothing Then Me.fPopupContainer.Dispose()

    End Sub

    ''' <summary>
    ''' Resets the tree for each opening. It forces initialization so that nodes exist before the
    ''' lookup, collapses all nodes, and clears the selection and the previous SelectedNode. It then
    ''' focuses the node for the current EditValue, all inside BeginUpdate/EndUpdate.
    ''' </summary>
    Private Sub RepositoryItemTreeListPopupEdit_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Popup
        fTreelist.Focus()
        fTreelist.ForceInitialize()
        fTreelist.BeginUpdate()

        Dim popup As TreeListPopupEdit = TryCast(sender, TreeListPopupEdit)
        If (popup IsNot Nothing) Then
            fTreelist.CollapseAll()
            fTreelist.Selection.Clear()

            Me.SelectedNode = Nothing
            Dim popupform As PopupContainerForm = TryCast(CType(sender, IPopupControl).PopupWindow, PopupContainerForm)
            If popupform IsNot Nothing Then
                ' KeyPreview lets the form see Tab before the tree does; QueryCloseUp removes the
                ' handler so that it is not attached twice on the next opening.
                popupform.KeyPreview = True
                AddHandler popupform.KeyUp, New KeyEventHandler(AddressOf Me.popupForm_KeyUp)
            End If

            ' Setting FocusedNode raises FocusedNodeChanged, which may already set SelectedNode
            ' when the node is a leaf and parent selection is off.
            Dim node As TreeListNode = GetNodeByValue(popup.EditValue)
            If (node IsNot Nothing) Then
                fTreelist.Selection.Add(node)
                fTreelist.FocusedNode = node
            End If
        End If

        fTreelist.EndUpdate()
    End Sub

    ''' <summary>
    ''' VB matches the delegate by target and method, so this new delegate removes the one that the
    ''' Popup handler added.
    ''' </summary>
    Private Sub RepositoryItemTreeListPopupEdit_QueryCloseUp(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.QueryCloseUp
        Dim popupform As PopupContainerForm = TryCast(CType(sender, IPopupControl).PopupWindow, PopupContainerForm)
        If (popupform IsNot Nothing) Then
            RemoveHandler popupform.KeyUp, New KeyEventHandler(AddressOf Me.popupForm_KeyUp)
        End If
    End Sub

    ''' <summary>
    ''' With check boxes on, the text is a count: three checked nodes give "3 selected". Otherwise a
    ''' record with a matching ID shows its DisplayName if it implements ITreeListItemDisplayName,
    ''' or else its Title. An unmatched value shows &lt;missing&gt;; null, DBNull or no data source
    ''' give empty text.
    ''' </summary>
    Private Sub RepositoryItemTreeListPopupEdit_QueryDisplayText(ByVal sender As Object, ByVal e As QueryDisplayTextEventArgs) Handles Me.QueryDisplayText
        If Me.ShowCheckBoxes Then
            Dim values As List(Of Integer) = GetCheckedValues()
            If values.Count = 0 Then
                e.DisplayText = "none selected"
            Else
                e.DisplayText = $"{values.Count} selected"
            End If
        Else
            If (e.EditValue Is Nothing) OrElse (e.EditValue Is DBNull.Value) Then
                e.DisplayText = String.Empty
            Else
                If Me.DataSource Is Nothing Then
                    e.DisplayText = String.Empty
                Else
                    ' EditValue must convert to Integer for CInt; if several records share an ID,
                    ' the first one in list order wins.
                    Dim li As ITreeListItem = DataSource.Where(Function(item) (If((e.EditValue Is Nothing) OrElse (e.EditValue Is DBNull.Value), False, (item.ID = CInt(e.EditValue))))).FirstOrDefault
                    If li IsNot Nothing Then
                        If (TypeOf li Is ITreeListItemDisplayName) Then
                            e.DisplayText = CType(li, ITreeListItemDisplayName).DisplayName
                        Else
                            e.DisplayText = li.Title
                        End If
                    Else
                        e.DisplayText = "<missing>"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the proposed edit value with the ID of the accepted node's record.
    ''' </summary>
    Private Sub RepositoryItemTreeListPopupEdit_QueryResultValue(ByVal sender As Object, ByVal e As QueryResultValueEventArgs) Handles Me.QueryResultValue
        If Me.SelectedNode IsNot Nothing Then
            Dim li As ITreeListItem = CType(fTreelist.GetDataRecordByNode(Me.SelectedNode), ITreeListItem)
            e.Value = li.ID
        End If
    End Sub

    ''' <summary>
    ''' Refuses checks on disabled nodes, including descendants of disabled nodes.
    ''' </summary>
    Private Sub treelist_BeforeCheckNode(ByVal sender As Object, ByVal e As CheckNodeEventArgs) Handles fTreelist.BeforeCheckNode
        If Me.IsNodeDisabled(e.Node) Then e.CanCheck = False
    End Sub

    ''' <summary>
    ''' Greys the check box for the same nodes that BeforeCheckNode refuses.
    ''' </summary>
    Private Sub treelist_CustomDrawNodeCheckBox(ByVal sender As Object, ByVal e As CustomDrawNodeCheckBoxEventArgs) Handles fTreelist.CustomDrawNodeCheckBox
        If Me.IsNodeDisabled(e.Node) Then
            Dim args As CheckObjectInfoArgs = TryCast(e.ObjectArgs, CheckObjectInfoArgs)
            If (args IsNot Nothing) Then args.State = ObjectState.Disabled
        End If
    End Sub

    ''' <summary>
    ''' Accepts the clicked node when it is a leaf or AllowParentSelection is on; focusing it first
    ''' makes SelectedNode the clicked node rather than the one focused before.
    ''' </summary>
    Private Sub Treelist_DoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fTreelist.MouseDoubleClick
        Dim hi As TreeListHitInfo = fTreelist.CalcHitInfo(e.Location)
        If (hi.Node IsNot Nothing) AndAlso ((Me.AllowParentSelection) Or (Not hi.Node.HasChildren)) Then
            If Me.fTreelist.FocusedNode IsNot hi.Node Then Me.fTreelist.FocusedNode = hi.Node
            Dim popup As TreeListPopupEdit = TryCast(fPopupContainer.OwnerEdit, TreeListPopupEdit)
            If (popup IsNot Nothing) Then
                Me.SelectedNode = fTreelist.FocusedNode
                popup.ClosePopup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With AllowParentSelection off, the left button is enabled only on leaves, and a focused leaf
    ''' becomes SelectedNode at once, so a Tab close keeps it. With AllowParentSelection on, nothing
    ''' changes here.
    ''' </summary>
    Private Sub Treelist_FocusedNodeChanged(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs) Handles fTreelist.FocusedNodeChanged
        If (e.Node IsNot Nothing) AndAlso (Not Me.AllowParentSelection) Then
            fButtons.Properties.Buttons(0).Enabled = Not e.Node.HasChildren
            If (Not e.Node.HasChildren) Then Me.SelectedNode = fTreelist.FocusedNode
        End If
    End Sub

    Private Sub treelist_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fTreelist.KeyDown
        ' Enter, or Space when check boxes are off and no incremental search is running, accepts a
        ' focused leaf or toggles a focused branch.
        If ((e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Return) Or (((fTreelist.State <> TreeListState.IncrementalSearch) AndAlso (e.KeyCode = Keys.Space)) And (Not Me.ShowCheckBoxes))) AndAlso (fTreelist.FocusedNode IsNot Nothing) Then
            If Not fTreelist.FocusedNode.HasChildren Then
                Dim popup As TreeListPopupEdit = TryCast(fPopupContainer.OwnerEdit, TreeListPopupEdit)
                If (popup IsNot Nothing) Then
                    Me.SelectedNode = fTreelist.FocusedNode
                    popup.ClosePopup()
                End If
                ' Leaves at once because the popup is closing, so the arrow handling below is
                ' skipped.
                Exit Sub
            Else
                fTreelist.FocusedNode.Expanded = Not fTreelist.FocusedNode.Expanded
            End If
        End If
        ' During incremental search, Right and Left step to the next and previous match and the
        ' key is consumed. Otherwise Right expands the node, and Left collapses it or, if it is
        ' already collapsed, collapses its parent.
        If fTreelist.State = TreeListState.IncrementalSearch Then
            If e.KeyCode = Keys.Right Then
                fTreelist.DoIncrementalSearch(True)
                e.Handled = True
                Exit Sub
            ElseIf e.KeyCode = Keys.Left Then
                fTreelist.DoIncrementalSearch(False)
                e.Handled = True
                Exit Sub
            End If
        Else
            If e.KeyCode = Keys.Right AndAlso fTreelist.FocusedNode IsNot Nothing AndAlso Not fTreelist.FocusedNode.Expanded Then
                fTreelist.FocusedNode.Expanded = True
            ElseIf e.KeyCode = Keys.Left AndAlso fTreelist.FocusedNode IsNot Nothing AndAlso ((fTreelist.FocusedNode.ParentNode IsNot Nothing) Or fTreelist.FocusedNode.Expanded) Then
                If fTreelist.FocusedNode.Expanded Then
                    fTreelist.FocusedNode.Expanded = False
                Else
                    fTreelist.FocusedNode.ParentNode.Expanded = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Greys disabled nodes and their descendants with the skin's version of GrayText.
    ''' </summary>
    Private Sub treelist_NodeCellStyle(ByVal sender As Object, ByVal e As GetCustomNodeCellStyleEventArgs) Handles fTreelist.NodeCellStyle
        If Me.IsNodeDisabled(e.Node) Then
            e.Appearance.ForeColor = ColorHelper.GetSkinColor(SystemColors.GrayText)
        End If
    End Sub

    Public Property AllowParentSelection() As Boolean
        Get
            Return Me.fAllowParentSelection
        End Get
        Set(ByVal Value As Boolean)
            Me.fAllowParentSelection = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter casts the tree's data source back. The setter initializes the tree, binds the
    ''' list, and refreshes an attached editor so its display text is recomputed.
    ''' </summary>
    Public Property DataSource() As IList(Of ITreeListItem)
        Get
            Return CType(Me.fTreelist.DataSource, IList(Of ITreeListItem))
        End Get
        Set(ByVal Value As IList(Of ITreeListItem))
            Me.fTreelist.ForceInitialize()
            Me.fTreelist.DataSource = Value
            If (Me.OwnerEdit IsNot Nothing) Then CType(Me.OwnerEdit, TreeListPopupEdit).Refresh()
        End Set
    End Property

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return CustomEditName
        End Get
    End Property

    Public Property ImageChild() As Image
        Get
            Return Me.fImageChild
        End Get
        Set(ByVal Value As Image)
            ' Swaps the entry stored under the child key; setting Nothing only removes it, and
            ' GetStateImage then skips leaf images.
            Dim il As ImageList = CType(Me.fTreelist.StateImageList, ImageList)
            If (Me.fImageChild IsNot Nothing) AndAlso (il.Images.ContainsKey("child")) Then il.Images.RemoveByKey("child")
            Me.fImageChild = Value
            If Value IsNot Nothing Then il.Images.Add("child", Value)
        End Set
    End Property

    Public Property ImageCollapsed() As Image
        Get
            Return Me.fImageCollapsed
        End Get
        Set(ByVal Value As Image)
            ' Same key swap as ImageChild, under "collapsed", which GetStateImage uses for
            ' branches that are not expanded.
            Dim il As ImageList = CType(Me.fTreelist.StateImageList, ImageList)
            If (Me.fImageCollapsed IsNot Nothing) AndAlso (il.Images.ContainsKey("collapsed")) Then il.Images.RemoveByKey("collapsed")
            Me.fImageCollapsed = Value
            If Value IsNot Nothing Then il.Images.Add("collapsed", Value)
        End Set
    End Property

    Public Property ImageExpanded() As Image
        Get
            Return Me.fImageExpanded
        End Get
        Set(ByVal Value As Image)
            ' Same key swap under "expanded", which GetStateImage uses for expanded branches.
            Dim il As ImageList = CType(Me.fTreelist.StateImageList, ImageList)
            If (Me.fImageExpanded IsNot Nothing) AndAlso (il.Images.ContainsKey("expanded")) Then il.Images.RemoveByKey("expanded")
            Me.fImageExpanded = Value
            If Value IsNot Nothing Then il.Images.Add("expanded", Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored on the tree itself; QueryDisplayText and treelist_KeyDown read it to choose count
    ''' text and to decide whether Space accepts.
    ''' </summary>
    Public Property ShowCheckBoxes() As Boolean
        Get
            Return Me.fTreelist.OptionsView.ShowCheckBoxes
        End Get
        Set(ByVal Value As Boolean)
            Me.fTreelist.OptionsView.ShowCheckBoxes = Value
        End Set
    End Property

End Class
End Namespace
