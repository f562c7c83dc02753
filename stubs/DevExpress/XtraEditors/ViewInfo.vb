' Stand-in for DevExpress.XtraEditors.ViewInfo and .Drawing: view infos report the editor's real layout; painters draw plainly.
Imports System.Windows.Forms.VisualStyles
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.ViewInfo

    Public Enum EditHitTest
        None = 0
        Button
        MaskBox
        Glyph
        Image
        Text
    End Enum

    Public Class EditHitInfo
        Public Sub New()
        End Sub
        Public Sub New(hitTest As EditHitTest, hitObject As Object)
            Me.HitTest = hitTest : Me.HitObject = hitObject
        End Sub
        Public Property HitTest As EditHitTest
        Public Property HitObject As Object
        Public Property HitPoint As Point
    End Class

    ''' <summary>Layout of an editor: bounds, value, appearance.</summary>
    Public Class BaseEditViewInfo
        Implements IDisposable

        Private fEditValue As Object

        Public Sub New(item As RepositoryItem)
            Me.Item = item
            Appearance = New AppearanceObject
            If item IsNot Nothing Then Appearance.Assign(item.Appearance)
        End Sub

        Public ReadOnly Property Item As RepositoryItem
        Public Property OwnerEdit As BaseEdit
        Public Property Bounds As Rectangle
        Public Property Appearance As AppearanceObject
        ''' <summary>
        ''' Gives back the Appearance object itself in this stub, so a change to either shows in
        ''' both; in DevExpress the paint appearance is a separate object that the view info
        ''' calculates for painting.
        ''' </summary>
        Public ReadOnly Property PaintAppearance As AppearanceObject
            Get
                Return Appearance
            End Get
        End Property
        Public Property Focused As Boolean
        Public Property State As ObjectState

        Public Property ClientRect As Rectangle

        Public Property EditValue As Object
            Get
                Return fEditValue
            End Get
            Set(value As Object)
                fEditValue = value
                OnEditValueChanged()
            End Set
        End Property

        Public ReadOnly Property DisplayText As String
            Get
                Return If(Item Is Nothing, Convert.ToString(EditValue), Item.GetDisplayText(EditValue))
            End Get
        End Property

        Protected Overridable Sub OnEditValueChanged()
        End Sub

        Protected Overridable Sub OnBeginPaint()
        End Sub

        Friend Sub BeginPaint()
            OnBeginPaint()
        End Sub

        Public Overridable Sub CalcViewInfo(g As Graphics)
            ClientRect = Bounds
        End Sub

        Public Sub CalcViewInfo(g As Graphics, buttons As MouseButtons, mousePosition As Point, bounds As Rectangle)
            Me.Bounds = bounds
            CalcViewInfo(g)
        End Sub

        Public Overridable Function CalcBestFit(g As Graphics) As Size
            Dim s = TextRenderer.MeasureText(If(DisplayText, String.Empty), Appearance.Font)
            Return New Size(s.Width + 6, Math.Max(20, s.Height + 6))
        End Function

        Public Overridable Function CalcHitInfo(p As Point) As EditHitInfo
            Return New EditHitInfo(If(Bounds.Contains(p), EditHitTest.Text, EditHitTest.None), Nothing) With {.HitPoint = p}
        End Function

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TextEditViewInfo
        Inherits BaseEditViewInfo
        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub
        Public Property MaskBoxRect As Rectangle
    End Class

    Public Class EditorButtonObjectCollection
        Inherits List(Of EditorButtonObjectInfoArgs)
        Private fCache As GraphicsCache
        Public Sub SetCache(cache As GraphicsCache)
            fCache = cache
            For Each a In Me : a.Cache = cache : Next
        End Sub
        Public ReadOnly Property Cache As GraphicsCache
            Get
                Return fCache
            End Get
        End Property
        Public Function FindButton(button As EditorButton) As EditorButtonObjectInfoArgs
            Return Me.FirstOrDefault(Function(a) a.Button Is button)
        End Function
    End Class

    ''' <summary>Layout of a button editor: the left and right buttons with their bounds (taken from the editor when it exists).</summary>
    Public Class ButtonEditViewInfo
        Inherits TextEditViewInfo

        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub

        Public Shadows ReadOnly Property Item As RepositoryItemButtonEdit
            Get
                Return TryCast(MyBase.Item, RepositoryItemButtonEdit)
            End Get
        End Property

        Public ReadOnly Property LeftButtons As New EditorButtonObjectCollection
        Public ReadOnly Property RightButtons As New EditorButtonObjectCollection

        ''' <summary>Layout arguments for placing buttons inside a rectangle.</summary>
        Public Class CalcButtonsRectsArgs
            Public Property ClientRect As Rectangle
            Public Property UseAutoFit As Boolean = True
            Public Property ViewInfo As ButtonEditViewInfo

            ''' <summary>Places the right buttons from the right edge and the left ones from the left; ClientRect keeps the rest.</summary>
            Public Sub Calc()
                If ViewInfo Is Nothing Then Return
                Dim r = ClientRect
                For Each a In ViewInfo.RightButtons
                    Dim w = ButtonWidth(a, r.Height)
                    a.Bounds = New Rectangle(r.Right - w, r.Y, w, r.Height)
                    r.Width -= w
                Next
                For Each a In ViewInfo.LeftButtons
                    Dim w = ButtonWidth(a, r.Height)
                    a.Bounds = New Rectangle(r.X, r.Y, w, r.Height)
                    r.X += w : r.Width -= w
                Next
                ClientRect = r
            End Sub

            Private Function ButtonWidth(a As EditorButtonObjectInfoArgs, height As Integer) As Integer
                If a.Button.Width > 0 Then Return a.Button.Width
                ' Any button without an explicit width gets its size from the stub painter's fixed
                ' 18-pixel minimum rather than from the skin, as DevExpress would use.
                Return EditorButtonPainter.CalcObjectMinBounds(a).Width
            End Function
        End Class

        Protected Overridable Function CreateCalcButtonsRectsArgs(bounds As Rectangle) As CalcButtonsRectsArgs
            Return New CalcButtonsRectsArgs With {.ClientRect = bounds, .ViewInfo = Me}
        End Function

        Protected Overridable Function CalcButtonState(info As EditorButtonObjectInfoArgs, index As Integer) As Boolean
            Dim old = info.State
            info.State = If(info.Button.Enabled, ObjectState.Normal, ObjectState.Disabled)
            Return old <> info.State
        End Function

        ''' <summary>Builds the button lists and places them; returns the text area.</summary>
        Protected Overridable Function CalcButtons(cache As GraphicsCache) As Rectangle
            LeftButtons.Clear() : RightButtons.Clear()
            If Item Is Nothing Then Return ClientRect
            For Each b In Item.Buttons
                If Not b.Visible Then Continue For
                Dim a As New EditorButtonObjectInfoArgs(b, PaintAppearance) With {.Cache = cache}
                If b.IsLeft Then LeftButtons.Add(a) Else RightButtons.Add(a)
            Next
            Dim i = 0
            For Each a In LeftButtons.Concat(RightButtons)
                CalcButtonState(a, i) : i += 1
            Next
            Dim args = CreateCalcButtonsRectsArgs(ClientRect)
            args.Calc()
            Dim edit = TryCast(OwnerEdit, ButtonEdit)
            If edit IsNot Nothing Then
                For Each a In LeftButtons.Concat(RightButtons)
                    Dim r = edit.GetButtonBounds(a.Button)
                    If Not r.IsEmpty Then a.Bounds = r
                Next
            End If
            Return args.ClientRect
        End Function

        Public Overrides Sub CalcViewInfo(g As Graphics)
            MyBase.CalcViewInfo(g)
            Using cache As New GraphicsCache(g)
                ClientRect = CalcButtons(cache)
            End Using
        End Sub

        Public Function ButtonInfoByButton(button As EditorButton) As EditorButtonObjectInfoArgs
            If LeftButtons.Count + RightButtons.Count = 0 Then
                If Bounds.IsEmpty AndAlso OwnerEdit IsNot Nothing Then Bounds = OwnerEdit.ClientRectangle
                CalcViewInfo(DevExpress.Utils.Drawing.GraphicsInfo.Default.Graphics)
            End If
            Return If(RightButtons.FindButton(button), LeftButtons.FindButton(button))
        End Function

        Public Overrides Function CalcHitInfo(p As Point) As EditHitInfo
            Dim a = LeftButtons.Concat(RightButtons).FirstOrDefault(Function(x) x.Bounds.Contains(p))
            If a IsNot Nothing Then Return New EditHitInfo(EditHitTest.Button, a.Button) With {.HitPoint = p}
            Return MyBase.CalcHitInfo(p)
        End Function

        Public Overrides Function CalcBestFit(g As Graphics) As Size
            Dim s = MyBase.CalcBestFit(g)
            For Each b In Item.Buttons.Where(Function(x) x.Visible)
                ' Adds a fixed 20 pixels for each visible button that has no width of its own,
                ' where DevExpress measures the button through its painter.
                s.Width += If(b.Width > 0, b.Width, 20)
            Next
            Return s
        End Function
    End Class

    Public Class LookUpEditViewInfo
        Inherits ButtonEditViewInfo
        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub
    End Class

    Public Class PopupContainerEditViewInfo
        Inherits ButtonEditViewInfo
        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub
    End Class

    Public Class SearchControlViewInfo
        Inherits ButtonEditViewInfo
        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub
    End Class

    ''' <summary>Layout of a check box: glyph and caption.</summary>
    Public Class CheckEditViewInfo
        Inherits BaseEditViewInfo
        Public Sub New(item As RepositoryItem)
            MyBase.New(item)
        End Sub
        Public Shadows ReadOnly Property Item As RepositoryItemCheckEdit
            Get
                Return TryCast(MyBase.Item, RepositoryItemCheckEdit)
            End Get
        End Property
        Public ReadOnly Property CheckState As CheckState
            Get
                Return If(Item Is Nothing, If(TypeOf EditValue Is Boolean AndAlso CBool(EditValue), CheckState.Checked, CheckState.Unchecked), Item.GetCheckState(EditValue))
            End Get
        End Property
        Public Property GlyphRect As Rectangle
        Public Overrides Sub CalcViewInfo(g As Graphics)
            MyBase.CalcViewInfo(g)
            Dim s = CheckBoxRenderer.GetGlyphSize(g, CheckBoxState.UncheckedNormal)
            GlyphRect = New Rectangle(Bounds.X + (If(String.IsNullOrEmpty(Item?.Caption), (Bounds.Width - s.Width) \ 2, 2)), Bounds.Y + (Bounds.Height - s.Height) \ 2, s.Width, s.Height)
        End Sub
        Public Overrides Function CalcBestFit(g As Graphics) As Size
            Dim s = CheckBoxRenderer.GetGlyphSize(g, CheckBoxState.UncheckedNormal)
            Dim caption = If(Item?.Caption, String.Empty)
            If caption = String.Empty Then Return New Size(s.Width + 2, s.Height + 2)
            Dim t = TextRenderer.MeasureText(caption, Appearance.Font)
            Return New Size(s.Width + t.Width + 8, Math.Max(s.Height, t.Height) + 4)
        End Function
    End Class

    ''' <summary>Layout of a styled control (label, panel, filter control).</summary>
    Public Class BaseStyleControlViewInfo
        Implements IDisposable
        Public Sub New()
        End Sub
        Public Sub New(owner As Object)
            OwnerControl = owner
        End Sub
        Public Property OwnerControl As Object
        Public Property Bounds As Rectangle
        Public Property Appearance As New AppearanceObject
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Layout of a label's (HTML-formatted) text.</summary>
    Public Class LabelControlViewInfo
        Inherits BaseStyleControlViewInfo
        Public Sub New(owner As LabelControl)
            MyBase.New(owner)
        End Sub
        Protected ReadOnly Property StringInfo As DevExpress.Utils.Text.StringInfo
            Get
                Dim l = DirectCast(OwnerControl, LabelControl)
                Using g = l.CreateGraphics()
                    Return DevExpress.Utils.Text.StringPainter.Default.Calculate(g, l.Appearance, l.Appearance.TextOptions, l.Text, l.ClientRectangle)
                End Using
            End Get
        End Property
    End Class

    Public Class ListBoxControlContextButtonCustomizeEventArgs
        Inherits EventArgs
        Public Sub New(contextItem As ContextButton, item As Object, index As Integer)
            Me.ContextItem = contextItem : Me.Item = item : Me.Index = index
        End Sub
        Public ReadOnly Property ContextItem As ContextButton
        Public ReadOnly Property Item As Object
        Public ReadOnly Property Index As Integer
    End Class
    Public Delegate Sub ListBoxControlContextButtonCustomizeEventHandler(sender As Object, e As ListBoxControlContextButtonCustomizeEventArgs)

