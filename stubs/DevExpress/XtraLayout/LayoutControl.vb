' Stand-in for DevExpress.XtraLayout.LayoutControl: places each item's control where the designer put the item and paints captions, group borders and tabs.
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.Utils
Imports DevExpress.XtraLayout.HitInfo
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout

    Public Class OptionsItemText
        ''' <summary>
        ''' Not read when arranging: each caption is sized on its own from the item's TextSize and
        ''' TextAlignMode. Captions are therefore never aligned across groups or the whole control,
        ''' as the real LayoutControl can align them.
        ''' </summary>
        Public Property TextAlignMode As TextAlignMode
        ''' <summary>
        ''' Also not read: the gap between a caption and its control comes from each item's own
        ''' TextToControlDistance.
        ''' </summary>
        Public Property TextToControlDistance As Integer = 3
    End Class

    Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle?
        Public Property ShowPropertyGrid As Boolean
    End Class

    Public Class LayoutFocusHelper
        Private ReadOnly fOwner As LayoutControl
        Friend Sub New(owner As LayoutControl)
            fOwner = owner
        End Sub
        ''' <summary>Focuses the control of an item, or the control itself.</summary>
        Public Function FocusElement(element As Object, visualOnly As Boolean) As Boolean
            Dim c = TryCast(element, Control)
            Dim ci = TryCast(element, LayoutControlItem)
            If ci IsNot Nothing Then c = ci.Control
            If c Is Nothing Then Return False
            Dim it As BaseLayoutItem = fOwner.GetItemByControl(c)
            While it IsNot Nothing
                Dim t = TryCast(it.fParent, TabbedGroup)
                If t IsNot Nothing Then t.SelectedTabPage = TryCast(it, LayoutGroup)
                it = it.fParent
            End While
            Return c.Focus()
        End Function
    End Class

    Public Class HiddenItemsCollection
        Inherits List(Of BaseLayoutItem)
        Public Overloads Sub AddRange(items As IEnumerable(Of BaseLayoutItem))
            MyBase.AddRange(items)
        End Sub
    End Class

    Public Class LayoutControl
        Inherits ContainerControl
        Implements ISupportInitialize

        Private Const GroupHeader As Integer = 30, GroupSide As Integer = 12, TabHeader As Integer = 22

        Private fRoot As LayoutControlGroup
        Private fLock As Integer
        Private fPending As Boolean
        Private ReadOnly fTabRects As New List(Of Tuple(Of Rectangle, TabbedGroup, BaseLayoutItem))
        Private ReadOnly fButtonRects As New List(Of Tuple(Of Rectangle, BaseLayoutItem, Object))
        Private ReadOnly fDisabledByGroup As New HashSet(Of Control)

        Public Event GroupBelnorexChanged As LayoutGroupEventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            FocusHelper = New LayoutFocusHelper(Me)
        End Sub

        Public ReadOnly Property OptionsItemText As New OptionsItemText
        ''' <summary>
        ''' Nothing here opens a customization form or context menu, so these options and
        ''' AllowCustomizationMenu have no effect. The real LayoutControl offers layout
        ''' customization from its context menu.
        ''' </summary>
        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm
        Public ReadOnly Property HiddenItems As New HiddenItemsCollection
        Public ReadOnly Property FocusHelper As LayoutFocusHelper
        Public Property AllowCustomizationMenu As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property Root As LayoutControlGroup
            Get
                Return fRoot
            End Get
            Set(value As LayoutControlGroup)
                If fRoot IsNot Nothing Then fRoot.fOwner = Nothing
                fRoot = value
                If value IsNot Nothing Then
                    value.fOwner = Me
                    Register(value)
                End If
                RequestLayout()
            End Set
        End Property

        ''' <summary>Every item of the layout, the groups included.</summary>
        Public ReadOnly Property Items As List(Of BaseLayoutItem)
            Get
                Dim all As New List(Of BaseLayoutItem)
                If fRoot IsNot Nothing Then Collect(fRoot, all)
                For Each it In HiddenItems
                    If Not all.Contains(it) Then Collect(it, all)
                Next
                Return all
            End Get
        End Property

        Private Shared Sub Collect(item As BaseLayoutItem, all As List(Of BaseLayoutItem))
            all.Add(item)
            For Each c In item.Children()
                Collect(c, all)
            Next
        End Sub

        Friend Sub Register(item As BaseLayoutItem)
            For Each it In New BaseLayoutItem() {item}.Concat(AllBelow(item))
                Dim ci = TryCast(it, LayoutControlItem)
                If ci IsNot Nothing AndAlso ci.Control IsNot Nothing AndAlso ci.Control.Parent IsNot Me Then Controls.Add(ci.Control)
            Next
        End Sub

        Private Shared Function AllBelow(item As BaseLayoutItem) As List(Of BaseLayoutItem)
            Dim all As New List(Of BaseLayoutItem)
            For Each c In item.Children()
                Collect(c, all)
            Next
            Return all
        End Function

        Public Sub BeginUpdate()
            fLock += 1
        End Sub

        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
            If fLock = 0 Then RequestLayout()
        End Sub

        Friend IsInitializing As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            IsInitializing = True
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            IsInitializing = False
            EndUpdate()
        End Sub

        Friend Sub RequestLayout()
            If fLock > 0 Then
                fPending = True
                Return
            End If
            fPending = False
            ArrangeItems()
        End Sub

        Friend Sub OnGroupBelnorexChanged(group As LayoutGroup)
            If IsInitializing Then Return
            RaiseEvent GroupBelnorexChanged(Me, New LayoutGroupEventArgs(group))
        End Sub

        Public Function GetItemByControl(control As Control) As LayoutControlItem
            Return Items.OfType(Of LayoutControlItem)().FirstOrDefault(Function(i) i.Control Is control)
        End Function

        ''' <summary>The root's designer size less the height that hidden items and collapsed groups free.</summary>
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            If fRoot Is Nothing OrElse fRoot.Size.IsEmpty Then Return MyBase.GetPreferredSize(proposedSize)
            Return New Size(fRoot.Size.Width, Desired(fRoot))
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If fRoot IsNot Nothing AndAlso IsHandleCreated Then RequestLayout()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then RequestLayout()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            RequestLayout()
        End Sub

        ''' <summary>Placing runs again after any layout pass (form scaling moves the controls).</summary>
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If fLock = 0 AndAlso Not fArranging Then RequestLayout()
        End Sub

