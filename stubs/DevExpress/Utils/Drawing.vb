' Stand-in for DevExpress.Utils.Drawing, .Text, .Text.Internal, .Controls, .Layout and .Win: drawing helpers on System.Drawing and small shared types.
Imports System.Text.RegularExpressions

Namespace DevExpress.Utils.Drawing

    Public Enum ObjectState
        Normal = 0
        Hot = 1
        Pressed = 2
        Disabled = 4
        Selected = 8
    End Enum

    Public Enum ProgressAnimationMode
        [Default] = 0
        Cycle
        PingPong
    End Enum

    ''' <summary>Painting helpers around one Graphics, with cached brushes.</summary>
    Public Class GraphicsCache
        Implements IDisposable

        Private ReadOnly fBrushes As New Dictionary(Of Color, SolidBrush)
        Private ReadOnly fPens As New Dictionary(Of KeyValuePair(Of Color, Integer), Pen)

        Public Sub New(g As Graphics)
            Graphics = g
            Paint = New GraphicsPaint
        End Sub
        Public Sub New(e As PaintEventArgs)
            Me.New(e.Graphics)
        End Sub

        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Paint As GraphicsPaint

        Public Function GetSolidBrush(color As Color) As Brush
            Dim b As SolidBrush = Nothing
            If Not fBrushes.TryGetValue(color, b) Then b = New SolidBrush(color) : fBrushes(color) = b
            Return b
        End Function
        Public Function GetPen(color As Color) As Pen
            Return GetPen(color, 1)
        End Function
        Public Function GetPen(color As Color, width As Integer) As Pen
            Dim key As New KeyValuePair(Of Color, Integer)(color, width)
            Dim p As Pen = Nothing
            If Not fPens.TryGetValue(key, p) Then p = New Pen(color, width) : fPens(key) = p
            Return p
        End Function
        Public Function GetFont(font As Font, style As FontStyle) As Font
            Return New Font(font, style)
        End Function
        Public Sub FillRectangle(brush As Brush, r As Rectangle)
            Graphics.FillRectangle(brush, r)
        End Sub
        Public Sub FillRectangle(color As Color, r As Rectangle)
            Graphics.FillRectangle(GetSolidBrush(color), r)
        End Sub
        Public Sub DrawRectangle(pen As Pen, r As Rectangle)
            Graphics.DrawRectangle(pen, r)
        End Sub
        Public Sub DrawLine(pen As Pen, p1 As Point, p2 As Point)
            Graphics.DrawLine(pen, p1, p2)
        End Sub
        Public Sub DrawImage(image As Image, r As Rectangle)
            If image IsNot Nothing Then Graphics.DrawImage(image, r)
        End Sub
        Public Sub DrawImage(image As Image, x As Integer, y As Integer, width As Integer, height As Integer)
            If image IsNot Nothing Then Graphics.DrawImage(image, x, y, width, height)
        End Sub
        Public Sub DrawImage(image As Image, p As Point)
            If image IsNot Nothing Then Graphics.DrawImage(image, p)
        End Sub
        Public Sub DrawImageUnscaled(image As Image, r As Rectangle)
            If image IsNot Nothing Then Graphics.DrawImageUnscaled(image, r)
        End Sub
        Public Sub DrawImageUnscaled(image As Image, p As Point)
            If image IsNot Nothing Then Graphics.DrawImageUnscaled(image, p)
        End Sub
        Public Sub DrawString(s As String, font As Font, brush As Brush, r As Rectangle)
            Graphics.DrawString(s, font, brush, r)
        End Sub
        Public Sub DrawString(s As String, font As Font, brush As Brush, r As RectangleF)
            DrawString(s, font, brush, Rectangle.Round(r))
        End Sub

        Public Sub DrawString(s As String, font As Font, brush As Brush, r As Rectangle, format As StringFormat)
            Graphics.DrawString(s, font, brush, r, format)
        End Sub
        Public Sub DrawString(s As String, font As Font, brush As Brush, r As RectangleF, format As StringFormat)
            Graphics.DrawString(s, font, brush, r, format)
        End Sub
        Public Sub DrawString(s As String, font As Font, color As Color, r As Rectangle)
            TextRenderer.DrawText(Graphics, s, font, r, color)
        End Sub
        Public Function CalcTextSize(s As String, font As Font) As SizeF
            Return Graphics.MeasureString(s, font)
        End Function
        Public Function CalcTextSize(s As String, font As Font, format As StringFormat, maxWidth As Integer) As SizeF
            Return Graphics.MeasureString(s, font, maxWidth, format)
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each b In fBrushes.Values : b.Dispose() : Next
            fBrushes.Clear()
            For Each p In fPens.Values : p.Dispose() : Next
            fPens.Clear()
        End Sub
    End Class

    Public Class GraphicsPaint
        Public Sub FillRectangle(cache As GraphicsCache, appearance As AppearanceObject, bounds As Rectangle)
            appearance?.FillRectangle(cache, bounds)
        End Sub
        Public Sub DrawString(cache As GraphicsCache, text As String, font As Font, brush As Brush, bounds As Rectangle, format As StringFormat)
            cache.Graphics.DrawString(text, font, brush, bounds, format)
        End Sub
        ''' <summary>Draws image number index of an ImageList, ImageCollection or Image list.</summary>
        Public Sub DrawImage(cache As GraphicsCache, images As Object, index As Integer, r As Rectangle, enabled As Boolean)
            Dim img As Image = Nothing
            If TypeOf images Is ImageList Then
                Dim il = DirectCast(images, ImageList)
                If index >= 0 AndAlso index < il.Images.Count Then img = il.Images(index)
            ElseIf TypeOf images Is ImageCollection Then
                img = DirectCast(images, ImageCollection).Images(index)
            ElseIf TypeOf images Is SvgImageCollection Then
                img = DirectCast(images, SvgImageCollection).GetImage(index)
            ElseIf TypeOf images Is IList Then
                Dim l = DirectCast(images, IList)
                If index >= 0 AndAlso index < l.Count Then img = TryCast(l(index), Image)
            End If
            If img Is Nothing Then Return
            If enabled Then cache.Graphics.DrawImage(img, r) Else ControlPaint.DrawImageDisabled(cache.Graphics, img, r.X, r.Y, Color.Transparent)
        End Sub
    End Class

    ''' <summary>A shared measuring Graphics (AddGraphics/ReleaseGraphics pair around its use).</summary>
    Public Class GraphicsInfo
        Public Shared ReadOnly Property [Default] As New GraphicsInfo
        Private fBitmap As Bitmap
        Private fGraphics As Graphics
        Private fCount As Integer

        Public ReadOnly Property Graphics As Graphics
            Get
                If fGraphics Is Nothing Then AddGraphics(Nothing) : fCount -= 1
                Return fGraphics
            End Get
        End Property
        Public ReadOnly Property Cache As GraphicsCache
            Get
                Return New GraphicsCache(Graphics)
            End Get
        End Property
        Public Function AddGraphics(g As Graphics) As Graphics
            Return AddGraphics(g, Nothing)
        End Function
        Public Function AddGraphics(g As Graphics, control As Control) As Graphics
            fCount += 1
            If g IsNot Nothing Then fGraphics = g
            If fGraphics Is Nothing Then
                fBitmap = New Bitmap(1, 1)
                fGraphics = Graphics.FromImage(fBitmap)
            End If
            Return fGraphics
        End Function
        Public Sub ReleaseGraphics()
            fCount = Math.Max(0, fCount - 1)
        End Sub
    End Class

    Public Class ObjectInfoArgs
        Public Sub New()
        End Sub
        Public Sub New(cache As GraphicsCache)
            Me.Cache = cache
        End Sub
        Public Property Cache As GraphicsCache
        Public Property Bounds As Rectangle
        Public Property State As ObjectState
        Public ReadOnly Property Paint As New GraphicsPaint
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache?.Graphics
            End Get
        End Property
    End Class

    Public Class StyleObjectInfoArgs
        Inherits ObjectInfoArgs
        Public Sub New()
        End Sub
        Public Sub New(cache As GraphicsCache)
            MyBase.New(cache)
        End Sub
        Public Property Appearance As AppearanceObject = New AppearanceObject
    End Class

    ''' <summary>Arguments for drawing a check box.</summary>
    Public Class CheckObjectInfoArgs
        Inherits StyleObjectInfoArgs
        Public Property CheckState As CheckState
        Public Property GlyphRect As Rectangle
    End Class

    Public Class ObjectPainter
        Public Overridable Sub DrawObject(e As ObjectInfoArgs)
        End Sub
        Public Shared Sub DrawObject(cache As GraphicsCache, painter As ObjectPainter, e As ObjectInfoArgs)
            If painter Is Nothing OrElse e Is Nothing Then Return
            Dim old = e.Cache
            e.Cache = cache
            Try
                painter.DrawObject(e)
            Finally
                e.Cache = old
            End Try
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Text.Internal
    ''' <summary>One run of laid-out text; Link is the href of an &lt;href&gt; run.</summary>
    Public Class StringBlock
        Public Property Text As String
        Public Property Link As String
        Public Property Bounds As Rectangle
    End Class
End Namespace

Namespace DevExpress.Utils.Text
    ''' <summary>Laid-out (HTML-formatted) text: one block per word run, with links.</summary>
    Public Class StringInfo
        Private blockBounds As New List(Of Rectangle)
        Private ReadOnly fBlocks As New List(Of Internal.StringBlock)

        Public ReadOnly Property Blocks As List(Of Internal.StringBlock)
            Get
                Return fBlocks
            End Get
        End Property
        Public Property Bounds As Rectangle
        Public Property Text As String

        Friend Sub AddBlock(b As Internal.StringBlock)
            fBlocks.Add(b)
            blockBounds.Add(b.Bounds)
        End Sub

        Public Function GetLinkByPoint(p As Point) As Internal.StringBlock
            Return fBlocks.FirstOrDefault(Function(b) b.Link IsNot Nothing AndAlso b.Bounds.Contains(p))
        End Function
    End Class

    ''' <summary>Lays out text with simple HTML tags (b, i, br, href) into blocks.</summary>
    Public Class StringPainter
        Public Shared ReadOnly Property [Default] As New StringPainter

        Public Function Calculate(g As Graphics, appearance As AppearanceObject, options As TextOptions, text As String, bounds As Rectangle) As StringInfo
            Dim info As New StringInfo With {.Text = text, .Bounds = bounds}
            Dim font = If(appearance?.Font, Control.DefaultFont)
            Dim x = bounds.X, y = bounds.Y, lineH = CInt(Math.Ceiling(font.GetHeight(g)))
            Dim link As String = Nothing
            Dim maxW = If(bounds.Width <= 0, Integer.MaxValue, bounds.Width)
            For Each m As Match In Regex.Matches(If(text, String.Empty), "<(/?)(\w+)(?:\s*=\s*([^>]*))?>|[^<\s]+|\s+")
                If m.Value.StartsWith("<") Then
                    ' Only br and href change the layout here; b, i and every other tag are
                    ' matched and then skipped, so no run is drawn bold or italic, whereas
                    ' DevExpress HTML text formatting applies bold and italic.
                    Dim tag = m.Groups(2).Value.ToLowerInvariant()
                    If tag = "br" Then x = bounds.X : y += lineH
                    If tag = "href" Then link = If(m.Groups(1).Value = "/", Nothing, m.Groups(3).Value.Trim(""""c))
                    Continue For
                End If
                Dim w = CInt(Math.Ceiling(g.MeasureString(m.Value, font).Width))
                If x + w > bounds.X + maxW AndAlso x > bounds.X Then x = bounds.X : y += lineH
                If m.Value.Trim() <> String.Empty Then info.AddBlock(New Internal.StringBlock With {.Text = m.Value, .Link = link, .Bounds = New Rectangle(x, y, w, lineH)})
                x += w
            Next
            Return info
        End Function
    End Class
End Namespace

Namespace DevExpress.Utils.Controls
    ''' <summary>A control that tells a layout its size limits.</summary>
    Public Interface IXtraResizableControl
        Event Changed As EventHandler
        ReadOnly Property IsCaptionVisible As Boolean
        ReadOnly Property MinSize As Size
        ReadOnly Property MaxSize As Size
    End Interface
