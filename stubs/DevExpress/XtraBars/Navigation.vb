' Stand-in for DevExpress.XtraBars.Navigation and .Ribbon: a clickable row of navigation items, tab panes of pages, and plain ribbon/radial menu holders.
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Navigation

    Public Enum CustomizationButtonVisibility
        [Default] = 0
        Auto = 1
        Always = 2
        Never = 3
    End Enum

    Public Class NavigationBarItem
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Name As String
        Public Property Text As String
        Public Property Tag As Object
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' Item Appearance is never read when painting. Caption color comes only from Enabled and
        ''' from whether the item is selected.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class NavigationBarItemEventArgs
        Inherits EventArgs
        Public Sub New(item As NavigationBarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As NavigationBarItem
    End Class
    Public Delegate Sub NavigationBarItemEventHandler(sender As Object, e As NavigationBarItemEventArgs)

    Public Class NavigationBarItemAppearance
        Public ReadOnly Property Normal As New AppearanceObject
        Public ReadOnly Property Hovered As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
        Public ReadOnly Property Selected As New AppearanceObject
    End Class

    Public Class NavigationBarItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of NavigationBarItem)
        Friend Owner As OfficeNavigationBar
        Public Sub AddRange(items As NavigationBarItem())
            For Each it In items
                Add(it)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavigationBarItem)
            MyBase.InsertItem(index, item)
            Owner?.Invalidate()
        End Sub
    End Class

    ''' <summary>A row of item captions; clicking one selects it.</summary>
    Public Class OfficeNavigationBar
        Inherits Control
        Implements ISupportInitialize

        Private fSelected As NavigationBarItem
        Private ReadOnly fRects As New List(Of Tuple(Of Rectangle, NavigationBarItem))

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Items = New NavigationBarItemCollection With {.Owner = Me}
            Height = 26
        End Sub

        Public Event SelectedItemChanged As NavigationBarItemEventHandler
        Public Event ItemClick As NavigationBarItemEventHandler

        Public ReadOnly Property Items As NavigationBarItemCollection
        Public ReadOnly Property AppearanceItem As New NavigationBarItemAppearance
        ''' <summary>
        ''' Compact, CustomizationButtonVisibility, MaxItemCount and AppearanceItem are only stored.
        ''' Painting lays out every visible item in one row and draws no customization button,
        ''' unlike DevExpress, which applies these settings.
        ''' </summary>
        Public Property Compact As Boolean
        Public Property CustomizationButtonVisibility As CustomizationButtonVisibility
        Public Property MaxItemCount As Integer

        Public Property SelectedItem As NavigationBarItem
            Get
                Return fSelected
            End Get
            Set(value As NavigationBarItem)
                If fSelected Is value Then Return
                fSelected = value
                Invalidate()
                If fInitializing Then Return
                RaiseEvent SelectedItemChanged(Me, New NavigationBarItemEventArgs(value))
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            fRects.Clear()
            Dim x = 4
            For Each it In Items.Where(Function(i) i.Visible)
                Dim f = If(it Is fSelected, New Font(Font, FontStyle.Bold), Font)
                Dim w = TextRenderer.MeasureText(If(it.Text, ""), f).Width + 16
                Dim r As New Rectangle(x, 0, w, Height)
                fRects.Add(Tuple.Create(r, it))
                TextRenderer.DrawText(e.Graphics, it.Text, f, r, If(it.Enabled, If(it Is fSelected, SystemColors.HotTrack, ForeColor), SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                x += w
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit = fRects.FirstOrDefault(Function(t) t.Item1.Contains(e.Location))
            If hit Is Nothing OrElse Not hit.Item2.Enabled Then Return
            RaiseEvent ItemClick(Me, New NavigationBarItemEventArgs(hit.Item2))
            SelectedItem = hit.Item2
        End Sub

        Private fInitializing As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fInitializing = False
            Invalidate()
        End Sub
    End Class

    Public Class NavigationPageEventArgs
        Inherits EventArgs
        Public Sub New(page As NavigationPageBase)
            Me.Page = page
        End Sub
        Public ReadOnly Property Page As NavigationPageBase
    End Class
    Public Delegate Sub NavigationPageEventHandler(sender As Object, e As NavigationPageEventArgs)

    Public Class SelectedPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(oldPage As NavigationPageBase, page As NavigationPageBase)
            Me.OldPage = oldPage : Me.Page = page
        End Sub
        Public ReadOnly Property Page As NavigationPageBase
        Public ReadOnly Property OldPage As NavigationPageBase
    End Class
    Public Delegate Sub SelectedPageChangedEventHandler(sender As Object, e As SelectedPageChangedEventArgs)

    Public Class NavigationPageBase
        Inherits Panel

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
                Parent?.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' PageText and ImageOptions are only stored, and tab headers show Caption alone, unlike
        ''' DevExpress, whose tab headers can show page text and images.
        ''' </summary>
        Public Property PageText As String
        Public Property ImageOptions As Object

        Protected Overridable Sub OnDisposing()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then OnDisposing()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class NavigationPage
        Inherits NavigationPageBase
    End Class

    Public Class TabNavigationPage
        Inherits NavigationPageBase
    End Class

    Public Class NavigationPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of NavigationPageBase)

        Friend Owner As NavigationPaneBase

        Public Sub AddRange(pages As NavigationPageBase())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As NavigationPageBase)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            Owner.OnPageAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            Owner.OnPageRemoved(p)
        End Sub
    End Class

    ''' <summary>Pages shown one at a time (TabPane adds a row of page headers).</summary>
    Public Class NavigationPaneBase
        Inherits Control
        Implements ISupportInitialize

        Private fSelected As NavigationPageBase
        Protected HeaderHeight As Integer
        Private ReadOnly fRects As New List(Of Tuple(Of Rectangle, NavigationPageBase))

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Pages = New NavigationPageCollection With {.Owner = Me}
        End Sub

        Public Event SelectedPageChanged As SelectedPageChangedEventHandler
        Public Event PageAdded As NavigationPageEventHandler
        Public Event PageRemoved As NavigationPageEventHandler

        Public ReadOnly Property Pages As NavigationPageCollection

        Public Property SelectedPage As NavigationPageBase
            Get
                Return fSelected
            End Get
            Set(value As NavigationPageBase)
                If fSelected Is value Then Return
                Dim old = fSelected
                fSelected = value
                LayoutPages()
                RaiseEvent SelectedPageChanged(Me, New SelectedPageChangedEventArgs(old, value))
            End Set
        End Property

        Public Property SelectedPageIndex As Integer
            Get
                Return Pages.IndexOf(fSelected)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < Pages.Count Then SelectedPage = Pages(value)
            End Set
        End Property

        Friend Sub OnPageAdded(p As NavigationPageBase)
            If p.Parent IsNot Me Then Controls.Add(p)
            If fSelected Is Nothing Then fSelected = p
            LayoutPages()
            RaiseEvent PageAdded(Me, New NavigationPageEventArgs(p))
        End Sub

        Friend Sub OnPageRemoved(p As NavigationPageBase)
            Controls.Remove(p)
            If fSelected Is p Then SelectedPage = Pages.FirstOrDefault()
            LayoutPages()
            RaiseEvent PageRemoved(Me, New NavigationPageEventArgs(p))
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, NavigationPageBase)
            If p IsNot Nothing AndAlso Not Pages.Contains(p) Then Pages.Add(p)
        End Sub

        Friend Sub LayoutPages()
            For Each p In Pages
                p.Bounds = New Rectangle(0, HeaderHeight, Width, Math.Max(0, Height - HeaderHeight))
                p.Visible = p Is fSelected
            Next
            Invalidate()
        End Sub

        Private fArranging As Boolean

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If fArranging Then Return
            fArranging = True
            Try
                LayoutPages()
            Finally
                fArranging = False
            End Try
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            fRects.Clear()
            If HeaderHeight = 0 Then Return
            Dim x = 0
            For Each p In Pages
                Dim w = TextRenderer.MeasureText(If(p.Caption, ""), Font).Width + 16
                Dim r As New Rectangle(x, 0, w, HeaderHeight)
                fRects.Add(Tuple.Create(r, p))
                If p Is fSelected Then e.Graphics.FillRectangle(SystemBrushes.Window, r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                TextRenderer.DrawText(e.Graphics, p.Caption, Font, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                x += w
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit = fRects.FirstOrDefault(Function(t) t.Item1.Contains(e.Location))
            If hit IsNot Nothing Then SelectedPage = hit.Item2
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            LayoutPages()
        End Sub
    End Class

    Public Class TabPane
        Inherits NavigationPaneBase
        Public Sub New()
            HeaderHeight = 24
        End Sub
    End Class

    ''' <summary>
    ''' The selected page is not animated into view, unlike the DevExpress NavigationFrame and its
    ''' transitions. The new page simply becomes visible through LayoutPages.
    ''' </summary>
    Public Class NavigationFrame
        Inherits NavigationPaneBase
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonQuickAccessToolbarLocation
        [Default] = 0
        Above = 1
        Below = 2
        Hidden = 3
    End Enum

    ''' <summary>Shown like a popup menu.</summary>
    Public Class RadialMenu
        Inherits PopupMenuBase
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Sub New(manager As BarManager)
            MyBase.New(manager)
        End Sub
    End Class

    ''' <summary>A plain strip holding ribbon items (no ribbon drawing).</summary>
    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' With zero height and no painting, the ribbon takes no room on the form. ToolbarLocation,
        ''' Minimized and the application button settings only store values, unlike DevExpress,
        ''' which draws pages, groups and the toolbar.
        ''' </summary>
        Public Sub New()
            Height = 0
        End Sub

        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property Pages As New List(Of Object)
        Public Property MaxItemId As Integer
        Public Property ShowApplicationButton As DefaultBoolean
        Public Property ApplicationButtonText As String
        Public Property Minimized As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