#Region "Arranging"
        Private fArranging As Boolean

        Private Sub ArrangeItems()
            If fArranging Then Return
            fArranging = True
            Try
                ArrangeAll()
            Finally
                fArranging = False
            End Try
        End Sub

        ''' <summary>
        ''' Items are placed at their designer Location and Size. Extra width goes to items on a
        ''' group's right edge, and extra height is shared over the stretchable bands. The real
        ''' LayoutControl computes item sizes from their size constraints and its layout tree, so
        ''' positions can differ from it.
        ''' </summary>
        Private Sub ArrangeAll()
            fTabRects.Clear()
            fButtonRects.Clear()
            If fRoot Is Nothing Then Return
            Dim hidden = Items.Where(Function(i) HiddenItems.Contains(i)).SelectMany(Function(i) New BaseLayoutItem() {i}.Concat(AllBelow(i))).ToList()
            For Each it In hidden
                it.Shown = False
                ShowControl(it, False)
            Next
            Dim sz = fRoot.Size
            If sz.IsEmpty Then sz = ClientSize
            Arrange(fRoot, New Rectangle(0, 0, If(ClientSize.Width > 0, ClientSize.Width, sz.Width), If(fRoot.Size.IsEmpty, sz.Height, Math.Max(Desired(fRoot), ClientSize.Height))), True)
            Invalidate()
        End Sub

        Private Function IsHiddenVisibility(item As BaseLayoutItem) As Boolean
            Return item.Visibility = LayoutVisibility.Never OrElse item.Visibility = LayoutVisibility.OnlyInCustomization OrElse HiddenItems.Contains(item)
        End Function

        Private Sub Arrange(item As BaseLayoutItem, r As Rectangle, visible As Boolean)
            item.ViewBounds = r
            item.Shown = visible AndAlso Not IsHiddenVisibility(item)
            Dim ci = TryCast(item, LayoutControlItem)
            If ci IsNot Nothing Then
                If ci.Control IsNot Nothing Then
                    If ci.Control.Parent Is Nothing Then Controls.Add(ci.Control)
                    ci.Control.Bounds = ControlRect(ci)
                End If
                ShowControl(ci, item.Shown)
                Return
            End If
            Dim g = TryCast(item, LayoutGroup)
            If g IsNot Nothing Then
                If item.Shown AndAlso HasBorder(g) AndAlso g.TextVisible AndAlso g.CustomHeaderButtons.Count > 0 Then
                    Dim bx = r.Right - 6
                    For Each b In g.CustomHeaderButtons.Where(Function(cb) cb.Visible).Reverse()
                        Dim bw = TextRenderer.MeasureText(If(b.Caption, ""), Font).Width + 12
                        bx -= bw
                        fButtonRects.Add(Tuple.Create(New Rectangle(bx, r.Y + 4, bw, 18), item, CObj(b)))
                    Next
                End If
                Dim client = GroupClient(g, r)
                Dim free = FreeBands(g.Items), grown = Insertions(g.Items), bands = StretchBands(g.Items)
                Dim extra = If(g.Expanded, Math.Max(0, r.Height - Desired(g)), 0), total = Measure(bands, Integer.MinValue, Integer.MaxValue)
                Dim map = Function(y As Integer) y - Measure(free, 0, y) + grown.Where(Function(b) b.X <= y).Sum(Function(b) b.Y) + If(total > 0, CInt(CLng(extra) * Measure(bands, Integer.MinValue, y) \ total), 0)
                For Each c In g.Items
                    Dim cr = Stretch(c, client.X + c.Location.X, client.Width - (r.Width - item.Size.Width), client.Width)
                    Dim top = map(c.Location.Y)
                    Dim h = If(FixedHeight(c) OrElse IsHiddenVisibility(c), Desired(c), map(c.Location.Y + c.Size.Height) - top)
                    Arrange(c, New Rectangle(cr.X, client.Y + top, cr.Y, h), item.Shown AndAlso g.Expanded)
                Next
                Return
            End If
            Dim t = TryCast(item, TabbedGroup)
            If t IsNot Nothing Then
                Dim pad = If(t.PaddingSet, t.Padding, New Padding(3))
                Dim box = New Rectangle(r.X + pad.Left, r.Y + pad.Top, r.Width - pad.Left - pad.Right, r.Height - pad.Top - pad.Bottom)
                Dim top = If(t.HeaderShown(), TabHeader + 3, 3)
                Dim sel = t.SelectedTabPage
                If item.Shown AndAlso t.HeaderShown() Then
                    Dim x = box.X
                    For Each p In t.VisiblePages()
                        Dim w = TextRenderer.MeasureText(p.DisplayText(), Font).Width + 16
                        fTabRects.Add(Tuple.Create(New Rectangle(x, box.Y, w, TabHeader), t, p))
                        x += w
                    Next
                    Dim bx = box.Right
                    For Each b In t.CustomHeaderButtons.Where(Function(cb) cb.Visible).Reverse()
                        Dim bw = TextRenderer.MeasureText(If(b.Caption, ""), Font).Width + 12
                        bx -= bw
                        fButtonRects.Add(Tuple.Create(New Rectangle(bx, box.Y + 1, bw, TabHeader - 2), item, CObj(b)))
                    Next
                End If
                Dim extra = Math.Max(0, r.Height - Desired(t))
                For Each p In t.TabPages
                    Arrange(p, New Rectangle(box.X + 3 + p.Location.X, box.Y + top + p.Location.Y, p.Size.Width + (r.Width - item.Size.Width), Desired(p) + extra), item.Shown AndAlso p Is sel)
                Next
            End If
        End Sub

        ''' <summary>Extra width (the control wider than the designer's layout) goes to items that reach the group's right edge; one held by MaxSize moves right instead; a narrower control shrinks them.</summary>
        Private Shared Function Stretch(c As BaseLayoutItem, x As Integer, designClientWidth As Integer, clientWidth As Integer) As Point
            Dim dx = clientWidth - designClientWidth
            ' A control narrower than the designer's layout takes the width from items reaching the right edge.
            If dx < 0 AndAlso c.Location.X + c.Size.Width >= designClientWidth - 1 Then Return New Point(x, Math.Max(20, c.Size.Width + dx))
            If dx <= 0 OrElse c.Location.X + c.Size.Width < designClientWidth - 1 Then Return New Point(x, c.Size.Width)
            If c.SizeConstraintsType = SizeConstraintsType.Custom AndAlso c.MaxSize.Width > 0 AndAlso c.MaxSize.Width <= c.Size.Width Then Return New Point(x + dx, c.Size.Width)
            Return New Point(x, c.Size.Width + dx)
        End Function

        ''' <summary>How much of the item's height hidden content frees (a hidden item frees all of it).</summary>
        Friend Function ShrinkOf(item As BaseLayoutItem) As Integer
            Return Shrink(item) - Grow(item)
        End Function

        ''' <summary>The height an item takes: its designer height less what hidden content frees, plus what content taller than designed adds.</summary>
        Private Function Desired(item As BaseLayoutItem) As Integer
            Return item.Size.Height - Shrink(item) + Grow(item)
        End Function

        ''' <summary>The height a control held to a size (IXtraResizableControl.MaxSize) wants for its item, or -1.</summary>
        Private Function WantedHeight(item As BaseLayoutItem) As Integer
            Dim rc = TryCast(TryCast(item, LayoutControlItem)?.Control, DevExpress.Utils.Controls.IXtraResizableControl)
            If rc Is Nothing OrElse rc.MaxSize.Height <= 0 Then Return -1
            Dim want = rc.MaxSize.Height + item.Padding.Top + item.Padding.Bottom
            If TextShown(item) AndAlso (item.TextLocation = Locations.Top OrElse item.TextLocation = Locations.Bottom) Then want += TextExtent(item).Height + item.TextToControlDistance
            Return want
        End Function

        ''' <summary>How much taller than designed the item's content needs it (a control held to a taller size, grown content of a group).</summary>
        Private Function Grow(item As BaseLayoutItem) As Integer
            If IsHiddenVisibility(item) Then Return 0
            Dim want = WantedHeight(item)
            If want >= 0 Then Return Math.Max(0, want - item.Size.Height)
            Dim g = TryCast(item, LayoutGroup)
            If g IsNot Nothing Then Return If(Not g.Expanded AndAlso HasBorder(g), 0, Insertions(g.Items).Sum(Function(b) b.Y))
            Dim t = TryCast(item, TabbedGroup)
            If t IsNot Nothing AndAlso t.SelectedTabPage IsNot Nothing Then Return Grow(t.SelectedTabPage)
            Return 0
        End Function

        ''' <summary>Where items grown past their designer height push the items below down: (designer y of their bottom, height added).</summary>
        Private Function Insertions(items As IEnumerable(Of BaseLayoutItem)) As List(Of Point)
            Return items.Select(Function(c) New Point(c.Location.Y + c.Size.Height, Grow(c))).Where(Function(b) b.Y > 0).GroupBy(Function(b) b.X).Select(Function(gr) New Point(gr.Key, gr.Max(Function(b) b.Y))).ToList()
        End Function

        ''' <summary>An item whose height its content fixes: single-line editors, check boxes, labels, separators and controls held to a size.</summary>
        Private Function FixedHeight(item As BaseLayoutItem) As Boolean
            If TypeOf item Is SimpleLabelItem OrElse TypeOf item Is SimpleSeparator OrElse TypeOf item Is SplitterItem OrElse WantedHeight(item) >= 0 Then Return True
            If item.SizeConstraintsType = SizeConstraintsType.Custom AndAlso item.MaxSize.Height > 0 Then Return True
            Dim c = TryCast(item, LayoutControlItem)?.Control
            Return (TypeOf c Is DevExpress.XtraEditors.TextEdit AndAlso Not TypeOf c Is DevExpress.XtraEditors.MemoEdit) OrElse TypeOf c Is DevExpress.XtraEditors.BaseCheckEdit OrElse TypeOf c Is DevExpress.XtraEditors.LabelControl
        End Function

        ''' <summary>An item that takes extra height: not fixed, and for a group with content that takes it, for tabs with any page that does.</summary>
        Private Function CanStretch(item As BaseLayoutItem) As Boolean
            If IsHiddenVisibility(item) OrElse FixedHeight(item) Then Return False
            Dim g = TryCast(item, LayoutGroup)
            If g IsNot Nothing Then Return (g.Expanded OrElse Not HasBorder(g)) AndAlso StretchBands(g.Items).Count > 0
            Dim t = TryCast(item, TabbedGroup)
            If t IsNot Nothing Then Return t.TabPages.Any(Function(p) CanStretch(p))
            Return True
        End Function

        ''' <summary>Vertical bands (designer y) where every shown item takes extra height; a window taller than designed shares it out over them.</summary>
        Private Function StretchBands(items As IEnumerable(Of BaseLayoutItem)) As List(Of Point)
            Dim spans = items.Select(Function(c) New With {.Item = c, .Top = c.Location.Y, .Bottom = c.Location.Y + c.Size.Height - Shrink(c)}).Where(Function(x) x.Bottom > x.Top).ToList()
            Dim ys = spans.SelectMany(Function(x) {x.Top, x.Bottom}).Distinct().OrderBy(Function(y) y).ToList()
            Dim bands As New List(Of Point)
            For i = 0 To ys.Count - 2
                Dim a = ys(i), b = ys(i + 1)
                Dim over = spans.Where(Function(x) x.Top <= a AndAlso x.Bottom >= b).ToList()
                If over.Count > 0 AndAlso over.All(Function(x) CanStretch(x.Item)) Then bands.Add(New Point(a, b))
            Next
            Return bands
        End Function

        Private Function Shrink(item As BaseLayoutItem) As Integer
            If IsHiddenVisibility(item) Then Return item.Size.Height
            Dim want = WantedHeight(item)
            If want >= 0 Then Return Math.Max(0, item.Size.Height - want)
            Dim g = TryCast(item, LayoutGroup)
            If g IsNot Nothing Then
                If Not g.Expanded AndAlso HasBorder(g) Then Return Math.Max(0, item.Size.Height - GroupHeader + 4)
                Return Math.Min(item.Size.Height, Measure(FreeBands(g.Items), Integer.MinValue, Integer.MaxValue))
            End If
            Dim t = TryCast(item, TabbedGroup)
            If t IsNot Nothing AndAlso t.SelectedTabPage IsNot Nothing Then Return Math.Min(item.Size.Height, Shrink(t.SelectedTabPage))
            Return 0
        End Function

        ''' <summary>Vertical bands left empty by hidden items that no shown item of the same group covers.</summary>
        Private Function FreeBands(items As IEnumerable(Of BaseLayoutItem)) As List(Of Point)
            Dim hidden As New List(Of Point), used As New List(Of Point)
            For Each c In items
                Dim s = Shrink(c), y = c.Location.Y, h = c.Size.Height
                If s > 0 Then hidden.Add(New Point(y + h - s, y + h))
                If s < h Then used.Add(New Point(y, y + h - s))
            Next
            Dim free As New List(Of Point)
            For Each b In hidden
                Dim parts As New List(Of Point) From {b}
                For Each u In used
                    parts = parts.SelectMany(Function(p) If(u.Y <= p.X OrElse u.X >= p.Y, {p}, {New Point(p.X, Math.Max(p.X, u.X)), New Point(Math.Min(p.Y, u.Y), p.Y)})).Where(Function(p) p.Y > p.X).ToList()
                Next
                free.AddRange(parts)
            Next
            Dim merged As New List(Of Point)
            For Each p In free.OrderBy(Function(x) x.X)
                If merged.Count > 0 AndAlso p.X <= merged(merged.Count - 1).Y Then
                    merged(merged.Count - 1) = New Point(merged(merged.Count - 1).X, Math.Max(merged(merged.Count - 1).Y, p.Y))
                Else
                    merged.Add(p)
                End If
            Next
            Return merged
        End Function

        Private Shared Function Measure(bands As List(Of Point), fromY As Integer, toY As Integer) As Integer
            Return bands.Sum(Function(b) Math.Max(0, Math.Min(b.Y, toY) - Math.Max(b.X, fromY)))
        End Function

        Private Sub ShowControl(item As BaseLayoutItem, shown As Boolean)
            Dim ci = TryCast(item, LayoutControlItem)
            If ci Is Nothing OrElse ci.Control Is Nothing Then Return
            shown = shown AndAlso ci.ContentVisible
            If ci.Control.Visible <> shown Then ci.Control.Visible = shown
            If Not shown Then Return
            Dim p = ci.Parent
            Dim enabled = True
            While p IsNot Nothing
                If Not p.Enabled Then enabled = False
                p = p.Parent
            End While
            If Not enabled AndAlso ci.Control.Enabled Then
                ci.Control.Enabled = False
                fDisabledByGroup.Add(ci.Control)
            ElseIf enabled AndAlso fDisabledByGroup.Remove(ci.Control) Then
                ci.Control.Enabled = True
            End If
        End Sub

        ''' <summary>A captionless root draws no border.</summary>
        Private Function HasBorder(g As LayoutGroup) As Boolean
            Return g.ShowsBorder() AndAlso Not (g Is fRoot AndAlso Not g.TextVisible)
        End Function

        Private Function GroupClient(g As LayoutGroup, r As Rectangle) As Rectangle
            If HasBorder(g) Then
                Dim pad = If(g.PaddingSet, New Padding(g.Padding.Left + 7, g.Padding.Right + 7, g.Padding.Top + 25, g.Padding.Bottom + 7), New Padding(GroupSide, GroupSide, GroupHeader, GroupSide))
                If Not g.TextVisible Then pad.Top = pad.Left
                Return New Rectangle(r.X + pad.Left, r.Y + pad.Top, r.Width - pad.Left - pad.Right, r.Height - pad.Top - pad.Bottom)
            End If
            Dim p As Padding
            If g.PaddingSet Then
                p = g.Padding
            ElseIf g Is fRoot Then
                p = New Padding(10)
            End If
            Return New Rectangle(r.X + p.Left, r.Y + p.Top, r.Width - p.Left - p.Right, r.Height - p.Top - p.Bottom)
        End Function

        Private Function TextShown(item As BaseLayoutItem) As Boolean
            Return item.TextVisible AndAlso item.Text <> "" AndAlso Not (TypeOf item Is EmptySpaceItem AndAlso Not TypeOf item Is SimpleLabelItem)
        End Function

        Private Function TextExtent(item As BaseLayoutItem) As Size
            Dim sz = item.TextSize
            Dim f = If(item.AppearanceItemCaption.Options.UseFont, item.AppearanceItemCaption.Font, Font)
            Dim measured = TextRenderer.MeasureText(item.DisplayText(), f)
            If sz.Width <= 0 OrElse item.TextAlignMode = TextAlignModeItem.AutoSize Then sz.Width = measured.Width
            If sz.Height <= 0 Then sz.Height = measured.Height
            Return sz
        End Function

        Private Function Inner(item As BaseLayoutItem) As Rectangle
            Dim r = item.ViewBounds, p = item.Padding
            Return New Rectangle(r.X + p.Left, r.Y + p.Top, Math.Max(0, r.Width - p.Left - p.Right), Math.Max(0, r.Height - p.Top - p.Bottom))
        End Function

        Private Function ControlRect(item As LayoutControlItem) As Rectangle
            Dim r = Inner(item)
            If Not TextShown(item) Then Return r
            Dim ts = TextExtent(item), d = item.TextToControlDistance
            Select Case item.TextLocation
                Case Locations.Top
                    Return New Rectangle(r.X, r.Y + ts.Height + d, r.Width, Math.Max(0, r.Height - ts.Height - d))
                Case Locations.Bottom
                    Return New Rectangle(r.X, r.Y, r.Width, Math.Max(0, r.Height - ts.Height - d))
                Case Locations.Right
                    Return New Rectangle(r.X, r.Y, Math.Max(0, r.Width - ts.Width - d), r.Height)
                Case Else
                    Return New Rectangle(r.X + ts.Width + d, r.Y, Math.Max(0, r.Width - ts.Width - d), r.Height)
            End Select
        End Function

        Private Function TextRect(item As BaseLayoutItem) As Rectangle
            Dim r = Inner(item)
            If TypeOf item Is SimpleLabelItem Then Return r
            Dim ts = TextExtent(item)
            Select Case item.TextLocation
                Case Locations.Top
                    Return New Rectangle(r.X, r.Y, r.Width, ts.Height)
                Case Locations.Bottom
                    Return New Rectangle(r.X, r.Bottom - ts.Height, r.Width, ts.Height)
                Case Locations.Right
                    Return New Rectangle(r.Right - ts.Width, r.Y, ts.Width, Math.Min(r.Height, 20))
                Case Else
                    Return New Rectangle(r.X, r.Y, ts.Width, Math.Min(r.Height, 20))
            End Select
        End Function
#End Region

#Region "Painting and mouse"
        ''' <summary>
        ''' Captions, group frames, tabs and header buttons are drawn with plain rectangles in
        ''' system colors, and the control's own Appearance is not read. The real LayoutControl
        ''' paints these with the current skin.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If fRoot Is Nothing Then Return
            PaintItem(e.Graphics, fRoot)
            For Each tr In fTabRects
                Dim sel = tr.Item2.SelectedTabPage Is tr.Item3
                Dim rr = tr.Item1
                If sel Then e.Graphics.FillRectangle(SystemBrushes.Window, rr)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, rr.X, rr.Y, rr.Width - 1, rr.Height - (If(sel, 0, 1)))
                TextRenderer.DrawText(e.Graphics, tr.Item3.DisplayText(), Font, rr, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
            For Each br In fButtonRects
                Dim b = br.Item3
                ControlPaint.DrawButton(e.Graphics, br.Item1, If(IsChecked(b), ButtonState.Pushed, ButtonState.Normal))
                TextRenderer.DrawText(e.Graphics, CStr(b.Caption), Font, br.Item1, If(CBool(b.Enabled), ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Private Sub PaintItem(g As Graphics, item As BaseLayoutItem)
            If Not item.Shown Then Return
            Dim r = item.ViewBounds
            If TypeOf item Is LayoutControlItem Then
                If TypeOf item Is SimpleSeparator Then
                    Dim ir = Inner(item)
                    If ir.Width >= ir.Height Then g.DrawLine(SystemPens.ControlDark, ir.X, ir.Y + ir.Height \ 2, ir.Right, ir.Y + ir.Height \ 2) Else g.DrawLine(SystemPens.ControlDark, ir.X + ir.Width \ 2, ir.Y, ir.X + ir.Width \ 2, ir.Bottom)
                ElseIf TextShown(item) Then
                    Dim a = item.AppearanceItemCaption
                    Dim f = If(a.Options.UseFont, a.Font, Font)
                    Dim c = If(a.ForeColor.IsEmpty, ForeColor, a.ForeColor)
                    Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
                    If a.TextOptions.HAlignment = HorzAlignment.Far Then flags = flags Or TextFormatFlags.Right
                    If a.TextOptions.HAlignment = HorzAlignment.Center Then flags = flags Or TextFormatFlags.HorizontalCenter
                    TextRenderer.DrawText(g, item.DisplayText(), f, TextRect(item), c, flags)
                End If
                Return
            End If
            Dim grp = TryCast(item, LayoutGroup)
            If grp IsNot Nothing AndAlso HasBorder(grp) Then
                Dim box = New Rectangle(r.X + 2, r.Y + 2, r.Width - 5, r.Height - 5)
                g.DrawRectangle(SystemPens.ControlDark, box)
                If grp.TextVisible Then
                    Dim hr = New Rectangle(box.X + 1, box.Y + 1, box.Width - 1, 20)
                    g.FillRectangle(SystemBrushes.ControlLight, hr)
                    Dim caption = If(grp.BelnorexButtonVisible, If(grp.Expanded, "▾ ", "▸ "), "") & grp.DisplayText()
                    Dim a = grp.AppearanceItemCaption
                    Dim tx = hr.X + 4
                    Dim img = grp.CaptionImageOptions.Image
                    If img Is Nothing AndAlso grp.CaptionImageOptions.SvgImage IsNot Nothing Then img = grp.CaptionImageOptions.SvgImage.Render(If(grp.CaptionImageOptions.SvgImageSize.IsEmpty, New Size(16, 16), grp.CaptionImageOptions.SvgImageSize))
                    If img IsNot Nothing Then
                        g.DrawImage(img, tx, hr.Y + 2, 16, 16)
                        tx += 20
                    End If
                    TextRenderer.DrawText(g, caption, If(a.Options.UseFont, a.Font, New Font(Font, FontStyle.Bold)), New Rectangle(tx, hr.Y, hr.Right - tx - 4, hr.Height), If(a.ForeColor.IsEmpty, ForeColor, a.ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                End If
            End If
            Dim t = TryCast(item, TabbedGroup)
            If t IsNot Nothing Then
                Dim pad = If(t.PaddingSet, t.Padding, New Padding(3))
                Dim top = If(t.HeaderShown(), TabHeader, 0)
                g.DrawRectangle(SystemPens.ControlDark, r.X + pad.Left, r.Y + pad.Top + top, r.Width - pad.Left - pad.Right - 1, r.Height - pad.Top - pad.Bottom - top - 1)
            End If
            For Each c In item.Children()
                PaintItem(g, c)
            Next
        End Sub

        Private Shared Function IsChecked(b As Object) As Boolean
            Try
                Return CBool(b.Checked)
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Shared Function IsCheckButton(b As Object) As Boolean
            Dim style As Object = Nothing
            Try
                style = b.Style
            Catch ex As Exception
                Try
                    style = b.Properties.Style
                Catch ex2 As Exception
                End Try
            End Try
            Return TypeOf style Is DevExpress.XtraBars.Docking2010.ButtonStyle AndAlso CType(style, DevExpress.XtraBars.Docking2010.ButtonStyle) = DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton
        End Function

        ''' <summary>A header button: check buttons toggle (Checked/Unchecked), push buttons raise Click.</summary>
        Private Sub PressHeaderButton(owner As BaseLayoutItem, b As Object)
            If Not CBool(b.Enabled) Then Return
            Dim t = TryCast(owner, TabbedGroup)
            If t IsNot Nothing Then
                t.RaiseHeaderButtonClick(New DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs(TryCast(b, DevExpress.XtraTab.Buttons.CustomHeaderButton), t.SelectedTabPage))
                Return
            End If
            Dim g = DirectCast(owner, LayoutGroup)
            Dim args As New DevExpress.XtraBars.Docking2010.BaseButtonEventArgs(b)
            If IsCheckButton(b) Then
                Dim now = Not IsChecked(b)
                Try
                    b.Checked = now
                Catch ex As Exception
                End Try
                g.RaiseCustomButton(If(now, 1, 2), args)
            Else
                g.RaiseCustomButton(0, args)
            End If
            Invalidate()
        End Sub

        Private fSplitter As SplitterItem
        Private fSplitFrom As Point

        Private Shared Function IsVerticalSplitter(s As SplitterItem) As Boolean
            Return s.Size.Height >= s.Size.Width
        End Function

        ''' <summary>Moves a splitter by d: items that end at it grow, items that start after it move and shrink.</summary>
        Private Sub MoveSplitter(s As SplitterItem, d As Integer)
            Dim g = s.Parent
            If g Is Nothing OrElse d = 0 Then Return
            Dim vert = IsVerticalSplitter(s)
            Dim before = g.Items.Where(Function(i) i IsNot s AndAlso If(vert, i.Location.X + i.Size.Width = s.Location.X, i.Location.Y + i.Size.Height = s.Location.Y)).ToList()
            Dim after = g.Items.Where(Function(i) i IsNot s AndAlso If(vert, i.Location.X = s.Location.X + s.Size.Width, i.Location.Y = s.Location.Y + s.Size.Height)).ToList()
            If before.Any(Function(i) If(vert, i.Size.Width, i.Size.Height) + d < 20) OrElse after.Any(Function(i) If(vert, i.Size.Width, i.Size.Height) - d < 20) Then Return
            BeginUpdate()
            For Each i In before
                i.Size = If(vert, New Size(i.Size.Width + d, i.Size.Height), New Size(i.Size.Width, i.Size.Height + d))
            Next
            For Each i In after.Concat({s})
                i.Location = If(vert, New Point(i.Location.X + d, i.Location.Y), New Point(i.Location.X, i.Location.Y + d))
            Next
            For Each i In after
                i.Size = If(vert, New Size(i.Size.Width - d, i.Size.Height), New Size(i.Size.Width, i.Size.Height - d))
            Next
            EndUpdate()
        End Sub

        Private fSplitCursor As Boolean

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If fSplitter IsNot Nothing Then
                Dim d = If(IsVerticalSplitter(fSplitter), e.X - fSplitFrom.X, e.Y - fSplitFrom.Y)
                Dim before = fSplitter.Location
                MoveSplitter(fSplitter, d)
                If fSplitter.Location <> before Then fSplitFrom = e.Location
            Else
                Dim sp = TryCast(CalcHitInfo(e.Location).Item, SplitterItem)
                If sp IsNot Nothing Then
                    Cursor = If(IsVerticalSplitter(sp), Cursors.VSplit, Cursors.HSplit)
                    fSplitCursor = True
                ElseIf fSplitCursor Then
                    Cursor = Cursors.Default
                    fSplitCursor = False
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            fSplitter = Nothing
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            fSplitter = TryCast(CalcHitInfo(e.Location).Item, SplitterItem)
            fSplitFrom = e.Location
            If fSplitter IsNot Nothing Then Return
            For Each br In fButtonRects
                If br.Item1.Contains(e.Location) Then
                    PressHeaderButton(br.Item2, br.Item3)
                    Return
                End If
            Next
            For Each tr In fTabRects
                If tr.Item1.Contains(e.Location) Then
                    tr.Item2.SelectedTabPage = TryCast(tr.Item3, LayoutGroup)
                    Return
                End If
            Next
            Dim hit = CalcHitInfo(e.Location)
            Dim grp = TryCast(hit.Item, LayoutGroup)
            If grp IsNot Nothing AndAlso grp.BelnorexButtonVisible AndAlso HasBorder(grp) AndAlso e.Y < grp.ViewBounds.Y + 24 Then
                grp.Expanded = Not grp.Expanded
                Return
            End If
            If hit.Item IsNot Nothing Then hit.Item.RaiseClick()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim grp = TryCast(CalcHitInfo(e.Location).Item, LayoutGroup)
            If grp IsNot Nothing AndAlso grp.BelnorexOnDoubleClick AndAlso e.Y < grp.ViewBounds.Y + 24 Then grp.Expanded = Not grp.Expanded
        End Sub

        ''' <summary>The innermost shown item at the point (client coordinates).</summary>
        Public Function CalcHitInfo(hitPoint As Point) As BaseLayoutItemHitInfo
            ' Hit types here are only Item or None. The real CalcHitInfo also tells parts of an
            ' item apart, such as its text area or control area.
            Dim found As BaseLayoutItem = Nothing
            If fRoot IsNot Nothing Then found = HitItem(fRoot, hitPoint)
            Return New BaseLayoutItemHitInfo(found, If(found Is Nothing, LayoutItemHitTest.None, LayoutItemHitTest.Item), hitPoint)
        End Function

        Private Function HitItem(item As BaseLayoutItem, pt As Point) As BaseLayoutItem
            If Not item.Shown OrElse Not item.ViewBounds.Contains(pt) Then Return Nothing
            For Each c In item.Children()
                Dim h = HitItem(c, pt)
                If h IsNot Nothing Then Return h
            Next
            Return item
        End Function
