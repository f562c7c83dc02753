' Stand-in for DevExpress.Utils appearance settings: plain holders of the values the code sets, with Assign and simple drawing.
Imports System.Drawing.Drawing2D
Imports DevExpress.Utils.Drawing

Namespace DevExpress.Utils

    Public Class TextOptions
        Public Shared ReadOnly Property DefaultOptionsMultiLine As New TextOptions With {.WordWrap = WordWrap.Wrap}
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
        Public Property Trimming As Trimming
        Public Property HotkeyPrefix As HKeyPrefix

        Public Sub Assign(source As TextOptions)
            If source Is Nothing Then Return
            HAlignment = source.HAlignment : VAlignment = source.VAlignment : WordWrap = source.WordWrap
            Trimming = source.Trimming : HotkeyPrefix = source.HotkeyPrefix
        End Sub

        ''' <summary>The TextFormatFlags these options give for TextRenderer.</summary>
        Public Function GetTextFormatFlags() As TextFormatFlags
            Dim f = TextFormatFlags.Default
            Select Case HAlignment
                Case HorzAlignment.Center : f = f Or TextFormatFlags.HorizontalCenter
                Case HorzAlignment.Far : f = f Or TextFormatFlags.Right
            End Select
            Select Case VAlignment
                Case VertAlignment.Top : f = f Or TextFormatFlags.Top
                Case VertAlignment.Bottom : f = f Or TextFormatFlags.Bottom
                Case Else : f = f Or TextFormatFlags.VerticalCenter
            End Select
            If WordWrap = WordWrap.Wrap Then f = f Or TextFormatFlags.WordBreak Else f = f Or TextFormatFlags.SingleLine
            If Trimming = Trimming.EllipsisCharacter OrElse Trimming = Trimming.EllipsisWord Then f = f Or TextFormatFlags.EndEllipsis
            If Trimming = Trimming.EllipsisPath Then f = f Or TextFormatFlags.PathEllipsis
            Return f
        End Function
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseImage As Boolean
        Public Property UseImageAlign As Boolean

        Public Sub Assign(source As AppearanceOptions)
            If source Is Nothing Then Return
            UseFont = source.UseFont : UseForeColor = source.UseForeColor : UseBackColor = source.UseBackColor
            UseTextOptions = source.UseTextOptions : UseBorderColor = source.UseBorderColor
            UseImage = source.UseImage : UseImageAlign = source.UseImageAlign
        End Sub
    End Class

    ''' <summary>Colours, font, text options and image of one visual element.</summary>
    Public Class AppearanceObject
        Implements IDisposable

        Public Event Changed As EventHandler

        Private fFont As Font
        Private fForeColor As Color = Color.Empty
        Private fBackColor As Color = Color.Empty
        Private fBackColor2 As Color = Color.Empty
        Private fBorderColor As Color = Color.Empty
        Private fFontSizeDelta As Integer
        Private fFontStyleDelta As FontStyle
        Private fImage As Image

        Public Sub New()
        End Sub

        Public Sub New(parent As AppearanceObject)
            ParentAppearance = parent
        End Sub

        Public Property ParentAppearance As AppearanceObject
        Public ReadOnly Property TextOptions As New TextOptions
        Public ReadOnly Property Options As New AppearanceOptions
        Public Property GradientMode As LinearGradientMode
        Public Property ImageAlign As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Name As String

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property Font As Font
            Get
                Dim f = If(fFont, If(ParentAppearance IsNot Nothing, ParentAppearance.Font, Control.DefaultFont))
                If fFontSizeDelta = 0 AndAlso fFontStyleDelta = FontStyle.Regular Then Return f
                Return New Font(f.FontFamily, Math.Max(1.0F, f.Size + fFontSizeDelta), f.Style Or fFontStyleDelta)
            End Get
            Set(value As Font)
                fFont = value
                Options.UseFont = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public Property FontSizeDelta As Integer
            Get
                Return fFontSizeDelta
            End Get
            Set(value As Integer)
                fFontSizeDelta = value
                OnChanged()
            End Set
        End Property

        Public Property FontStyleDelta As FontStyle
            Get
                Return fFontStyleDelta
            End Get
            Set(value As FontStyle)
                fFontStyleDelta = value
                OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return fForeColor
            End Get
            Set(value As Color)
                fForeColor = value
                Options.UseForeColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return fBackColor
            End Get
            Set(value As Color)
                fBackColor = value
                Options.UseBackColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return fBackColor2
            End Get
            Set(value As Color)
                fBackColor2 = value
                OnChanged()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return fBorderColor
            End Get
            Set(value As Color)
                fBorderColor = value
                Options.UseBorderColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return fImage
            End Get
            Set(value As Image)
                fImage = value
                Options.UseImage = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public Function GetFont() As Font
            Return Font
        End Function

        Public Function GetForeColor() As Color
            If Not fForeColor.IsEmpty Then Return fForeColor
            If ParentAppearance IsNot Nothing Then Return ParentAppearance.GetForeColor()
            Return SystemColors.ControlText
        End Function

        Public Function GetBackColor() As Color
            If Not fBackColor.IsEmpty OrElse ParentAppearance Is Nothing Then Return fBackColor
            Return ParentAppearance.GetBackColor()
        End Function

        Public Function GetBackBrush(cache As GraphicsCache, bounds As Rectangle) As Brush
            Dim back = GetBackColor()
            If Not fBackColor2.IsEmpty AndAlso bounds.Width > 0 AndAlso bounds.Height > 0 Then Return New LinearGradientBrush(bounds, back, fBackColor2, GradientMode)
            Return New SolidBrush(If(back.IsEmpty, Color.Transparent, back))
        End Function

        Public Sub FillRectangle(cache As GraphicsCache, bounds As Rectangle)
            Using b = GetBackBrush(cache, bounds)
                cache.Graphics.FillRectangle(b, bounds)
            End Using
        End Sub

        Public Sub DrawBackground(cache As GraphicsCache, bounds As Rectangle)
            FillRectangle(cache, bounds)
        End Sub

        Public Sub DrawString(cache As GraphicsCache, text As String, bounds As Rectangle)
            TextRenderer.DrawText(cache.Graphics, text, Font, bounds, GetForeColor(), TextOptions.GetTextFormatFlags())
        End Sub

        Public Function CalcTextSize(g As Graphics, text As String, width As Integer) As SizeF
            Return TextRenderer.MeasureText(g, text, Font, New Size(If(width <= 0, Integer.MaxValue, width), Integer.MaxValue), TextOptions.GetTextFormatFlags())
        End Function

        Public Overridable Sub Assign(source As AppearanceObject)
            If source Is Nothing Then Return
            fFont = source.fFont
            fForeColor = source.fForeColor
            fBackColor = source.fBackColor
            fBackColor2 = source.fBackColor2
            fBorderColor = source.fBorderColor
            fFontSizeDelta = source.fFontSizeDelta
            fFontStyleDelta = source.fFontStyleDelta
            fImage = source.fImage
            GradientMode = source.GradientMode
            ImageAlign = source.ImageAlign
            TextOptions.Assign(source.TextOptions)
            Options.Assign(source.Options)
            OnChanged()
        End Sub

        Public Sub Reset()
            Assign(New AppearanceObject)
        End Sub

        Public Function Clone() As Object
            Dim a = DirectCast(Activator.CreateInstance(Me.GetType()), AppearanceObject)
            a.Assign(Me)
            Return a
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class AppearanceObjectEx
        Inherits AppearanceObject
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    ''' <summary>Default colours, font and alignment that an appearance starts from.</summary>
    Public Class AppearanceDefault
        Public Sub New()
        End Sub
        Public Sub New(foreColor As Color)
            Me.ForeColor = foreColor
        End Sub
        Public Sub New(foreColor As Color, backColor As Color)
            Me.ForeColor = foreColor : Me.BackColor = backColor
        End Sub
        Public Sub New(foreColor As Color, backColor As Color, hAlignment As HorzAlignment)
            Me.New(foreColor, backColor)
            Me.HAlignment = hAlignment
        End Sub
        Public Property ForeColor As Color
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property Font As Font
        Public Property HAlignment As HorzAlignment
    End Class

End Namespace
