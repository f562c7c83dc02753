' Stand-in for DevExpress.XtraBars.BarManager, Bar, dock controls and popup menus: bars become ToolStrips (MenuStrip/StatusStrip) inside the dock controls.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    Public Class OptionsBar
        Public Property AllowCollapse As Boolean
        Public Property AllowDelete As Boolean
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean
        Public Property DrawBorder As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property DrawSizeGrip As Boolean
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    ''' <summary>A toolbar, main menu or status bar of a BarManager.</summary>
    Public Class Bar
        Private fManager As BarManager
        Private fDockStyle As BarDockStyle = BarDockStyle.Top
        Private fVisible As Boolean = True
        Private fStandalone As StandaloneBarDockControl
        Private fLock As Integer
        Friend Strip As ToolStrip

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            LinksPersistInfo = New LinksInfo(ItemLinks)
        End Sub

        Public Sub New(manager As BarManager, name As String)
            Me.New()
            BarName = name
            Text = name
            manager.Bars.Add(Me)
        End Sub

        Public Sub New(manager As BarManager)
            Me.New(manager, "")
        End Sub

        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property FloatLocation As Point
        Public Property FloatSize As Size
        Public Property HideWhenMerging As DefaultBoolean
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinksInfo
        Public Property Tag As Object

        Public ReadOnly Property Manager As BarManager
            Get
                Return fManager
            End Get
        End Property

        Friend Sub SetManager(m As BarManager)
            fManager = m
            For Each l In ItemLinks
                If l.Item IsNot Nothing AndAlso l.Item.Manager Is Nothing Then l.Item.Manager = m
            Next
            Rebuild()
        End Sub

        Public ReadOnly Property VisibleLinks As List(Of BarItemLink)
            Get
                Return ItemLinks.Where(Function(l) l.Visible AndAlso l.Item IsNot Nothing AndAlso l.Item.IsShown()).ToList()
            End Get
        End Property

        Public Property DockStyle As BarDockStyle
            Get
                Return fDockStyle
            End Get
            Set(value As BarDockStyle)
                fDockStyle = value
                Rebuild()
            End Set
        End Property

        Public Property StandaloneBarDockControl As StandaloneBarDockControl
            Get
                Return fStandalone
            End Get
            Set(value As StandaloneBarDockControl)
                fStandalone = value
                Rebuild()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value
                If Strip IsNot Nothing Then Strip.Visible = value : TryCast(Strip.Parent, BarDockControl)?.FitHeight()
            End Set
        End Property

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub AddItems(items As BarItem())
            BeginUpdate()
            For Each it In items
                ItemLinks.Add(it)
            Next
            EndUpdate()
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

        Public Sub BeginUpdate()
            fLock += 1
        End Sub

        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
            Rebuild()
        End Sub

        Friend Function TargetDock() As BarDockControl
            If fManager Is Nothing Then Return Nothing
            If fDockStyle = BarDockStyle.Standalone Then Return fStandalone
            Dim want = If(fDockStyle = BarDockStyle.Bottom, System.Windows.Forms.DockStyle.Bottom, System.Windows.Forms.DockStyle.Top)
            If fDockStyle = BarDockStyle.Left Then want = System.Windows.Forms.DockStyle.Left
            If fDockStyle = BarDockStyle.Right Then want = System.Windows.Forms.DockStyle.Right
            Return fManager.DockControls.FirstOrDefault(Function(d) Not TypeOf d Is StandaloneBarDockControl AndAlso d.Dock = want)
        End Function

        ''' <summary>Remakes the bar's ToolStrip from its links in its dock control.</summary>
        Friend Sub Rebuild()
            If fLock > 0 OrElse fManager Is Nothing OrElse fManager.IsLocked Then Return
            Dim dock = TargetDock()
            If dock Is Nothing Then dock = fManager.EnsureDock(fDockStyle)
            If Strip IsNot Nothing Then
                Dim oldParent = TryCast(Strip.Parent, BarDockControl)
                Dim items = Strip.Items.Cast(Of ToolStripItem)().ToArray()
                Strip.Items.Clear()
                For Each it In items
                    it.Dispose()
                Next
                If oldParent IsNot dock Then
                    oldParent?.Controls.Remove(Strip)
                    oldParent?.FitHeight()
                End If
            End If
            If dock Is Nothing Then Return
            If Strip Is Nothing Then
                If fManager.MainMenu Is Me Then
                    Strip = New MenuStrip()
                ElseIf fManager.StatusBar Is Me Then
                    Strip = New StatusStrip() With {.SizingGrip = OptionsBar.DrawSizeGrip}
                Else
                    ' The plain ToolStrip made here takes no account of OptionsBar.UseWholeRow or
                    ' MultiLine. In DevExpress, these options stretch the bar across its whole
                    ' dock row and wrap its items onto further lines.
                    Strip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden}
                End If
                Strip.Dock = If(dock.Dock = System.Windows.Forms.DockStyle.Bottom, System.Windows.Forms.DockStyle.Bottom, System.Windows.Forms.DockStyle.Top)
                If TypeOf dock Is StandaloneBarDockControl Then Strip.Dock = System.Windows.Forms.DockStyle.Fill
                Strip.Text = Text
                Strip.Tag = Me
                Strip.Font = If(fManager.Form?.Font, Control.DefaultFont)
            End If
            If Strip.Parent IsNot dock Then dock.Controls.Add(Strip)
            dock.OrderStrips()
            Strip.SuspendLayout()
            BarItemLinkCollection.AddViews(ItemLinks, Strip.Items, False, Strip)
            Strip.ResumeLayout()
            Strip.Visible = fVisible
            dock.FitHeight()
        End Sub
    End Class

    Public Class BarsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Bar)

        Private ReadOnly fOwner As BarManager

        Friend Sub New(owner As BarManager)
            fOwner = owner
        End Sub

        Public Sub AddRange(bars As Bar())
            For Each b In bars
                Add(b)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Bar
            Get
                Return Me.FirstOrDefault(Function(b) b.BarName = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Bar)
            MyBase.InsertItem(index, item)
            item.SetManager(fOwner)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim b = Me(index)
            MyBase.RemoveItem(index)
            If b.Strip IsNot Nothing Then
                Dim p = TryCast(b.Strip.Parent, BarDockControl)
                b.Strip.Dispose()
                b.Strip = Nothing
                p?.FitHeight()
            End If
        End Sub
    End Class

    Public Class BarItems
        Inherits System.Collections.ObjectModel.Collection(Of BarItem)

        Private ReadOnly fOwner As BarManager

        Friend Sub New(owner As BarManager)
            fOwner = owner
        End Sub

        Public Sub AddRange(items As BarItem())
            For Each it In items
                Add(it)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As BarItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property

        Public Function FindById(id As Integer) As BarItem
            Return Me.FirstOrDefault(Function(i) i.Id = id)
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            item.Manager = fOwner
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits List(Of RepositoryItem)
        Public Overloads Sub AddRange(items As RepositoryItem())
            MyBase.AddRange(items)
        End Sub
    End Class

    Public Class BarDockControls
        Inherits List(Of BarDockControl)

        Private ReadOnly fOwner As BarManager

        Friend Sub New(owner As BarManager)
            fOwner = owner
        End Sub

        Public Overloads Sub Add(dock As BarDockControl)
            If Contains(dock) Then Return
            MyBase.Add(dock)
            dock.Manager = fOwner
        End Sub

        Public Overloads Sub AddRange(docks As BarDockControl())
            For Each d In docks
                Add(d)
            Next
        End Sub

        Public ReadOnly Property ManagerOwner As BarManager
            Get
                Return fOwner
            End Get
        End Property
    End Class

    ''' <summary>Holds the bars, items and dock controls of a form.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private fForm As Control
        Private fLock As Integer
        Private fMainMenu As Bar, fStatusBar As Bar

        Public Sub New()
            Bars = New BarsCollection(Me)
            Items = New BarItems(Me)
            DockControls = New BarDockControls(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Event ItemClick As ItemClickEventHandler
        ''' <summary>
        ''' This stub never raises HighlightedLinkChanged. DevExpress raises it whenever the
        ''' highlighted bar item link changes.
        ''' </summary>
        Public Event HighlightedLinkChanged As EventHandler

        Public ReadOnly Property Bars As BarsCollection
        Public ReadOnly Property Items As BarItems
        Public ReadOnly Property DockControls As BarDockControls
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public Property MaxItemId As Integer
        Public Property AllowCustomization As Boolean = True
        Public Property AllowMoveBarOnToolbar As Boolean = True
        Public Property AllowQuickCustomization As Boolean = True
        Public Property AllowShowToolbarsPopup As Boolean = True
        Public Property ShowScreenTipsInMenus As Boolean
        Public Property ShowFullMenus As Boolean
        Public Property Controller As BarAndDockingController
        Public Property DockManager As DevExpress.XtraBars.Docking.DockManager
        Public Property Images As Object
        Public Property LargeImages As Object
        Public Property ToolTipController As ToolTipController

        Friend ReadOnly Property IsLocked As Boolean
            Get
                Return fLock > 0
            End Get
        End Property

        Public Property MainMenu As Bar
            Get
                Return fMainMenu
            End Get
            Set(value As Bar)
                fMainMenu = value
                ResetStrip(value)
            End Set
        End Property

        Public Property StatusBar As Bar
            Get
                Return fStatusBar
            End Get
            Set(value As Bar)
                fStatusBar = value
                ResetStrip(value)
            End Set
        End Property

        Private Sub ResetStrip(b As Bar)
            If b Is Nothing OrElse b.Strip Is Nothing Then Return
            b.Strip.Dispose()
            b.Strip = Nothing
            b.Rebuild()
        End Sub

        ''' <summary>The form (or user control) the bars belong to; shortcuts of the items work on it.</summary>
        Public Property Form As Control
            Get
                Return fForm
            End Get
            Set(value As Control)
                If fForm IsNot Nothing Then RemoveHandler fForm.KeyDown, AddressOf FormKeyDown
                fForm = value
                If value IsNot Nothing Then
                    Dim f = TryCast(value, Form)
                    If f IsNot Nothing Then f.KeyPreview = True
                    AddHandler value.KeyDown, AddressOf FormKeyDown
                End If
                RebuildAll()
            End Set
        End Property

        Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyData = Keys.None Then Return
            Dim item = Items.FirstOrDefault(Function(i) i.ItemShortcut IsNot Nothing AndAlso i.ItemShortcut.Key = e.KeyData AndAlso i.Enabled AndAlso i.IsShown() AndAlso i.LinkList.Count > 0)
            If item Is Nothing Then Return
            e.Handled = True
            e.SuppressKeyPress = True
            item.PerformClick()
        End Sub

        Friend Sub RaiseItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Friend Function EnsureDock(style As BarDockStyle) As BarDockControl
            If fForm Is Nothing OrElse style = BarDockStyle.Standalone Then Return Nothing
            Dim d As New BarDockControl With {.Dock = If(style = BarDockStyle.Bottom, System.Windows.Forms.DockStyle.Bottom, System.Windows.Forms.DockStyle.Top)}
            DockControls.Add(d)
            fForm.Controls.Add(d)
            Return d
        End Function

        Friend Sub RebuildAll()
            If fLock > 0 Then Return
            For Each b In Bars.ToArray()
                b.Rebuild()
            Next
        End Sub

        Public Sub BeginUpdate()
            fLock += 1
        End Sub

        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
            RebuildAll()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Public Sub ForceInitialize()
            fLock = 0
            RebuildAll()
        End Sub

        Public Sub ForceLinkCreate()
            ForceInitialize()
        End Sub

        Private ReadOnly fContextMenus As New Dictionary(Of Control, PopupMenuBase)

        ''' <summary>Shows the popup menu when the control is right-clicked.</summary>
        Public Sub SetPopupContextMenu(control As Control, menu As PopupMenuBase)
            If control Is Nothing Then Return
            If fContextMenus.ContainsKey(control) Then
                fContextMenus(control) = menu
                Return
            End If
            fContextMenus(control) = menu
            AddHandler control.MouseUp, Sub(s, e)
                                            Dim m As PopupMenuBase = Nothing
                                            If e.Button = MouseButtons.Right AndAlso fContextMenus.TryGetValue(control, m) AndAlso m IsNot Nothing Then m.ShowPopup(control.PointToScreen(e.Location))
                                        End Sub
        End Sub

        Public Function GetPopupContextMenu(control As Control) As PopupMenuBase
            Dim m As PopupMenuBase = Nothing
            fContextMenus.TryGetValue(control, m)
            Return m
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fForm IsNot Nothing Then RemoveHandler fForm.KeyDown, AddressOf FormKeyDown
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The strip along a form edge that holds the bars docked there.</summary>
    Public Class BarDockControl
        Inherits Panel

        Public Property Manager As BarManager

        Public Sub New()
            TabStop = False
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            FitHeight()
        End Sub

        ''' <summary>
        ''' After Escape Mono keeps a bar's strip as its keyboard-active strip (Application.KeyboardCapture), and its
        ''' message loop hands the next key to that strip's handle even once it is disposed: a dock's strips let it go first.
        ''' </summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            For Each s In Controls.OfType(Of ToolStrip)()
                GetType(ToolStrip).GetProperty("KeyboardActive", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.SetValue(s, False)
            Next
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Puts the bars in DockRow order (the first row nearest the form edge for top docks).</summary>
        Friend Sub OrderStrips()
            Dim strips = Controls.OfType(Of ToolStrip)().Where(Function(s) TypeOf s.Tag Is Bar).ToList()
            ' Each strip here fills a full row of its own, and DockCol plays no part in the order.
            ' DevExpress can place several bars side by side in one row, ordered by DockCol.
            Dim ordered = strips.OrderBy(Function(s) DirectCast(s.Tag, Bar).DockRow).ThenBy(Function(s) If(Manager Is Nothing, 0, Manager.Bars.IndexOf(DirectCast(s.Tag, Bar)))).ToList()
            If Dock = DockStyle.Bottom Then ordered.Reverse()
            For i = 0 To ordered.Count - 1
                Controls.SetChildIndex(ordered(i), ordered.Count - 1 - i)
            Next
        End Sub

        Friend Overridable Sub FitHeight()
            Dim strips = Controls.OfType(Of ToolStrip)().Where(Function(s) If(TryCast(s.Tag, Bar)?.Visible, True)).ToList()
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then
                Width = If(strips.Count = 0, 0, strips.Sum(Function(s) s.PreferredSize.Width))
            Else
                Height = If(strips.Count = 0, 0, strips.Sum(Function(s) s.PreferredSize.Height))
            End If
            ' Mono cannot size a window to 0 and later reads its old size back: an empty edge dock is hidden instead.
            If TypeOf Parent Is Form AndAlso Not TypeOf Me Is StandaloneBarDockControl Then Visible = strips.Count > 0
        End Sub
    End Class

    Public Class StandaloneBarDockControl
        Inherits BarDockControl

        Private fLock As Integer

        Public Sub BeginUpdate()
            fLock += 1
        End Sub

        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
        End Sub

        Public Overrides Property AutoSize As Boolean

        Friend Overrides Sub FitHeight()
            If Not AutoSize Then
                Dim s = Controls.OfType(Of ToolStrip)().FirstOrDefault()
                If s IsNot Nothing Then s.Dock = DockStyle.Fill
                Return
            End If
            For Each s In Controls.OfType(Of ToolStrip)()
                s.Dock = DockStyle.Top
            Next
            MyBase.FitHeight()
        End Sub
    End Class

    Public Class BarAndDockingControllerPropertiesBar
        Public Property AllowLinkLighting As Boolean = True
        Public Property MenuAnimationType As Integer
    End Class

    Public Class BarAndDockingControllerPropertiesDocking
        Public Property ViewStyle As DevExpress.XtraBars.Docking2010.Views.DockingViewStyle
    End Class

    Public Class BarAndDockingController
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property PropertiesBar As New BarAndDockingControllerPropertiesBar
        Public ReadOnly Property PropertiesDocking As New BarAndDockingControllerPropertiesDocking
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A context menu of bar items, shown as a ContextMenuStrip.</summary>
    Public Class PopupMenuBase
        Inherits Component
        Implements ISupportInitialize

        Private fManager As BarManager
        Private fMenu As ContextMenuStrip

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            LinksPersistInfo = New LinksInfo(ItemLinks)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Sub New(manager As BarManager)
            Me.New()
            Me.Manager = manager
        End Sub

        Public Event BeforePopup As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event CloseUp As EventHandler

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinksInfo
        Public Property Name As String
        Public Property MenuDrawMode As MenuDrawMode
        Public Property MenuCaption As String
        Public Property ShowCaption As Boolean
        Public Property Tag As Object

        Public Property Manager As BarManager
            Get
                Return fManager
            End Get
            Set(value As BarManager)
                fManager = value
                If value Is Nothing Then Return
                For Each l In ItemLinks
                    If l.Item IsNot Nothing AndAlso l.Item.Manager Is Nothing Then l.Item.Manager = value
                Next
            End Set
        End Property

        Public ReadOnly Property Opened As Boolean
            Get
                Return fMenu IsNot Nothing AndAlso fMenu.Visible
            End Get
        End Property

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

        Public Sub ClearLinks()
            ItemLinks.Clear()
        End Sub

        Public Sub RemoveLink(link As BarItemLink)
            ItemLinks.Remove(link)
        End Sub

        ''' <summary>Shows the menu at the screen point.</summary>
        Public Sub ShowPopup(screenPoint As Point)
            Dim e As New CancelEventArgs
            RaiseEvent BeforePopup(Me, e)
            If e.Cancel Then Return
            HidePopup()
            fMenu = New ContextMenuStrip()
            ' The menu is built from the links alone, so MenuCaption and ShowCaption are ignored
            ' here. In DevExpress, a popup menu with ShowCaption set draws MenuCaption as a header
            ' above its items.
            BarItemLinkCollection.AddViews(ItemLinks, fMenu.Items, True, fMenu)
            Dim m = fMenu
            AddHandler m.Closed, Sub()
                                     RaiseEvent CloseUp(Me, EventArgs.Empty)
                                     m.BeginInvoke(New Action(Sub() m.Dispose()))
                                 End Sub
            RaiseEvent Popup(Me, EventArgs.Empty)
            m.Show(screenPoint)
        End Sub

        Public Sub ShowPopup(manager As BarManager, screenPoint As Point)
            If Me.Manager Is Nothing Then Me.Manager = manager
            ShowPopup(screenPoint)
        End Sub

        Public Sub HidePopup()
            If fMenu IsNot Nothing AndAlso fMenu.Visible Then fMenu.Close()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PopupMenu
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

End Namespace
