' Stand-in for DevExpress.XtraEditors list boxes: a hosted WinForms ListBox/CheckedListBox with DataSource, items, selection and check states.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

Namespace DevExpress.XtraEditors

    Public Class ListBoxDrawItemEventArgs
        Inherits EventArgs
        Public Sub New(cache As DevExpress.Utils.Drawing.GraphicsCache, appearance As AppearanceObject, bounds As Rectangle, item As Object, index As Integer, state As DrawItemState)
            Me.Cache = cache : Me.Appearance = appearance : Me.Bounds = bounds : Me.Item = item : Me.Index = index : Me.State = state
        End Sub
        Public ReadOnly Property Cache As DevExpress.Utils.Drawing.GraphicsCache
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache.Graphics
            End Get
        End Property
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Item As Object
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As DrawItemState
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub ListBoxDrawItemEventHandler(sender As Object, e As ListBoxDrawItemEventArgs)

    Public Class CustomizeTemplatedItemEventArgs
        Inherits EventArgs
        Public Sub New(dataItem As Object, templatedItem As Object)
            Me.DataItem = dataItem : Me.TemplatedItem = templatedItem
        End Sub
        Public ReadOnly Property DataItem As Object
        Public ReadOnly Property TemplatedItem As Object
    End Class
    Public Delegate Sub CustomizeTemplatedItemEventHandler(sender As Object, e As CustomizeTemplatedItemEventArgs)

    ''' <summary>The items of an unbound list box.</summary>
    Public Class ListBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Private ReadOnly fList As ListBox
        Friend Sub New(list As ListBox)
            fList = list
        End Sub
        Public Sub AddRange(items As IEnumerable)
            For Each i In items : Add(i) : Next
        End Sub
        Public Sub BeginUpdate()
            fList.BeginUpdate()
        End Sub
        Public Sub EndUpdate()
            fList.EndUpdate()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Object)
            MyBase.InsertItem(index, item)
            If fList.DataSource Is Nothing Then fList.Items.Insert(index, item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If fList.DataSource Is Nothing Then fList.Items.RemoveAt(index)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If fList.DataSource Is Nothing Then fList.Items.Clear()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Object)
            MyBase.SetItem(index, item)
            If fList.DataSource Is Nothing Then fList.Items(index) = item
        End Sub
    End Class

    ''' <summary>A list box control: DataSource/DisplayMember/ValueMember or Items, selection, owner-drawn items.</summary>
    Public Class BaseListBoxControl
        Inherits BaseStyleControl
        Implements ISupportInitialize

        Protected ReadOnly fList As ListBox

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedValueChanged As EventHandler
        Public Event DataSourceChanged As EventHandler
        Public Event DrawItem As ListBoxDrawItemEventHandler
        ''' <summary>
        ''' CustomizeItem, ContextButtonClick and CustomizeContextItem are never raised in this
        ''' stub, and Templates and ContextButtons are never drawn. DevExpress raises these events
        ''' for templated items and context buttons.
        ''' </summary>
        Public Event CustomizeItem As CustomizeTemplatedItemEventHandler
        Public Event ContextButtonClick As ContextItemClickEventHandler
        Public Event CustomizeContextItem As ListBoxControlContextButtonCustomizeEventHandler

        Public Sub New()
            fList = CreateList()
            fList.Dock = DockStyle.Fill
            fList.IntegralHeight = False
            fList.DrawMode = DrawMode.OwnerDrawFixed
            fList.ItemHeight = Math.Max(16, Font.Height + 3)
            Controls.Add(fList)
            Items = New ListBoxItemCollection(fList)
            SetStyle(ControlStyles.Selectable, False)
            AddHandler fList.SelectedIndexChanged, Sub(s, e)
                                                       RaiseEvent SelectedIndexChanged(Me, e)
                                                       RaiseEvent SelectedValueChanged(Me, e)
                                                   End Sub
            AddHandler fList.DrawItem, AddressOf List_DrawItem
            AddHandler fList.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler fList.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler fList.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler fList.MouseDown, Sub(s, e) OnMouseDown(e)
            AddHandler fList.MouseUp, Sub(s, e) OnMouseUp(e)
            AddHandler fList.MouseClick, Sub(s, e) OnMouseClick(e)
            AddHandler fList.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(e)
            AddHandler fList.MouseMove, Sub(s, e) OnMouseMove(e)
            AddHandler fList.Click, Sub(s, e) OnClick(e)
            AddHandler fList.DoubleClick, Sub(s, e) OnDoubleClick(e)
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(120, 95)
            End Get
        End Property

        Protected Overridable Function CreateList() As ListBox
            Return New ListBox
        End Function

        Public ReadOnly Property Items As ListBoxItemCollection
        Public ReadOnly Property ContextButtons As New ContextItemCollection
        Public ReadOnly Property Templates As New System.Collections.ObjectModel.Collection(Of Object)
        Public Property ContextButtonOptions As Object
        ''' <summary>
        ''' HotTrackItems, HighlightedItemStyle, IncrementalSearch and ContextButtonOptions are
        ''' stored but never read here. DevExpress uses the first three to highlight the item under
        ''' the mouse and to select items as the user types.
        ''' </summary>
        Public Property HotTrackItems As Boolean
        Public Property HighlightedItemStyle As Integer
        Public Property IncrementalSearch As Boolean
        ''' <summary>
        ''' This is never read here, so items stay in insertion or data source order, whereas
        ''' DevExpress sorts the displayed items by it.
        ''' </summary>
        Public Property SortOrder As SortOrder

        Private fFullSource As Object
        Private fUnfiltered As List(Of Object)

        Public Property DataSource As Object
            Get
                Return If(fFullSource, fList.DataSource)
            End Get
            Set(value As Object)
                If DataSource Is value Then Return
                If fBound IsNot Nothing Then RemoveHandler fBound.ListChanged, AddressOf BoundListChanged
                fBound = TryCast(value, System.ComponentModel.IBindingList)
                If fBound IsNot Nothing Then AddHandler fBound.ListChanged, AddressOf BoundListChanged
                fFullSource = Nothing
                ' Empty entries show blank (the framework's list box refuses Nothing items).
                Dim rows = TryCast(value, IList)
                If rows IsNot Nothing AndAlso rows.Contains(Nothing) Then value = rows.Cast(Of Object).Select(Function(x) If(x, String.Empty)).ToList()
                fList.DataSource = value
                If value Is Nothing Then
                    fList.Items.Clear()
                    For Each i In Items : fList.Items.Add(i) : Next
                End If
                OnDataSourceChanged(EventArgs.Empty)
            End Set
        End Property

        Private fBound As System.ComponentModel.IBindingList
        Private fDrawLater As Boolean

        ''' <summary>Mono's list box repaints at once when its bound list changes; a DevExpress list repaints later, after the caller has finished the new item, so DrawItem waits until then.</summary>
        Private Sub BoundListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
            If fDrawLater OrElse Not IsHandleCreated Then Return
            fDrawLater = True
            BeginInvoke(Sub()
                            fDrawLater = False
                            fList.Invalidate()
                        End Sub)
        End Sub

        Protected Overridable Sub OnDataSourceChanged(e As EventArgs)
            RaiseEvent DataSourceChanged(Me, e)
        End Sub

        Public Property DisplayMember As String
            Get
                Return fList.DisplayMember
            End Get
            Set(value As String)
                fList.DisplayMember = value
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return fList.ValueMember
            End Get
            Set(value As String)
                fList.ValueMember = value
            End Set
        End Property

        Private fSelectionMode As SelectionMode = SelectionMode.One

        ''' <summary>The selection mode (a checked list selects one item at a time; its checks are the multiple choice).</summary>
        Public Property SelectionMode As SelectionMode
            Get
                Return fSelectionMode
            End Get
            Set(value As SelectionMode)
                fSelectionMode = value
                If TypeOf fList Is CheckedListBox AndAlso value <> SelectionMode.None Then value = SelectionMode.One
                fList.SelectionMode = value
            End Set
        End Property

        Public Property ItemHeight As Integer
            Get
                Return fList.ItemHeight
            End Get
            Set(value As Integer)
                If value > 0 Then fList.ItemHeight = value
            End Set
        End Property

        Public Property MultiColumn As Boolean
            Get
                Return fList.MultiColumn
            End Get
            Set(value As Boolean)
                fList.MultiColumn = value
            End Set
        End Property

        Public Property HorizontalScrollbar As Boolean
            Get
                Return fList.HorizontalScrollbar
            End Get
            Set(value As Boolean)
                fList.HorizontalScrollbar = value
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return fList.SelectedIndex
            End Get
            Set(value As Integer)
                If value < fList.Items.Count Then fList.SelectedIndex = value
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return fList.SelectedItem
            End Get
            Set(value As Object)
                fList.SelectedItem = value
            End Set
        End Property

        Public Property SelectedValue As Object
            Get
                Return If(String.IsNullOrEmpty(ValueMember), fList.SelectedItem, fList.SelectedValue)
            End Get
            Set(value As Object)
                If String.IsNullOrEmpty(ValueMember) Then fList.SelectedItem = value Else fList.SelectedValue = value
            End Set
        End Property

        Public ReadOnly Property SelectedItems As IList
            Get
                Return fList.SelectedItems.Cast(Of Object).ToList()
            End Get
        End Property

        Public ReadOnly Property SelectedIndices As IList(Of Integer)
            Get
                Return fList.SelectedIndices.Cast(Of Integer).ToList()
            End Get
        End Property

        Public ReadOnly Property ItemCount As Integer
            Get
                Return fList.Items.Count
            End Get
        End Property

        Public Property TopIndex As Integer
            Get
                Return fList.TopIndex
            End Get
            Set(value As Integer)
                fList.TopIndex = value
            End Set
        End Property

        ''' <summary>The item (data source row) at index.</summary>
        Public Function GetItem(index As Integer) As Object
            Return If(index >= 0 AndAlso index < fList.Items.Count, fList.Items(index), Nothing)
        End Function

        Public Function GetItemValue(index As Integer) As Object
            Dim item = GetItem(index)
            If item Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(ValueMember) Then Return If(TypeOf item Is ListBoxItem, DirectCast(item, ListBoxItem).Value, item)
            Return LookUpListHelper.GetValue(DataSource, item, ValueMember)
        End Function

        Public Function GetItemText(index As Integer) As String
            Return fList.GetItemText(GetItem(index))
        End Function

        Public Function FindString(s As String) As Integer
            Return fList.FindString(s)
        End Function

        Public Function IndexFromPoint(p As Point) As Integer
            Dim i = fList.IndexFromPoint(p)
            Return If(i = ListBox.NoMatches, -1, i)
        End Function

        Public Function GetItemRectangle(index As Integer) As Rectangle
            Return fList.GetItemRectangle(index)
        End Function

        Public Sub SetSelected(index As Integer, value As Boolean)
            If index >= 0 AndAlso index < fList.Items.Count Then fList.SetSelected(index, value)
        End Sub

        Public Function GetSelected(index As Integer) As Boolean
            Return fList.GetSelected(index)
        End Function

        Public Sub SelectAll()
            If fList.SelectionMode = SelectionMode.One OrElse fList.SelectionMode = SelectionMode.None Then Return
            fList.BeginUpdate()
            For i = 0 To fList.Items.Count - 1 : fList.SetSelected(i, True) : Next
            fList.EndUpdate()
        End Sub

        Public Sub UnSelectAll()
            fList.ClearSelected()
        End Sub

        Public Sub BeginUpdate()
            fList.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            fList.EndUpdate()
        End Sub

        Public Sub ForceInitialize()
            fList.CreateControl()
        End Sub

        Public Sub MakeItemVisible(index As Integer)
            If index >= 0 AndAlso index < fList.Items.Count Then fList.TopIndex = index
        End Sub

        Public Overrides Sub Refresh()
            ' A list without change notifications shows items added to it since it was bound.
            If fList.DataSource IsNot Nothing AndAlso Not TypeOf fList.DataSource Is ComponentModel.IBindingList AndAlso fList.BindingContext IsNot Nothing Then TryCast(fList.BindingContext(fList.DataSource), CurrencyManager)?.Refresh()
            fList.Refresh()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            fList.Focus()
        End Sub

        Private Sub List_DrawItem(sender As Object, e As DrawItemEventArgs)
            If e.Index < 0 OrElse e.Index >= fList.Items.Count Then Return
            Dim a As New AppearanceObject
            a.Assign(Appearance)
            Dim selected = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            Dim item = fList.Items(e.Index)
            Using cache As New DevExpress.Utils.Drawing.GraphicsCache(e.Graphics)
                Dim de As New ListBoxDrawItemEventArgs(cache, a, e.Bounds, item, e.Index, e.State)
                If Not fDrawLater Then RaiseEvent DrawItem(Me, de)
                If de.Handled Then Return
                Dim back = If(selected, SystemColors.Highlight, If(a.GetBackColor().IsEmpty, fList.BackColor, a.GetBackColor()))
                Dim fore = If(selected, SystemColors.HighlightText, If(a.ForeColor.IsEmpty, fList.ForeColor, a.ForeColor))
                Using b As New SolidBrush(back) : e.Graphics.FillRectangle(b, e.Bounds) : End Using
                DrawItemContent(e, item, a.Font, fore)
            End Using
        End Sub

        Protected Overridable Sub DrawItemContent(e As DrawItemEventArgs, item As Object, font As Font, fore As Color)
            TextRenderer.DrawText(e.Graphics, fList.GetItemText(item), font, e.Bounds, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

        ''' <summary>Shows only the items whose text contains text (all of them for an empty text).</summary>
        Public Overridable Sub ApplySearchFilter(text As String)
            text = If(text, String.Empty).Trim().Trim(""""c)
            Dim matches = Function(o As Object) text = String.Empty OrElse fList.GetItemText(o).IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0
            Dim src = DataSource
            Dim saved = SaveItemStates()
            If src Is Nothing Then
                If fUnfiltered Is Nothing Then fUnfiltered = Items.ToList()
                fList.BeginUpdate()
                fList.Items.Clear()
                For Each i In fUnfiltered.Where(matches) : fList.Items.Add(i) : Next
                fList.EndUpdate()
                If text = String.Empty Then fUnfiltered = Nothing
            Else
                Dim dm = fList.DisplayMember, vm = fList.ValueMember
                If text = String.Empty Then
                    fFullSource = Nothing
                    fList.DataSource = src
                Else
                    fFullSource = src
                    fList.DataSource = New FilteredRows(src, LookUpListHelper.GetList(src).Cast(Of Object).Where(matches))
                End If
                fList.DisplayMember = dm : fList.ValueMember = vm
            End If
            RestoreItemStates(saved)
        End Sub

        ''' <summary>The rows a search filter keeps, described by their source's item properties, so DisplayMember and ValueMember still read them.</summary>
        Private Class FilteredRows
            Inherits List(Of Object)
            Implements ITypedList

            Private ReadOnly fSource As Object

            Public Sub New(source As Object, rows As IEnumerable(Of Object))
                MyBase.New(rows)
                fSource = source
            End Sub

            Public Function GetItemProperties(listAccessors As PropertyDescriptor()) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
                Return ListBindingHelper.GetListItemProperties(fSource, listAccessors)
            End Function

            Public Function GetListName(listAccessors As PropertyDescriptor()) As String Implements ITypedList.GetListName
                Return String.Empty
            End Function
        End Class

        Protected Overridable Function SaveItemStates() As Object
            Return Nothing
        End Function

        Protected Overridable Sub RestoreItemStates(saved As Object)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ListBoxControl
        Inherits BaseListBoxControl
    End Class

    ''' <summary>A list box whose items have check boxes (Items of CheckedListBoxItem or a DataSource).</summary>
    Public Class BaseCheckedListBoxControl
        Inherits BaseListBoxControl

        Public Event ItemCheck As DevExpress.XtraEditors.Controls.ItemCheckEventHandler
        Public Event ItemChecking As ItemCheckingEventHandler

        Public Sub New()
            AddHandler Clb.ItemCheck, AddressOf List_ItemCheck
            AddHandler CheckItems.CollectionChanged, Sub() SyncItems()
            ' A click on an item's check box ticks it at once (the list box alone first selects it).
            AddHandler Clb.MouseDown, Sub(s, e)
                                          Dim i = Clb.IndexFromPoint(e.Location)
                                          If Not CheckOnClick AndAlso e.Button = MouseButtons.Left AndAlso e.X < 16 AndAlso i >= 0 AndAlso i <> fLastSelected Then Clb.SetItemChecked(i, Not Clb.GetItemChecked(i))
                                      End Sub
            AddHandler Clb.MouseUp, Sub() fLastSelected = Clb.SelectedIndex
            AddHandler Clb.KeyUp, Sub() fLastSelected = Clb.SelectedIndex
            AddHandler Clb.SelectedIndexChanged, Sub() If Clb.SelectedIndex < 0 Then fLastSelected = -1
        End Sub

        Private fLastSelected As Integer = -1

        Protected Overrides Function CreateList() As ListBox
            Return New CheckedListBox
        End Function

        Private ReadOnly Property Clb As CheckedListBox
            Get
                Return DirectCast(fList, CheckedListBox)
            End Get
        End Property

        Private fSyncing As Boolean

        Public Shadows ReadOnly Property Items As CheckedListBoxItemCollection
            Get
                Return CheckItems
            End Get
        End Property
        Private ReadOnly CheckItems As New CheckedListBoxItemCollection

        Public Property CheckOnClick As Boolean
            Get
                Return Clb.CheckOnClick
            End Get
            Set(value As Boolean)
                Clb.CheckOnClick = value
            End Set
        End Property

        Public Property CheckMode As CheckMode
        Public Property CheckStyle As CheckStyles
        Public Property CheckMember As String

        Private Sub SyncItems()
            If DataSource IsNot Nothing OrElse fSyncing Then Return
            fSyncing = True
            Try
                Clb.BeginUpdate()
                Clb.Items.Clear()
                For Each i In CheckItems : Clb.Items.Add(i, i.CheckState) : Next
                Clb.EndUpdate()
            Finally
                fSyncing = False
            End Try
        End Sub

        Private Sub List_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs)
            If fSyncing Then Return
            Dim ce As New ItemCheckingEventArgs(e.Index, e.NewValue, e.CurrentValue)
            RaiseEvent ItemChecking(Me, ce)
            If ce.Cancel Then e.NewValue = e.CurrentValue : Return
            e.NewValue = ce.NewValue
            If CheckMode = CheckMode.Single AndAlso e.NewValue = CheckState.Checked Then
                For i = 0 To Clb.Items.Count - 1
                    If i <> e.Index AndAlso Clb.GetItemChecked(i) Then
                        Dim k = i
                        Clb.BeginInvoke(New Action(Sub() Clb.SetItemChecked(k, False)))
                    End If
                Next
            End If
            If DataSource Is Nothing AndAlso e.Index < CheckItems.Count Then CheckItems(e.Index).CheckState = e.NewValue
            Dim args As New DevExpress.XtraEditors.Controls.ItemCheckEventArgs(e.Index, e.NewValue)
            If Clb.IsHandleCreated Then
                Clb.BeginInvoke(New Action(Sub() RaiseEvent ItemCheck(Me, args)))
            Else
                RaiseEvent ItemCheck(Me, args)
            End If
        End Sub

        Private ReadOnly fStates As New Dictionary(Of Object, CheckState)

        Protected Overrides Function SaveItemStates() As Object
            For i = 0 To Clb.Items.Count - 1
                Dim row = Clb.Items(i)
                If row IsNot Nothing Then fStates(row) = Clb.GetItemCheckState(i)
            Next
            Return fStates
        End Function

        Protected Overrides Sub RestoreItemStates(saved As Object)
            fSyncing = True
            Try
                For i = 0 To Clb.Items.Count - 1
                    Dim st As CheckState
                    If Clb.Items(i) IsNot Nothing AndAlso fStates.TryGetValue(Clb.Items(i), st) Then Clb.SetItemCheckState(i, st)
                Next
            Finally
                fSyncing = False
            End Try
        End Sub

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            fStates.Clear()
            MyBase.OnDataSourceChanged(e)
        End Sub

        Public Function GetItemChecked(index As Integer) As Boolean
            Return Clb.GetItemChecked(index)
        End Function

        Public Function GetItemCheckState(index As Integer) As CheckState
            Return Clb.GetItemCheckState(index)
        End Function

        Public Sub SetItemChecked(index As Integer, value As Boolean)
            If index >= 0 AndAlso index < Clb.Items.Count Then Clb.SetItemChecked(index, value)
        End Sub

        Public Sub SetItemCheckState(index As Integer, value As CheckState)
            If index >= 0 AndAlso index < Clb.Items.Count Then Clb.SetItemCheckState(index, value)
        End Sub

        Public Sub CheckAll()
            For i = 0 To Clb.Items.Count - 1 : Clb.SetItemChecked(i, True) : Next
        End Sub

        Public Sub UnCheckAll()
            For i = 0 To Clb.Items.Count - 1 : Clb.SetItemChecked(i, False) : Next
        End Sub

        Public Sub UnCheckSelectedItems()
            For Each i In SelectedIndices : Clb.SetItemChecked(i, False) : Next
        End Sub

        ''' <summary>The checked items (data source rows or CheckedListBoxItems).</summary>
        Public ReadOnly Property CheckedItems As IList
            Get
                Return Clb.CheckedItems.Cast(Of Object).ToList()
            End Get
        End Property

        Public ReadOnly Property CheckedIndices As IList(Of Integer)
            Get
                Return Clb.CheckedIndices.Cast(Of Integer).ToList()
            End Get
        End Property

        Public ReadOnly Property CheckedItemsCount As Integer
            Get
                Return Clb.CheckedItems.Count
            End Get
        End Property

        Protected Overrides Sub DrawItemContent(e As DrawItemEventArgs, item As Object, font As Font, fore As Color)
            Dim st = Clb.GetItemCheckState(e.Index)
            Dim cbs = If(st = CheckState.Checked, VisualStyles.CheckBoxState.CheckedNormal, If(st = CheckState.Indeterminate, VisualStyles.CheckBoxState.MixedNormal, VisualStyles.CheckBoxState.UncheckedNormal))
            Dim g = CheckBoxRenderer.GetGlyphSize(e.Graphics, cbs)
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X + 2, e.Bounds.Y + (e.Bounds.Height - g.Height) \ 2), cbs)
            Dim r = New Rectangle(e.Bounds.X + g.Width + 6, e.Bounds.Y, e.Bounds.Width - g.Width - 6, e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, fList.GetItemText(item), font, r, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

    Public Class CheckedListBoxControl
        Inherits BaseCheckedListBoxControl
    End Class

    ''' <summary>A client a SearchControl filters with the typed text.</summary>
    Public Interface ISearchControlClient
        Sub ApplyFindFilter(searchText As String)
    End Interface

    ''' <summary>A search box: after FindDelay the text filters Client.</summary>
    Public Class SearchControl
        Inherits MRUEdit

        Private ReadOnly fTimer As New Timer
        Public Sub New()
            AddHandler fTimer.Tick, Sub()
                                        fTimer.Stop()
                                        ApplyFilter()
                                    End Sub
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SearchControl"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemSearchControl
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSearchControl)
            End Get
        End Property

        Public Property Client As Object
            Get
                Return Properties.Client
            End Get
            Set(value As Object)
                Properties.Client = value
            End Set
        End Property

        Protected Overrides Sub OnBoxTextChanged(text As String)
            SetEditValue(If(text = String.Empty, Nothing, text), True)
            fTimer.Stop()
            fTimer.Interval = Math.Max(1, Properties.FindDelay)
            fTimer.Start()
        End Sub

        Protected Overrides ReadOnly Property CreatesPopup As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>The clear button empties the search, the search button searches now.</summary>
        Protected Overrides Sub PerformButtonClick(button As EditorButton)
            If button.Kind = ButtonPredefines.Clear OrElse button.Kind = ButtonPredefines.Search Then
                If button.Kind = ButtonPredefines.Clear Then MaskBox.Text = String.Empty
                fTimer.Stop()
                ApplyFilter()
            End If
            MyBase.PerformButtonClick(button)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then fTimer.Stop() : ApplyFilter()
            If e.KeyCode = Keys.Escape AndAlso MaskBox.Text <> String.Empty Then MaskBox.Text = String.Empty : e.Handled = True
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>Filters the client now with the current text.</summary>
        Public Sub ApplyFilter()
            Dim p = Properties.QueryCriteriaParams()
            Dim text = If(p?.SearchText, String.Empty)
            If TypeOf Client Is ISearchControlClient Then
                DirectCast(Client, ISearchControlClient).ApplyFindFilter(text)
            ElseIf TypeOf Client Is BaseListBoxControl Then
                DirectCast(Client, BaseListBoxControl).ApplySearchFilter(text)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then fTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
