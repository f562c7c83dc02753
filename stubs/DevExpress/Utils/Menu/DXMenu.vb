' Stand-in for DevExpress.Utils.Menu: menu items that show as a WinForms ContextMenuStrip and run their Click handlers.
Namespace DevExpress.Utils.Menu

    Public Class DXMenuItemImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Function GetImage() As Image
            If Image IsNot Nothing Then Return Image
            Return SvgImage?.Render(If(SvgImageSize.IsEmpty, New Size(16, 16), SvgImageSize))
        End Function
    End Class

    Public Enum DXMenuItemPriority
        Normal = 0
        Low
        High
    End Enum

    ''' <summary>A menu command: Caption, Image, Tag, BeginGroup and a Click event.</summary>
    Public Class DXMenuItem
        Implements IDisposable

        Public Event Click As EventHandler

        Public Sub New()
            Me.New(String.Empty)
        End Sub
        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub
        Public Sub New(caption As String, click As EventHandler)
            Me.New(caption, click, CType(Nothing, Image))
        End Sub
        Public Sub New(caption As String, click As EventHandler, image As Image)
            Me.Caption = caption
            If click IsNot Nothing Then AddHandler Me.Click, click
            Me.ImageOptions.Image = image
        End Sub
        Public Sub New(caption As String, click As EventHandler, svgImage As Svg.SvgImage)
            Me.New(caption, click, CType(Nothing, Image))
            ImageOptions.SvgImage = svgImage
        End Sub
        ''' <summary>
        ''' The priority argument is dropped in this stub. The DevExpress constructor keeps it on
        ''' the item.
        ''' </summary>
        Public Sub New(caption As String, click As EventHandler, image As Image, priority As DXMenuItemPriority)
            Me.New(caption, click, image)
        End Sub

        Public Property Caption As String
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Tag As Object
        Public Property SuperTip As SuperToolTip
        ''' <summary>
        ''' Shortcut is never passed to the ToolStripMenuItem built by CreateToolStripItem, so the
        ''' menu entry shows no shortcut text. DevExpress displays the shortcut within the menu
        ''' item.
        ''' </summary>
        Public Property Shortcut As Shortcut
        Public Property Collection As DXMenuItemCollection
        Public ReadOnly Property ImageOptions As New DXMenuItemImageOptions

        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Overridable Sub GenerateClickEvent()
            OnClick()
        End Sub

        Protected Overridable Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The WinForms menu entry for this item.</summary>
        Friend Overridable Function CreateToolStripItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Caption, ImageOptions.GetImage()) With {.Enabled = Enabled, .Tag = Me}
            ' Here the SuperTip becomes plain ToolTipText taken from its ToString. DevExpress
            ' shows a SuperToolTip popup for the item instead.
            If SuperTip IsNot Nothing Then t.ToolTipText = SuperTip.ToString()
            AddHandler t.Click, Sub() GenerateClickEvent()
            Return t
        End Function

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    ''' <summary>A menu item with a check mark; clicking it toggles Checked.</summary>
    Public Class DXMenuCheckItem
        Inherits DXMenuItem

        Public Event CheckedChanged As EventHandler
        Private fChecked As Boolean

        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub
        Public Sub New(caption As String, check As Boolean)
            MyBase.New(caption)
            fChecked = check
        End Sub
        Public Sub New(caption As String, check As Boolean, image As Image, checkedChanged As EventHandler)
            MyBase.New(caption, Nothing, image)
            fChecked = check
            If checkedChanged IsNot Nothing Then AddHandler Me.CheckedChanged, checkedChanged
        End Sub

        Public Property Checked As Boolean
            Get
                Return fChecked
            End Get
            Set(value As Boolean)
                If fChecked = value Then Return
                fChecked = value
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnClick()
            Checked = Not Checked
            MyBase.OnClick()
        End Sub

        Friend Overrides Function CreateToolStripItem() As ToolStripItem
            Dim t = DirectCast(MyBase.CreateToolStripItem(), ToolStripMenuItem)
            t.Checked = Checked
            Return t
        End Function
    End Class

    Public Class DXMenuItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of DXMenuItem)

        Private ReadOnly fOwner As DXSubMenuItem

        Public Sub New(owner As DXSubMenuItem)
            fOwner = owner
        End Sub

        Public Overloads Function Add(item As DXMenuItem) As Integer
            MyBase.Add(item)
            Return Count - 1
        End Function

        Default Public Overloads ReadOnly Property Item(caption As String) As DXMenuItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Caption = caption)
            End Get
        End Property

        Public Sub AddRange(items As IEnumerable(Of DXMenuItem))
            For Each i In items : Add(i) : Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DXMenuItem)
            MyBase.InsertItem(index, item)
            item.Collection = Me
        End Sub

        Public ReadOnly Property Owner As DXSubMenuItem
            Get
                Return fOwner
            End Get
        End Property
    End Class

    ''' <summary>A menu item holding further items.</summary>
    Public Class DXSubMenuItem
        Inherits DXMenuItem

        Public Event BeforePopup As EventHandler
        Public Event CloseUp As EventHandler

        Public Sub New()
            Me.New(String.Empty)
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
            Items = New DXMenuItemCollection(Me)
        End Sub
        Public Sub New(caption As String, beforePopup As EventHandler)
            Me.New(caption)
            If beforePopup IsNot Nothing Then AddHandler Me.BeforePopup, beforePopup
        End Sub

        Public ReadOnly Property Items As DXMenuItemCollection

        Protected Friend Sub OnBeforePopup()
            RaiseEvent BeforePopup(Me, EventArgs.Empty)
        End Sub

        Protected Friend Sub OnCloseUp()
            RaiseEvent CloseUp(Me, EventArgs.Empty)
        End Sub

        Friend Sub FillToolStrip(target As ToolStripItemCollection)
            For Each i In Items.Where(Function(x) x.Visible).ToList()
                If i.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator)
                target.Add(i.CreateToolStripItem())
            Next
        End Sub

        Friend Overrides Function CreateToolStripItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Caption, ImageOptions.GetImage()) With {.Enabled = Enabled, .Tag = Me}
            AddHandler t.DropDownOpening, Sub()
                                              OnBeforePopup()
                                              t.DropDownItems.Clear()
                                              FillToolStrip(t.DropDownItems)
                                          End Sub
            t.DropDownItems.Add(New ToolStripMenuItem(""))
            Return t
        End Function

        ''' <summary>The items as a ContextMenuStrip.</summary>
        Public Function CreateContextMenuStrip() As ContextMenuStrip
            OnBeforePopup()
            Dim strip As New ContextMenuStrip
            FillToolStrip(strip.Items)
            AddHandler strip.Closed, Sub() OnCloseUp()
            Return strip
        End Function

        Public Overrides Sub Dispose()
            Items.Clear()
        End Sub
    End Class

    Public Enum MenuViewType
        Menu = 0
        RibbonMiniToolbar
    End Enum

    ''' <summary>A popup (context) menu.</summary>
    Public Class DXPopupMenu
        Inherits DXSubMenuItem

        Public Sub New()
        End Sub
        Public Sub New(beforePopup As EventHandler)
            MyBase.New(String.Empty, beforePopup)
        End Sub

        ''' <summary>
        ''' MenuViewType is stored but never read in this stub, so a RibbonMiniToolbar menu still
        ''' shows as a plain context menu. DevExpress can show such a menu as a ribbon mini toolbar.
        ''' </summary>
        Public Property MenuViewType As MenuViewType

        Public Sub Show(control As Control, pos As Point)
            Show(Nothing, control, pos)
        End Sub

        Public Sub Show(manager As Object, control As Control, pos As Point)
            Dim m = TryCast(manager, IDXMenuManager)
            If m IsNot Nothing AndAlso Not TypeOf m Is SkinMenuManager Then
                m.ShowPopupMenu(Me, control, pos)
            Else
                MenuManagerHelper.ShowMenu(Me, control, pos)
            End If
        End Sub
    End Class

    Public Interface IDXMenuManager
        Sub ShowPopupMenu(menu As DXPopupMenu, control As Control, pos As Point)
        Function Clone(newForm As Form) As IDXMenuManager
        Sub DisposeManager()
    End Interface

    Public Module MenuManagerHelper
        ''' <summary>Shows the menu as a ContextMenuStrip at pos (client coordinates of control).</summary>
        Public Sub ShowMenu(menu As DXPopupMenu, control As Control, pos As Point)
            Dim strip = menu.CreateContextMenuStrip()
            AddHandler strip.Closed, Sub() strip.BeginInvoke(New Action(AddressOf strip.Dispose))
            If control IsNot Nothing Then strip.Show(control, pos) Else strip.Show(pos)
        End Sub
    End Module

    ''' <summary>Shows menus plainly (skins are not drawn).</summary>
    Public Class SkinMenuManager
        Implements IDXMenuManager
        ''' <summary>
        ''' The lookAndFeel argument is discarded in this stub. DevExpress takes the skin for
        ''' drawing its menus from it.
        ''' </summary>
        Public Sub New(lookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel)
        End Sub
        Public Sub ShowPopupMenu(menu As DXPopupMenu, control As Control, pos As Point) Implements IDXMenuManager.ShowPopupMenu
            MenuManagerHelper.ShowMenu(menu, control, pos)
        End Sub
        Public Function Clone(newForm As Form) As IDXMenuManager Implements IDXMenuManager.Clone
            Return Me
        End Function
        Public Sub DisposeManager() Implements IDXMenuManager.DisposeManager
        End Sub
    End Class

    ''' <summary>Wraps a DXPopupMenu for showing at a control.</summary>
    Public Class DXPopupStandardMenu
        Implements IDisposable
        Public Sub New(menu As DXPopupMenu)
            Me.Menu = menu
        End Sub
        Public ReadOnly Property Menu As DXPopupMenu
        Public Sub Show(control As Control, pos As Point)
            MenuManagerHelper.ShowMenu(Menu, control, pos)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