End Namespace

Namespace DevExpress.Utils.Layout
    Public Enum StackPanelLayoutDirection
        LeftToRight = 0
        TopDown
        RightToLeft
        BottomUp
    End Enum

    ''' <summary>A panel that stacks its controls (a FlowLayoutPanel).</summary>
    Public Class StackPanel
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Private fDirection As StackPanelLayoutDirection

        Public Property LayoutDirection As StackPanelLayoutDirection
            Get
                Return fDirection
            End Get
            Set(value As StackPanelLayoutDirection)
                fDirection = value
                ' WrapContents is inherited from FlowLayoutPanel and stays True, so in this stub
                ' the controls wrap onto a new row or column when they run out of space, which the
                ' DevExpress StackPanel does not do because it keeps them in a single line.
                FlowDirection = CType(value, FlowDirection)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils.Win
    Public Enum PopupToolWindowAnchor
        [Default] = 0
        Manual
        TopLeft
        TopRight
        BottomLeft
        BottomRight
        Left
        Right
        Top
        Bottom
        Center
    End Enum

    Public Enum PopupToolWindowAnimation
        Slide = 0
        Fade
        None
    End Enum

    ''' <summary>A control that owns a popup window.</summary>
    Public Interface IPopupControl
        ReadOnly Property PopupWindow As DevExpress.XtraEditors.Popup.PopupContainerForm
    End Interface
End Namespace
