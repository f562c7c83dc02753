' Stand-in for DevExpress.XtraEditors base controls on System.Windows.Forms.
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    Public Class BaseControl
        Inherits Control
    End Class

    Public Class BaseStyleControl
        Inherits BaseControl

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AddHandler Appearance.Changed, Sub() Invalidate()
        End Sub
    End Class

    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    ''' <summary>A label that paints its text; with AllowHtmlString the formatting tags are dropped.</summary>
    Public Class LabelControl
        Inherits BaseStyleControl

        Public Property AllowHtmlString As Boolean
        Public Property AutoSizeMode As LabelAutoSizeMode

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
            TabStop = False
        End Sub

        Protected ReadOnly Property DisplayText As String
            Get
                If AllowHtmlString Then Return System.Text.RegularExpressions.Regex.Replace(Text.Replace("<br>", vbCrLf), "<[^>]*>", "")
                Return Text
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If AutoSizeMode <> LabelAutoSizeMode.None Then Size = GetPreferredSize(Size)
            Invalidate()
        End Sub

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim wrap = If(AutoSizeMode = LabelAutoSizeMode.Vertical, Math.Max(Width, 1), Integer.MaxValue)
            Dim measured = TextRenderer.MeasureText(DisplayText, Appearance.Font, New Size(wrap, Integer.MaxValue), TextFormatFlags.WordBreak)
            Return If(AutoSizeMode = LabelAutoSizeMode.Vertical, New Size(Width, measured.Height), measured)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim flags = TextFormatFlags.WordBreak
            Select Case Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center : flags = flags Or TextFormatFlags.HorizontalCenter
                Case HorzAlignment.Far : flags = flags Or TextFormatFlags.Right
            End Select
            TextRenderer.DrawText(e.Graphics, DisplayText, Appearance.Font, ClientRectangle,
                                  If(Appearance.ForeColor.IsEmpty, ForeColor, Appearance.ForeColor), flags)
        End Sub
    End Class

    Public Class BaseButton
        Inherits Button
    End Class

    Public Class SimpleButton
        Inherits BaseButton
    End Class

End Namespace
