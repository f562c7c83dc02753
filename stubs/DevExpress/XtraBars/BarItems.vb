' Stand-in for DevExpress.XtraBars items and links: each link shows as a ToolStrip item that runs the bar item.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Standalone = 5
    End Enum

    <Flags>
    Public Enum BarCanDockStyle
        None = 0
        Floating = 1
        Left = 2
        Top = 4
        Right = 8
        Bottom = 16
        Standalone = 32
        All = 63
    End Enum

    Public Enum BarItemVisibility
        Always = 0
        Never = 1
        OnlyInCustomizing = 2
        OnlyInRuntime = 3
    End Enum

    <Flags>
    Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
        PaintStyle = 2
        Width = 4
        KeyTip = 8
    End Enum

    Public Enum BarItemPaintStyle
        Standard = 0
        Caption = 1
        CaptionInMenu = 2
        CaptionGlyph = 3
    End Enum

    Public Enum BarItemLinkAlignment
        [Default] = 0
        Left = 1
        Right = 2
        Near = 3
        Far = 4
    End Enum

    Public Enum BarButtonStyle
        [Default] = 0
        Check = 1
        DropDown = 2
        CheckDropDown = 3
    End Enum

    Public Enum MenuDrawMode
        [Default] = 0
        SmallImagesText = 1
        LargeImagesText = 2
        LargeImagesTextDescription = 3
    End Enum

    Public Enum CheckBoxVisibility
        None = 0
        BeforeText = 1
        AfterText = 2
    End Enum

    Public Class BarShortcut
        Public Sub New()
        End Sub
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As Keys
        Public Shared ReadOnly Empty As New BarShortcut
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item : Me.Link = link
        End Sub
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class
    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItemImageOptions
        Friend Owner As BarItem
        Private fImage As Image, fLargeImage As Image, fSvg As DevExpress.Utils.Svg.SvgImage
        Public Property Image As Image
            Get
                Return fImage
            End Get
            Set(value As Image)
                fImage = value
                Owner?.UpdateViews()
            End Set
        End Property
        Public Property LargeImage As Image
            Get
                Return fLargeImage
            End Get
            Set(value As Image)
                fLargeImage = value
                Owner?.UpdateViews()
            End Set
        End Property
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
            Get
                Return fSvg
            End Get
            Set(value As DevExpress.Utils.Svg.SvgImage)
                fSvg = value
                Owner?.UpdateViews()
            End Set
        End Property
        Public Property SvgImageSize As Size
        ''' <summary>
        ''' Stored only: CurrentImage never reads it, so an item given just an index shows no image
        ''' in this stub, unlike DevExpress, which takes the image at this index from the manager's
        ''' image collection.
        ''' </summary>
        Public Property ImageIndex As Integer = -1
    End Class

    Public Class BarItemAppearance
        Public ReadOnly Property Normal As New AppearanceObject
        ''' <summary>
        ''' Hovered, Pressed and Disabled are kept but never applied in this stub (UpdateView reads
        ''' only the font of Normal), unlike DevExpress, which paints the item with these
        ''' appearances in those states.
        ''' </summary>
        Public ReadOnly Property Hovered As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
        Public ReadOnly Property Disabled As New AppearanceObject
    End Class

    ''' <summary>A command of a bar or menu; its links show it, a click runs ItemClick.</summary>
    Public Class BarItem
        Inherits Component

        Private fCaption As String = ""
        Private fEnabled As Boolean = True
        Private fVisibility As BarItemVisibility = BarItemVisibility.Always
        Private fManager As BarManager
        Friend ReadOnly Views As New List(Of ToolStripItem)
        Friend ReadOnly LinkList As New List(Of BarItemLink)

        Public Sub New()
            ImageOptions = New BarItemImageOptions With {.Owner = Me}
        End Sub

        Public Event ItemClick As ItemClickEventHandler
        ''' <summary>
        ''' Never raised in this stub, since views wire up only Click, unlike DevExpress, which
        ''' raises ItemDoubleClick when a link of the item is double-clicked.
        ''' </summary>
        Public Event ItemDoubleClick As ItemClickEventHandler

        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property Tag As Object
        Public Property Hint As String
        Public Property Description As String
        ''' <summary>
        ''' Never shown in this stub, where the tooltip is only Hint, unlike DevExpress, which shows
        ''' the super tooltip for the item's links.
        ''' </summary>
        Public Property SuperTip As SuperToolTip
        Public Property Alignment As BarItemLinkAlignment
        Public Property PaintStyle As BarItemPaintStyle
        Public Property CategoryGuid As Guid
        Public Property ItemShortcut As BarShortcut
        Public ReadOnly Property ImageOptions As BarItemImageOptions
        Public ReadOnly Property ItemAppearance As New BarItemAppearance
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return ItemAppearance.Normal
            End Get
        End Property

        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = If(value, "")
                UpdateViews()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(value As Boolean)
                fEnabled = value
                UpdateViews()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return fVisibility
            End Get
            Set(value As BarItemVisibility)
                fVisibility = value
                UpdateViews()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return ImageOptions.LargeImage
            End Get
            Set(value As Image)
                ImageOptions.LargeImage = value
            End Set
        End Property

        Public Property Manager As BarManager
            Get
                Return fManager
            End Get
            Set(value As BarManager)
                If fManager Is value Then Return
                fManager = value
                If value IsNot Nothing AndAlso Not value.Items.Contains(Me) Then value.Items.Add(Me)
            End Set
        End Property

        ''' <summary>Every link that shows this item.</summary>
        Public ReadOnly Property Links As New BarItemLinkReadOnlyCollection(Me)

        Public Sub PerformClick()
            PerformClick(LinkList.FirstOrDefault())
        End Sub

        Friend Overridable Sub PerformClick(link As BarItemLink)
            If Not fEnabled Then Return
            OnClick(link)
        End Sub

        Protected Friend Overridable Sub OnClick(link As BarItemLink)
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemClick(Me, e)
            fManager?.RaiseItemClick(e)
        End Sub

        Friend Overridable Function CreateLink() As BarItemLink
            Return New BarItemLink
        End Function

        Friend Function IsShown() As Boolean
            Return fVisibility = BarItemVisibility.Always OrElse fVisibility = BarItemVisibility.OnlyInRuntime
        End Function

        Friend Function CurrentImage() As Image
            If ImageOptions.Image IsNot Nothing Then Return ImageOptions.Image
            If ImageOptions.SvgImage IsNot Nothing Then
                Try
                    Return ImageOptions.SvgImage.Render(If(ImageOptions.SvgImageSize.IsEmpty, New Size(16, 16), ImageOptions.SvgImageSize))
                Catch ex As Exception
                End Try
            End If
            Return ImageOptions.LargeImage
        End Function

        ''' <summary>Makes the ToolStrip item that shows the link (inMenu: inside a drop-down).</summary>
        Friend Overridable Function CreateView(link As BarItemLink, inMenu As Boolean, host As ToolStrip) As ToolStripItem
            Dim v As ToolStripItem = If(inMenu, New ToolStripMenuItem(), CType(New ToolStripButton(), ToolStripItem))
            AddHandler v.Click, Sub() PerformClick(link)
            Return v
        End Function

        Friend Function MakeView(link As BarItemLink, inMenu As Boolean, host As ToolStrip) As ToolStripItem
            Dim v = CreateView(link, inMenu, host)
            v.Tag = link
            Views.Add(v)
            AddHandler v.Disposed, Sub() Views.Remove(v)
            Return v
        End Function

        Friend Sub UpdateViews()
            For Each v In Views.ToArray()
                UpdateView(v)
            Next
        End Sub

        Protected Friend Overridable Sub UpdateView(v As ToolStripItem)
            Dim link = TryCast(v.Tag, BarItemLink)
            Dim inMenu = TypeOf v.Owner Is ToolStripDropDown OrElse TypeOf v.OwnerItem Is ToolStripDropDownItem
            v.Text = If(link?.UserCaption, fCaption)
            v.Enabled = fEnabled
            v.Visible = IsShown() AndAlso (link Is Nothing OrElse link.Visible)
            v.ToolTipText = Hint
            Dim img = CurrentImage()
            v.Image = img
            Dim style = If(link IsNot Nothing AndAlso link.UserPaintStyle.HasValue, link.UserPaintStyle.Value, PaintStyle)
            If Not inMenu AndAlso Not TypeOf v Is ToolStripLabel AndAlso Not TypeOf v Is ToolStripControlHost Then
                If img Is Nothing OrElse style = BarItemPaintStyle.CaptionGlyph OrElse style = BarItemPaintStyle.Caption Then
                    v.DisplayStyle = If(img IsNot Nothing AndAlso style = BarItemPaintStyle.CaptionGlyph, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Text)
                Else
                    v.DisplayStyle = ToolStripItemDisplayStyle.Image
                End If
            End If
            If Alignment = BarItemLinkAlignment.Right OrElse Alignment = BarItemLinkAlignment.Far Then v.Alignment = ToolStripItemAlignment.Right
            Dim mi = TryCast(v, ToolStripMenuItem)
            ' Only the shortcut text beside the menu caption is set; pressing the key runs nothing
            ' in this stub, unlike DevExpress, where the item's shortcut raises its ItemClick.
            If mi IsNot Nothing AndAlso ItemShortcut IsNot Nothing AndAlso ItemShortcut.Key <> Keys.None Then
                mi.ShortcutKeyDisplayString = New KeysConverter().ConvertToString(ItemShortcut.Key)
            End If
            If link IsNot Nothing AndAlso link.Width > 0 AndAlso Not inMenu Then
                v.AutoSize = False
                v.Width = link.Width
            End If
            If ItemAppearance.Normal.Options.UseFont Then v.Font = ItemAppearance.Normal.Font
        End Sub

        Public Sub Refresh()
            UpdateViews()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each l In LinkList.ToArray()
                    l.Container?.Remove(l)
                Next
                fManager?.Items.Remove(Me)
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class BarBaseButtonItem
        Inherits BarItem

        Private fDown As Boolean
        Public Property ButtonStyle As BarButtonStyle
        Public Property GroupIndex As Integer
        Public Property AllowAllUp As Boolean
        Public Property ActAsDropDown As Boolean
        ''' <summary>
        ''' Stored only: the view stays a plain button or menu item with no drop-down, unlike
        ''' DevExpress, where a drop-down button opens this control as its popup.
        ''' </summary>
        Public Property DropDownControl As Object
        Public Property DropDownEnabled As Boolean = True

        Public Event DownChanged As ItemClickEventHandler

        Public Property Down As Boolean
            Get
                Return fDown
            End Get
            Set(value As Boolean)
                If fDown = value Then Return
                fDown = value
                If value AndAlso GroupIndex <> 0 AndAlso Manager IsNot Nothing Then
                    For Each other In Manager.Items.OfType(Of BarBaseButtonItem)()
                        If other IsNot Me AndAlso other.GroupIndex = GroupIndex Then other.Down = False
                    Next
                End If
                UpdateViews()
                OnDownChanged(New ItemClickEventArgs(Me, LinkList.FirstOrDefault()))
            End Set
        End Property

        Protected Overridable Sub OnDownChanged(e As ItemClickEventArgs)
            RaiseEvent DownChanged(Me, e)
        End Sub

        Friend Overrides Sub PerformClick(link As BarItemLink)
            If Not Enabled Then Return
            If ButtonStyle = BarButtonStyle.Check OrElse ButtonStyle = BarButtonStyle.CheckDropDown Then
                If Not (Down AndAlso GroupIndex <> 0 AndAlso Not AllowAllUp) Then Down = Not Down
            End If
            OnClick(link)
        End Sub

        Protected Friend Overrides Sub UpdateView(v As ToolStripItem)
            MyBase.UpdateView(v)
            If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = fDown
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = fDown
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarBaseButtonItem

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            Me.Manager = manager
        End Sub

        Public Sub New(manager As BarManager, caption As String, imageIndex As Integer)
            Me.New(manager, caption)
            ImageOptions.ImageIndex = imageIndex
        End Sub

        Friend Overrides Function CreateLink() As BarItemLink
            Return New BarButtonItemLink
        End Function
    End Class

    Public Class BarCheckItem
        Inherits BarBaseButtonItem

        Public Sub New()
            ButtonStyle = BarButtonStyle.Check
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.New()
            Me.Caption = caption
            Me.Manager = manager
        End Sub

        Public Event CheckedChanged As ItemClickEventHandler

        Public Property CheckBoxVisibility As CheckBoxVisibility
        Public Property CheckStyle As Integer

        Public Property Checked As Boolean
            Get
                Return Down
            End Get
            Set(value As Boolean)
                Down = value
            End Set
        End Property

        <Bindable(True)>
        Public Property BindableChecked As Boolean
            Get
                Return Down
            End Get
            Set(value As Boolean)
                Down = value
            End Set
        End Property

        Protected Overrides Sub OnDownChanged(e As ItemClickEventArgs)
            MyBase.OnDownChanged(e)
            RaiseEvent CheckedChanged(Me, e)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property Border As DevExpress.XtraEditors.Controls.BorderStyles
        Public Property TextAlignment As StringAlignment
        Public Property AutoSize As Integer
        Public Property Width As Integer
        Public Property LeftIndent As Integer
        Public Property RightIndent As Integer

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean, host As ToolStrip) As ToolStripItem
            If TypeOf host Is StatusStrip Then Return New ToolStripStatusLabel()
            Return New ToolStripLabel()
        End Function
    End Class

    Public Class BarHeaderItem
        Inherits BarItem

        Public Property MultiColumn As DefaultBoolean

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean, host As ToolStrip) As ToolStripItem
            Dim l As New ToolStripLabel()
            l.Font = New Font(l.Font, FontStyle.Bold)
            Return l
        End Function
    End Class

    ''' <summary>An item that hosts an editor made from its RepositoryItem (a text box when none can be made).</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private fEditValue As Object
        Private fEdit As RepositoryItem
        Private fSetting As Boolean

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, edit As RepositoryItem)
            Me.Edit = edit
            Me.Manager = manager
        End Sub

        Public Event EditValueChanged As EventHandler
        ''' <summary>
        ''' ShownEditor and HiddenEditor are never raised in this stub, where the editor is always
        ''' hosted, unlike DevExpress, which raises them when the in-place editor is shown and
        ''' hidden.
        ''' </summary>
        Public Event ShownEditor As ItemClickEventHandler
        Public Event HiddenEditor As ItemClickEventHandler

        Public Property EditWidth As Integer = 100
        Public Property EditHeight As Integer
        Public Property Width As Integer
        Public Property AutoFillWidth As Boolean
        Public Property AutoHideEdit As Boolean = True
        Public Property CaptionAlignment As HorzAlignment

        Public Property Edit As RepositoryItem
            Get
                Return fEdit
            End Get
            Set(value As RepositoryItem)
                fEdit = value
                For Each v In Views.ToArray()
                    Dim host = TryCast(v, ToolStripControlHost)
                    If host IsNot Nothing Then host.Control.Dispose() : v.Dispose()
                Next
                Manager?.RebuildAll()
            End Set
        End Property

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return fEditValue
            End Get
            Set(value As Object)
                If Object.Equals(fEditValue, value) Then Return
                fEditValue = value
                PushValue()
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub PushValue()
            If fSetting Then Return
            fSetting = True
            Try
                For Each v In Views.ToArray()
                    Dim c = TryCast(v, ToolStripControlHost)?.Control
                    If c Is Nothing Then Continue For
                    Dim ed = TryCast(c, DevExpress.XtraEditors.BaseEdit)
                    If ed IsNot Nothing Then
                        ed.EditValue = fEditValue
                    Else
                        c.Text = If(fEditValue Is Nothing, "", fEditValue.ToString())
                    End If
                Next
            Finally
                fSetting = False
            End Try
        End Sub

        Private Function CreateEditor() As Control
            If fEdit IsNot Nothing Then
                Dim ed As DevExpress.XtraEditors.BaseEdit = Nothing
                Try
                    ed = fEdit.CreateEditor()
                Catch ex As Exception
                End Try
                If ed IsNot Nothing Then
                    ed.EditValue = fEditValue
                    AddHandler ed.EditValueChanged, Sub()
                                                        If fSetting Then Return
                                                        fSetting = True
                                                        Try
                                                            EditValue = ed.EditValue
                                                        Finally
                                                            fSetting = False
                                                        End Try
                                                    End Sub
                    Return ed
                End If
            End If
            Dim tb As New TextBox With {.Text = If(fEditValue Is Nothing, "", fEditValue.ToString())}
            AddHandler tb.TextChanged, Sub()
                                           If fSetting Then Return
                                           fSetting = True
                                           Try
                                               EditValue = tb.Text
                                           Finally
                                               fSetting = False
                                           End Try
                                       End Sub
            Return tb
        End Function

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean, host As ToolStrip) As ToolStripItem
            Dim c = CreateEditor()
            Dim w = If(link IsNot Nothing AndAlso link.Width > 0, link.Width, If(Width > 0, Width, EditWidth))
            c.Width = w
            If EditHeight > 0 Then c.Height = EditHeight
            Dim h As New ToolStripControlHost(c) With {.AutoSize = False, .Width = w}
            If EditHeight > 0 Then h.Height = EditHeight
            Return h
        End Function

        Protected Friend Overrides Sub UpdateView(v As ToolStripItem)
            v.Enabled = Enabled
            Dim link = TryCast(v.Tag, BarItemLink)
            v.Visible = IsShown() AndAlso (link Is Nothing OrElse link.Visible)
            If Alignment = BarItemLinkAlignment.Right OrElse Alignment = BarItemLinkAlignment.Far Then v.Alignment = ToolStripItemAlignment.Right
        End Sub
    End Class

    ''' <summary>A submenu: its links are built when it opens, after GetItemData.</summary>
    Public Class BarCustomContainerItem
        Inherits BarItem

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            LinksPersistInfo = New LinksInfo(ItemLinks)
        End Sub

        Public Event GetItemData As EventHandler
        Public Event Popup As EventHandler
        Public Event CloseUp As EventHandler

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinksInfo
        Public Property MenuDrawMode As MenuDrawMode
        Public Property MenuCaption As String
        Public Property ShowMenuCaption As Boolean

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub AddItems(items As BarItem())
            For Each it In items
                ItemLinks.Add(it)
            Next
        End Sub

        Public Function InsertItem(beforeLink As BarItemLink, item As BarItem) As BarItemLink
            Dim i = If(beforeLink Is Nothing, -1, ItemLinks.IndexOf(beforeLink))
            If i < 0 Then Return ItemLinks.Add(item)
            Return ItemLinks.Insert(i, item)
        End Function

        Public Sub RemoveLink(link As BarItemLink)
            ItemLinks.Remove(link)
        End Sub

        Public Sub ClearLinks()
            ItemLinks.Clear()
        End Sub

        Friend Sub RaiseOpening()
            RaiseEvent GetItemData(Me, EventArgs.Empty)
            RaiseEvent Popup(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseCloseUp()
            RaiseEvent CloseUp(Me, EventArgs.Empty)
        End Sub

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean, host As ToolStrip) As ToolStripItem
            Dim v As ToolStripDropDownItem = If(inMenu OrElse TypeOf host Is MenuStrip, New ToolStripMenuItem(), CType(New ToolStripDropDownButton(), ToolStripDropDownItem))
            FillDropDown(v.DropDownItems, True)
            AddHandler v.DropDownOpening, Sub()
                                              RaiseOpening()
                                              FillDropDown(v.DropDownItems, False)
                                          End Sub
            AddHandler v.DropDownClosed, Sub() RaiseCloseUp()
            Return v
        End Function

        Friend Sub FillDropDown(target As ToolStripItemCollection, placeholderOnly As Boolean)
            For Each old In target.Cast(Of ToolStripItem)().ToArray()
                target.Remove(old)
                old.Dispose()
            Next
            If Not placeholderOnly Then BarItemLinkCollection.AddViews(ItemLinks, target, True, Nothing)
            If target.Count = 0 Then target.Add(New ToolStripMenuItem("") With {.Enabled = False, .Visible = placeholderOnly})
        End Sub
    End Class

    Public Class BarSubItem
        Inherits BarCustomContainerItem

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            Me.Manager = manager
        End Sub

        Friend Overrides Sub PerformClick(link As BarItemLink)
        End Sub
    End Class

    ''' <summary>Its links show in place of it, inline in the menu or bar that holds it.</summary>
    Public Class BarLinkContainerItem
        Inherits BarCustomContainerItem
    End Class

    Public Class BarItemLink
        Private fBeginGroup As Boolean
        Private fVisible As Boolean = True
        Friend Container As BarItemLinkCollection
        Friend UserCaption As String
        Friend UserPaintStyle As BarItemPaintStyle?

        Public Property Item As BarItem

        Public Property BeginGroup As Boolean
            Get
                Return fBeginGroup
            End Get
            Set(value As Boolean)
                If fBeginGroup = value Then Return
                fBeginGroup = value
                Container?.Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value
                Item?.UpdateViews()
            End Set
        End Property

        Public Property Width As Integer

        Public Property Caption As String
            Get
                Return If(UserCaption, Item?.Caption)
            End Get
            Set(value As String)
                UserCaption = value
                Item?.UpdateViews()
            End Set
        End Property

        Public Property PaintStyle As BarItemPaintStyle
            Get
                Return If(UserPaintStyle, If(Item Is Nothing, BarItemPaintStyle.Standard, Item.PaintStyle))
            End Get
            Set(value As BarItemPaintStyle)
                UserPaintStyle = value
                Item?.UpdateViews()
            End Set
        End Property

        ''' <summary>The submenu or container holding the link (Nothing on a bar or popup menu).</summary>
        Public ReadOnly Property OwnerItem As BarItem
            Get
                Return TryCast(Container?.Owner, BarItem)
            End Get
        End Property

        Public ReadOnly Property Bar As Bar
            Get
                Return TryCast(Container?.Owner, Bar)
            End Get
        End Property

        Public ReadOnly Property Manager As BarManager
            Get
                Return Item?.Manager
            End Get
        End Property

        Public ReadOnly Property Enabled As Boolean
            Get
                Return Item IsNot Nothing AndAlso Item.Enabled
            End Get
        End Property

        ''' <summary>
        ''' Empty in this stub, unlike DevExpress, where Focus moves the keyboard focus to the link.
        ''' </summary>
        Public Sub Focus()
        End Sub
    End Class

    Public Class BarButtonItemLink
        Inherits BarItemLink
    End Class

    Public Class BarItemLinkReadOnlyCollection
        Implements IEnumerable(Of BarItemLink)

        Private ReadOnly fItem As BarItem

        Friend Sub New(item As BarItem)
            fItem = item
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return fItem.LinkList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarItemLink
            Get
                Return fItem.LinkList(index)
            End Get
        End Property

        Public Sub Clear()
            For Each l In fItem.LinkList.ToArray()
                l.Container?.Remove(l)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of BarItemLink) Implements IEnumerable(Of BarItemLink).GetEnumerator
            Return fItem.LinkList.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The links of a bar, submenu or popup menu.</summary>
    Public Class BarItemLinkCollection
        Inherits System.Collections.ObjectModel.Collection(Of BarItemLink)

        Friend ReadOnly Owner As Object

        Friend Sub New(owner As Object)
            Me.Owner = owner
        End Sub

        Public Overloads Function Add(item As BarItem) As BarItemLink
            Return Insert(Count, item)
        End Function

        Public Overloads Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
            Dim l = Add(item)
            l.BeginGroup = beginGroup
            Return l
        End Function

        Public Overloads Function Insert(index As Integer, item As BarItem) As BarItemLink
            Dim l = item.CreateLink()
            l.Item = item
            InsertItem(index, l)
            Return l
        End Function

        Public Function ToList() As List(Of BarItemLink)
            Return Me.Cast(Of BarItemLink)().ToList()
        End Function

        Protected Overrides Sub InsertItem(index As Integer, link As BarItemLink)
            link.Container = Me
            MyBase.InsertItem(index, link)
            If link.Item IsNot Nothing Then
                link.Item.LinkList.Add(link)
                Dim m = ManagerOfOwner()
                If m IsNot Nothing AndAlso link.Item.Manager Is Nothing Then link.Item.Manager = m
            End If
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim l = Me(index)
            MyBase.RemoveItem(index)
            Detach(l)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old = Me.ToArray()
            MyBase.ClearItems()
            For Each l In old
                Detach(l)
            Next
            Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, link As BarItemLink)
            Detach(Me(index))
            link.Container = Me
            MyBase.SetItem(index, link)
            link.Item?.LinkList.Add(link)
            Changed()
        End Sub

        Private Shared Sub Detach(l As BarItemLink)
            l.Container = Nothing
            If l.Item IsNot Nothing Then
                l.Item.LinkList.Remove(l)
                For Each v In l.Item.Views.Where(Function(x) x.Tag Is l).ToArray()
                    v.Dispose()
                Next
            End If
        End Sub

        Private Function ManagerOfOwner() As BarManager
            If TypeOf Owner Is Bar Then Return DirectCast(Owner, Bar).Manager
            If TypeOf Owner Is BarItem Then Return DirectCast(Owner, BarItem).Manager
            If TypeOf Owner Is PopupMenuBase Then Return DirectCast(Owner, PopupMenuBase).Manager
            Return Nothing
        End Function

        Friend Sub Changed()
            If TypeOf Owner Is Bar Then DirectCast(Owner, Bar).Rebuild()
        End Sub

        ''' <summary>Adds a ToolStrip item for every link (a separator before BeginGroup links).</summary>
        Friend Shared Sub AddViews(links As BarItemLinkCollection, target As ToolStripItemCollection, inMenu As Boolean, host As ToolStrip)
            For Each l In links.ToArray()
                If l.Item Is Nothing Then Continue For
                If l.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                If TypeOf l.Item Is BarLinkContainerItem Then
                    Dim c = DirectCast(l.Item, BarLinkContainerItem)
                    c.RaiseOpening()
                    AddViews(c.ItemLinks, target, inMenu, host)
                    Continue For
                End If
                ' Updated once in its strip, so that a menu item keeps its caption beside its image.
                Dim v = l.Item.MakeView(l, inMenu, host)
                target.Add(v)
                l.Item.UpdateView(v)
            Next
        End Sub
    End Class

    ''' <summary>The owner's links seen as persist entries (designer entries become links at once; links added later show up too).</summary>
    Public Class LinksInfo
        Implements IEnumerable(Of LinkPersistInfo)

        Private ReadOnly fLinks As BarItemLinkCollection
        Private ReadOnly fInfos As New Dictionary(Of BarItemLink, LinkPersistInfo)

        Friend Sub New(links As BarItemLinkCollection)
            fLinks = links
        End Sub

        Public Sub AddRange(infos As LinkPersistInfo())
            For Each i In infos
                Add(i)
            Next
        End Sub

        Public Sub Add(info As LinkPersistInfo)
            If info.Item Is Nothing Then Return
            Dim l = fLinks.Add(info.Item)
            info.Link = l
            fInfos(l) = info
            l.BeginGroup = info.BeginGroup
            l.Visible = info.Visible
            If (info.UserDefine And BarLinkUserDefines.Width) <> 0 Then l.Width = info.Width
            If (info.UserDefine And BarLinkUserDefines.Caption) <> 0 Then l.UserCaption = info.Caption
            If (info.UserDefine And BarLinkUserDefines.PaintStyle) <> 0 Then l.UserPaintStyle = info.PaintStyle
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return fLinks.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As LinkPersistInfo
            Get
                Dim l = fLinks(index)
                Dim info As LinkPersistInfo = Nothing
                If Not fInfos.TryGetValue(l, info) Then
                    info = New LinkPersistInfo(l.Item, l.BeginGroup) With {.Link = l}
                    fInfos(l) = info
                End If
                Return info
            End Get
        End Property

        Public Sub Clear()
            fLinks.Clear()
            fInfos.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of LinkPersistInfo) Implements IEnumerable(Of LinkPersistInfo).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class LinkPersistInfo
        Public Sub New()
        End Sub

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item : Me.BeginGroup = beginGroup
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String)
            Me.UserDefine = userDefine : Me.Item = item : Me.Caption = caption
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
            Me.UserDefine = userDefine : Me.Item = item : Me.PaintStyle = paintStyle
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String, beginGroup As Boolean, visible As Boolean, mostRecentlyUsed As Boolean, width As Integer)
            Me.UserDefine = userDefine : Me.Item = item : Me.Caption = caption : Me.BeginGroup = beginGroup
            Me.Visible = visible : Me.MostRecentlyUsed = mostRecentlyUsed : Me.Width = width
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String, beginGroup As Boolean, visible As Boolean, mostRecentlyUsed As Boolean, width As Integer, keyTip As String, paintStyle As BarItemPaintStyle)
            Me.New(userDefine, item, caption, beginGroup, visible, mostRecentlyUsed, width)
            Me.KeyTip = keyTip : Me.PaintStyle = paintStyle
        End Sub

        Public Property Item As BarItem
        Public Property Link As BarItemLink
        Public Property UserDefine As BarLinkUserDefines
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True
        Public Property MostRecentlyUsed As Boolean = True
        Public Property Width As Integer
        Public Property Caption As String
        Public Property KeyTip As String
        Public Property PaintStyle As BarItemPaintStyle
    End Class

End Namespace