End Namespace

Namespace DevExpress.XtraEditors.Drawing

    Public Class ControlGraphicsInfoArgs
        Public Sub New(viewInfo As DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo, cache As GraphicsCache, bounds As Rectangle)
            Me.ViewInfo = viewInfo : Me.Cache = cache : Me.Bounds = bounds
        End Sub
        Public ReadOnly Property ViewInfo As DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo
        Public ReadOnly Property Cache As GraphicsCache
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache.Graphics
            End Get
        End Property
    End Class

    ''' <summary>Drawing arguments of one editor button.</summary>
    Public Class EditorButtonObjectInfoArgs
        Inherits StyleObjectInfoArgs
        Public Sub New(button As EditorButton, appearance As AppearanceObject)
            Me.Button = button
            If appearance IsNot Nothing Then Me.Appearance = appearance
        End Sub
        Public Sub New(cache As GraphicsCache, button As EditorButton, appearance As AppearanceObject)
            Me.New(button, appearance)
            Me.Cache = cache
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class

    Public Class EditorButtonPainter
        Inherits ObjectPainter
        ''' <summary>The smallest bounds that show the button's glyph, caption or image.</summary>
        Public Shared Function CalcObjectMinBounds(e As EditorButtonObjectInfoArgs) As Rectangle
            Dim b = e.Button
            Dim img = b.ImageOptions.GetImage()
            Dim w = If(img IsNot Nothing, img.Width + 6, 0)
            Dim text = b.GetDisplayText()
            If text <> String.Empty Then w += TextRenderer.MeasureText(text, If(e.Appearance?.Font, Control.DefaultFont)).Width + 4
            ' The minimum height is always 18 and the width at least 18 in this stub, whatever the
            ' skin, unlike DevExpress, where the skin's button metrics decide these bounds.
            Return New Rectangle(0, 0, Math.Max(18, w), 18)
        End Function
        Public Overrides Sub DrawObject(e As ObjectInfoArgs)
            Dim a = TryCast(e, EditorButtonObjectInfoArgs)
            If a Is Nothing Then Return
            ' Draws a standard Windows push button with only a normal or disabled state, so skins,
            ' hot and pressed looks and the button's image are ignored here, unlike the DevExpress
            ' editor button painter.
            ButtonRenderer.DrawButton(e.Graphics, e.Bounds, a.Button.GetDisplayText(), If(a.Appearance?.Font, Control.DefaultFont), False, If(e.State = ObjectState.Disabled, PushButtonState.Disabled, PushButtonState.Normal))
        End Sub
    End Class

    ''' <summary>Draws an editor from its view info.</summary>
    Public Class BaseEditPainter
        Public Sub Draw(info As ControlGraphicsInfoArgs)
            info.ViewInfo?.BeginPaint()
            DrawContent(info)
        End Sub
        Protected Overridable Sub DrawContent(info As ControlGraphicsInfoArgs)
            Dim back = info.ViewInfo.Appearance.GetBackColor()
            If Not back.IsEmpty Then info.Graphics.FillRectangle(info.Cache.GetSolidBrush(back), info.Bounds)
        End Sub
    End Class

    Public Class TextEditPainter
        Inherits BaseEditPainter
        Protected Overrides Sub DrawContent(info As ControlGraphicsInfoArgs)
            MyBase.DrawContent(info)
            Dim vi = info.ViewInfo
            TextRenderer.DrawText(info.Graphics, vi.DisplayText, vi.Appearance.Font, If(vi.ClientRect.IsEmpty, info.Bounds, vi.ClientRect), vi.Appearance.GetForeColor(), vi.Appearance.TextOptions.GetTextFormatFlags())
        End Sub
    End Class

    Public Class ButtonEditPainter
        Inherits TextEditPainter
        Protected Overrides Sub DrawContent(info As ControlGraphicsInfoArgs)
            MyBase.DrawContent(info)
            Dim vi = TryCast(info.ViewInfo, DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo)
            If vi Is Nothing Then Return
            Dim p As New EditorButtonPainter
            For Each a In vi.LeftButtons.Concat(vi.RightButtons)
                ObjectPainter.DrawObject(info.Cache, p, a)
            Next
        End Sub
    End Class

    ''' <summary>Draws a check box glyph and caption.</summary>
    Public Class CheckEditPainter
        Inherits BaseEditPainter
        Protected Overrides Sub DrawContent(info As ControlGraphicsInfoArgs)
            MyBase.DrawContent(info)
            Dim vi = TryCast(info.ViewInfo, DevExpress.XtraEditors.ViewInfo.CheckEditViewInfo)
            If vi Is Nothing Then Return
            If vi.GlyphRect.IsEmpty Then vi.CalcViewInfo(info.Graphics)
            Dim st = If(vi.CheckState = CheckState.Checked, CheckBoxState.CheckedNormal, If(vi.CheckState = CheckState.Indeterminate, CheckBoxState.MixedNormal, CheckBoxState.UncheckedNormal))
            If vi.State = ObjectState.Disabled Then st = If(vi.CheckState = CheckState.Checked, CheckBoxState.CheckedDisabled, CheckBoxState.UncheckedDisabled)
            ' Only the check glyph is drawn here, with the Windows check box renderer; the caption
            ' is not painted, unlike the DevExpress check editor, which also draws its caption
            ' text beside the glyph.
            CheckBoxRenderer.DrawCheckBox(info.Graphics, vi.GlyphRect.Location, st)
        End Sub
    End Class

End Namespace