#End Region

#Region "Saving the layout"
        ''' <summary>Writes each named item's place, size, caption and visibility (this stand-in's own XML).</summary>
        Public Sub SaveLayoutToStream(stream As Stream)
            Dim doc As New XElement("LayoutControl")
            For Each it In Items
                If String.IsNullOrEmpty(it.Name) Then Continue For
                Dim x As New XElement("Item", New XAttribute("Name", it.Name), New XAttribute("Parent", If(it.fParent?.Name, "")),
                    New XAttribute("Visibility", it.Visibility.ToString()), New XAttribute("Hidden", HiddenItems.Contains(it)),
                    New XAttribute("X", it.Location.X), New XAttribute("Y", it.Location.Y), New XAttribute("Width", it.Size.Width), New XAttribute("Height", it.Size.Height),
                    New XAttribute("Text", it.Text), New XAttribute("TextVisible", it.TextVisible))
                If TypeOf it Is LayoutGroup Then x.Add(New XAttribute("Expanded", DirectCast(it, LayoutGroup).Expanded))
                If TypeOf it Is TabbedGroup Then x.Add(New XAttribute("SelectedTabPageIndex", DirectCast(it, TabbedGroup).SelectedTabPageIndex))
                doc.Add(x)
            Next
            doc.Save(stream)
        End Sub

        Public Sub SaveLayoutToXml(path As String)
            Using fs = File.Create(path)
                SaveLayoutToStream(fs)
            End Using
        End Sub

        ''' <summary>Reads what SaveLayoutToStream wrote; a layout in another format is ignored.</summary>
        Public Sub RestoreLayoutFromStream(stream As Stream)
            Dim doc As XElement
            Try
                doc = XElement.Load(stream)
            Catch ex As Exception
                Return
            End Try
            If doc.Name <> "LayoutControl" Then Return
            Dim byName = Items.Where(Function(i) Not String.IsNullOrEmpty(i.Name)).GroupBy(Function(i) i.Name).ToDictionary(Function(g) g.Key, Function(g) g.First())
            BeginUpdate()
            Try
                For Each x In doc.Elements("Item")
                    Dim it As BaseLayoutItem = Nothing
                    If Not byName.TryGetValue(CStr(x.@Name), it) Then Continue For
                    Dim parentName = CStr(x.@Parent)
                    Dim newParent As BaseLayoutItem = Nothing
                    If parentName <> "" AndAlso byName.TryGetValue(parentName, newParent) AndAlso newParent IsNot it.fParent Then
                        If it.fParent IsNot Nothing Then it.fParent.RemoveChild(it)
                        If TypeOf newParent Is LayoutGroup Then DirectCast(newParent, LayoutGroup).Items.Add(it)
                        If TypeOf newParent Is TabbedGroup Then DirectCast(newParent, TabbedGroup).TabPages.Add(it)
                    End If
                    it.Visibility = CType([Enum].Parse(GetType(LayoutVisibility), x.@Visibility), LayoutVisibility)
                    If CBool(x.@Hidden) Then
                        If Not HiddenItems.Contains(it) Then HiddenItems.Add(it)
                    Else
                        HiddenItems.Remove(it)
                    End If
                    it.Location = New Point(CInt(x.@X), CInt(x.@Y))
                    it.Size = New Size(CInt(x.@Width), CInt(x.@Height))
                    it.Text = x.@Text
                    it.TextVisible = CBool(x.@TextVisible)
                    If x.@Expanded IsNot Nothing AndAlso TypeOf it Is LayoutGroup Then DirectCast(it, LayoutGroup).Expanded = CBool(x.@Expanded)
                    If x.@SelectedTabPageIndex IsNot Nothing AndAlso TypeOf it Is TabbedGroup Then DirectCast(it, TabbedGroup).SelectedTabPageIndex = CInt(x.@SelectedTabPageIndex)
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Public Sub RestoreLayoutFromXml(path As String)
            Using fs = File.OpenRead(path)
                RestoreLayoutFromStream(fs)
            End Using
        End Sub
#End Region
    End Class

End Namespace
