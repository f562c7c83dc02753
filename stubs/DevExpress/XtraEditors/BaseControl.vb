' Stand-in for DevExpress.XtraEditors base controls on System.Windows.Forms: labels, buttons, panels, group boxes, splitters.
Imports System.Windows.Forms.VisualStyles
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.ViewInfo

Namespace DevExpress.XtraEditors

    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
        DefaultDown = 4
    End Enum
    Public Enum LabelLineOrientation
        [Default] = 0
        Horizontal
        Vertical
    End Enum
    Public Enum ImageLocation
        [Default] = 0
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum
    Public Enum ImageAlignToText
        None = 0
        LeftTop
        LeftCenter
        LeftBottom
        RightTop
        RightCenter
        RightBottom
        TopLeft
        TopCenter
        TopRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum
    Public Enum PopupWidthMode
        [Default] = 0
        UseEditorWidth
        ContentWidth
    End Enum
    Public Enum PopupCloseMode
        Normal = 0
        Immediate
        Cancel
        CloseUpKey
        ButtonClick
    End Enum
    Public Enum SplitCollapsePanel
        None = 0
        Panel1
        Panel2
    End Enum
    Public Enum SplitPanelVisibility
        Both = 0
        Panel1
        Panel2
    End Enum
    Public Enum VistaCalendarInitialViewStyle
        MonthView = 0
        YearView
        YearsGroupView
        CenturyView
    End Enum
    Public Enum VistaCalendarViewStyle
        [Default] = 0
        MonthView = 1
        YearView = 2
        YearsGroupView = 4
        CenturyView = 8
        All = 15
    End Enum
    Public Enum CheckMode
        Multiple = 0
        [Single]
    End Enum
    Public Enum FormatCondition
        None = 0
        Equal
        NotEqual
        Between
        NotBetween
        Less
        Greater
        GreaterOrEqual
        LessOrEqual
        Expression
    End Enum
    Public Enum MessageBeepSound
        None = -1
        [Default] = 0
        Information = 64
        Warning = 48
        [Error] = 16
        Question = 32
    End Enum
    Public Enum TileItemContentAlignment
        [Default] = 0
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
        Manual
    End Enum
    Public Enum TileItemImageScaleMode
        [Default] = 0
        NoScale
        Stretch
        StretchHorizontal
        StretchVertical
        ZoomInside
        ZoomOutside
        Squeeze
    End Enum

    ''' <summary>A control that styles the editors bound to it (a layout control gives its editors a common style).</summary>
    Public Interface IStyleController
        ReadOnly Property Appearance As AppearanceObject
    End Interface

    ''' <summary>The DevExpress control base: tool tips, style controller, look and feel.</summary>
    Public Class BaseControl
        Inherits Control

        Private fToolTip As String = String.Empty
        Private fTip As System.Windows.Forms.ToolTip

        Private Sub SetTipText(text As String)
            If fTip Is Nothing Then
                If String.IsNullOrEmpty(text) Then Return
                fTip = New System.Windows.Forms.ToolTip
            End If
            fTip.SetToolTip(Me, text)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fTip IsNot Nothing Then fTip.Dispose() : fTip = Nothing
            MyBase.Dispose(disposing)
        End Sub

        Public Sub New()
            LookAndFeel = New UserLookAndFeel(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public Property StyleController As Object
        Public Property ToolTipTitle As String
        Public Property ToolTipIconType As Integer
        Public Property AllowHtmlTextInToolTip As DefaultBoolean

        Public Property ToolTip As String
            Get
                Return fToolTip
            End Get
            Set(value As String)
                fToolTip = If(value, String.Empty)
                SetTipText(fToolTip)
            End Set
        End Property

        ''' <summary>
        ''' A super tip shows here only as a plain WinForms tool tip holding the object's ToString()
        ''' text, while DevExpress draws the super tip's title and content items in its own tip
        ''' window.
        ''' </summary>
        Public Property SuperTip As SuperToolTip
            Get
                Return fSuperTip
            End Get
            Set(value As SuperToolTip)
                fSuperTip = value
                If value IsNot Nothing Then SetTipText(value.ToString())
            End Set
        End Property
        Private fSuperTip As SuperToolTip

        Public Property ToolTipController As ToolTipController
            Get
                Return fToolTipController
            End Get
            Set(value As ToolTipController)
                fToolTipController?.RemoveClientControl(Me)
                fToolTipController = value
                value?.AddClientControl(Me)
            End Set
        End Property
        Private fToolTipController As ToolTipController
    End Class

    ''' <summary>A control with Appearance and BorderStyle.</summary>
    Public Class BaseStyleControl
        Inherits BaseControl

        Private fBorderStyle As BorderStyles

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AddHandler Appearance.Changed, Sub() OnAppearanceChanged()
        End Sub

        Protected Overridable Sub OnAppearanceChanged()
            Dim back = Appearance.GetBackColor()
            If Not back.IsEmpty AndAlso (back.A = 255 OrElse GetStyle(ControlStyles.SupportsTransparentBackColor)) Then MyBase.BackColor = back
            If Not Appearance.ForeColor.IsEmpty Then MyBase.ForeColor = Appearance.ForeColor
            If Appearance.Options.UseFont Then MyBase.Font = Appearance.Font
            Invalidate()
        End Sub

        Public Property BorderStyle As BorderStyles
            Get
                Return fBorderStyle
            End Get
            Set(value As BorderStyles)
                fBorderStyle = value
                Invalidate()
            End Set
        End Property

        Protected Sub DrawBorder(g As Graphics)
            If fBorderStyle <> BorderStyles.NoBorder AndAlso fBorderStyle <> BorderStyles.Default Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class

    Public Class LabelControlImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Alignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Public Function GetImage() As Image
            If Image IsNot Nothing Then Return Image
            Return SvgImage?.Render(If(SvgImageSize.IsEmpty, New Size(16, 16), SvgImageSize))
        End Function
    End Class

    Public Class LabelControlAppearanceObject
        Inherits AppearanceObject
    End Class

    ''' <summary>A label that paints its text (simple HTML tags when AllowHtmlString), an image and a line.</summary>
    Public Class LabelControl
        Inherits BaseStyleControl

        ''' <summary>
        ''' This is raised with plain EventArgs on any click on the label whenever the text contains
        ''' "&lt;href". DevExpress raises it only for a click on the link itself and passes the
        ''' clicked link in HyperlinkClickEventArgs.
        ''' </summary>
        Public Event HyperlinkClick As EventHandler

        Private fAutoSizeMode As LabelAutoSizeMode

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            BackColor = Color.Transparent
            TabStop = False
            AddHandler ImageOptionsChanged, Sub() Invalidate()
        End Sub

        Private Event ImageOptionsChanged As EventHandler

        Public Property AllowHtmlString As Boolean
        Public Property AutoEllipsis As Boolean
        Public Property ImageAlignToText As ImageAlignToText
        Public Property LineColor As Color
        Public Property LineOrientation As LabelLineOrientation
        Public Property LineVisible As Boolean
        Public Property LineLocation As Integer
        Public Property UseMnemonic As Boolean = True
        Public ReadOnly Property ImageOptions As New LabelControlImageOptions

        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return fAutoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                fAutoSizeMode = value
                AdjustSize()
            End Set
        End Property

        ''' <summary>
        ''' With AllowHtmlString set, this stub only turns &lt;br&gt; and &lt;br/&gt; into line
        ''' breaks and removes every other tag. Bold, color and link markup therefore show as plain
        ''' text, while DevExpress renders those tags as formatting.
        ''' </summary>
        Protected ReadOnly Property DisplayText As String
            Get
                If AllowHtmlString Then Return System.Text.RegularExpressions.Regex.Replace(Text.Replace("<br>", vbCrLf).Replace("<br/>", vbCrLf), "<[^>]*>", "")
                Return Text
            End Get
        End Property

        Public Function GetViewInfo() As BaseStyleControlViewInfo
            Return New LabelControlViewInfo(Me)
        End Function

        Private ReadOnly Property Image As Image
            Get
                Return If(ImageOptions.GetImage(), Appearance.Image)
            End Get
        End Property

        Private Sub AdjustSize()
            If fAutoSizeMode = LabelAutoSizeMode.None OrElse Dock = DockStyle.Fill Then Return
            ' A layout control sizes its labels itself.
            If StyleController IsNot Nothing AndAlso fAutoSizeMode = LabelAutoSizeMode.Default Then Return
            Dim s = GetPreferredSize(Size)
            If fAutoSizeMode = LabelAutoSizeMode.Vertical Then s.Width = Width
            Size = s
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            AdjustSize()
            Invalidate()
        End Sub

        Protected Overrides Sub OnAppearanceChanged()
            MyBase.OnAppearanceChanged()
            AdjustSize()
        End Sub

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim wrap = If(fAutoSizeMode = LabelAutoSizeMode.Vertical, Math.Max(Width, 1), Integer.MaxValue)
            Dim measured = TextRenderer.MeasureText(DisplayText, Appearance.Font, New Size(wrap, Integer.MaxValue), TextFormatFlags.WordBreak)
            Dim img = Image
            If img IsNot Nothing Then measured = New Size(measured.Width + img.Width + 4, Math.Max(measured.Height, img.Height))
            measured += Padding.Size
            Return If(fAutoSizeMode = LabelAutoSizeMode.Vertical, New Size(Width, measured.Height), measured)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r = New Rectangle(Padding.Left, Padding.Top, Width - Padding.Horizontal, Height - Padding.Vertical)
            Dim img = Image
            If img IsNot Nothing Then
                e.Graphics.DrawImage(img, r.X, r.Y + (r.Height - img.Height) \ 2, img.Width, img.Height)
                r.X += img.Width + 4 : r.Width -= img.Width + 4
            End If
            Dim flags = Appearance.TextOptions.GetTextFormatFlags()
            If Appearance.TextOptions.WordWrap = WordWrap.Default Then flags = (flags And Not TextFormatFlags.SingleLine) Or TextFormatFlags.WordBreak
            If Appearance.TextOptions.VAlignment = VertAlignment.Default Then flags = (flags And Not TextFormatFlags.VerticalCenter) Or TextFormatFlags.Top
            If AutoEllipsis Then flags = flags Or TextFormatFlags.EndEllipsis
            If Not UseMnemonic Then flags = flags Or TextFormatFlags.NoPrefix
            TextRenderer.DrawText(e.Graphics, DisplayText, Appearance.Font, r, If(Appearance.ForeColor.IsEmpty, If(Enabled, ForeColor, SystemColors.GrayText), Appearance.ForeColor), flags)
            If LineVisible Then
                Using p As New Pen(If(LineColor.IsEmpty, SystemColors.ControlDark, LineColor))
                    If LineOrientation = LabelLineOrientation.Vertical Then
                        e.Graphics.DrawLine(p, Width \ 2, 0, Width \ 2, Height)
                    Else
                        Dim x = TextRenderer.MeasureText(DisplayText, Appearance.Font).Width + 4
                        e.Graphics.DrawLine(p, x, Height \ 2, Width, Height \ 2)
                    End If
                End Using
            End If
            DrawBorder(e.Graphics)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If AllowHtmlString AndAlso Text.Contains("<href") Then RaiseEvent HyperlinkClick(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class SimpleButtonImageOptions
        Public Event Changed As EventHandler
        Private fImage As Image
        Private fSvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property Image As Image
            Get
                Return fImage
            End Get
            Set(value As Image)
                fImage = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
            Get
                Return fSvgImage
            End Get
            Set(value As DevExpress.Utils.Svg.SvgImage)
                fSvgImage = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property SvgImageSize As Size
        Public Property ImageToTextAlignment As ImageAlignToText
        Public Property ImageToTextIndent As Integer = -1
        Public Property Location As ImageLocation
        Public Property ImageList As Object
        Public Property ImageIndex As Integer = -1
        Public Property AllowGlyphSkinning As DefaultBoolean
        Public Function GetImage() As Image
            If fImage IsNot Nothing Then Return fImage
            Return fSvgImage?.Render(If(SvgImageSize.IsEmpty, New Size(16, 16), SvgImageSize))
        End Function
    End Class

    ''' <summary>A push button (IButtonControl, so AcceptButton/CancelButton and DialogResult work).</summary>
    Public Class BaseButton
        Inherits BaseStyleControl
        Implements IButtonControl

        Private fDialogResult As DialogResult
        Private fIsDefault As Boolean
        Private fPressed As Boolean
        Private fHot As Boolean

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.StandardClick Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.StandardDoubleClick, False)
            AddHandler ImageOptions.Changed, Sub() Invalidate()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(75, 23)
            End Get
        End Property

        Public ReadOnly Property ImageOptions As New SimpleButtonImageOptions
        Public ReadOnly Property AppearanceHovered As New AppearanceObject
        Public ReadOnly Property AppearancePressed As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public Property AutoWidthInLayoutControl As Boolean
        Public Property ButtonStyle As BorderStyles
        Public Property AllowFocus As Boolean = True
        Public Property ShowFocusRectangle As DefaultBoolean

        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property ImageLocation As ImageLocation
            Get
                Return ImageOptions.Location
            End Get
            Set(value As ImageLocation)
                ImageOptions.Location = value
                Invalidate()
            End Set
        End Property

        Public Property DialogResult As DialogResult Implements IButtonControl.DialogResult
            Get
                Return fDialogResult
            End Get
            Set(value As DialogResult)
                fDialogResult = value
            End Set
        End Property

        Public Sub NotifyDefault(value As Boolean) Implements IButtonControl.NotifyDefault
            fIsDefault = value
            Invalidate()
        End Sub

        Public Sub PerformClick() Implements IButtonControl.PerformClick
            If Enabled Then OnClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            Dim f = FindForm()
            If f IsNot Nothing AndAlso fDialogResult <> DialogResult.None Then f.DialogResult = fDialogResult
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso Focused Then
                PerformClick()
                Return True
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            If e.KeyCode = Keys.Space Then PerformClick()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If AllowFocus AndAlso CanFocus Then Focus()
            fPressed = e.Button = MouseButtons.Left
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            fPressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            fHot = True : Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            fHot = False : fPressed = False : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : Invalidate()
        End Sub

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim t = TextRenderer.MeasureText(Text, Appearance.Font)
            Dim img = ImageOptions.GetImage()
            Dim w = t.Width + 16 + If(img IsNot Nothing, img.Width + 4, 0)
            Return New Size(w, Math.Max(23, Math.Max(t.Height, If(img Is Nothing, 0, img.Height)) + 8))
        End Function

        ''' <summary>
        ''' This paints a system visual-style button. It applies neither the LookAndFeel skin nor
        ''' AppearanceHovered, AppearancePressed or AppearanceDisabled, although DevExpress uses
        ''' those appearances for the hot, pressed and disabled states.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim state = If(Not Enabled, PushButtonState.Disabled, If(fPressed, PushButtonState.Pressed, If(fHot, PushButtonState.Hot, If(fIsDefault, PushButtonState.Default, PushButtonState.Normal))))
            ButtonRenderer.DrawParentBackground(e.Graphics, ClientRectangle, Me)
            ButtonRenderer.DrawButton(e.Graphics, ClientRectangle, False, state)
            If Not Appearance.GetBackColor().IsEmpty Then
                Dim inner = ClientRectangle
                inner.Inflate(-2, -2)
                Using b As New SolidBrush(Appearance.GetBackColor()) : e.Graphics.FillRectangle(b, inner) : End Using
            End If
            Dim r = ClientRectangle
            r.Inflate(-4, -2)
            Dim img = ImageOptions.GetImage()
            Dim textSize = TextRenderer.MeasureText(Text, Appearance.Font)
            If img IsNot Nothing Then
                Dim centerOnly = String.IsNullOrEmpty(Text) OrElse ImageOptions.Location = ImageLocation.MiddleCenter
                Dim total = If(centerOnly, img.Width, img.Width + 4 + textSize.Width)
                Dim x = r.X + Math.Max(0, (r.Width - total) \ 2)
                If ImageOptions.Location = ImageLocation.TopCenter AndAlso Not String.IsNullOrEmpty(Text) Then
                    e.Graphics.DrawImage(img, r.X + (r.Width - img.Width) \ 2, r.Y, img.Width, img.Height)
                    r = New Rectangle(r.X, r.Y + img.Height, r.Width, r.Height - img.Height)
                Else
                    e.Graphics.DrawImage(img, x, r.Y + (r.Height - img.Height) \ 2, img.Width, img.Height)
                    If centerOnly Then r = Rectangle.Empty Else r = New Rectangle(x + img.Width + 4, r.Y, r.Right - x - img.Width - 4, r.Height)
                End If
            End If
            If Not r.IsEmpty Then
                Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or If(img Is Nothing, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left)
                TextRenderer.DrawText(e.Graphics, Text, Appearance.Font, r, If(Enabled, If(Appearance.ForeColor.IsEmpty, ForeColor, Appearance.ForeColor), SystemColors.GrayText), flags)
            End If
            If Focused AndAlso ShowFocusCues Then
                Dim f = ClientRectangle
                f.Inflate(-3, -3)
                ControlPaint.DrawFocusRectangle(e.Graphics, f)
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class

    Public Class SimpleButton
        Inherits BaseButton
    End Class

    ''' <summary>A panel with Appearance, DevExpress border styles and ISupportInitialize.</summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Private fBorderStyle As BorderStyles

        Public Sub New()
            LookAndFeel = New UserLookAndFeel(Me)
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            AddHandler Appearance.Changed, Sub()
                                               Dim back = Appearance.GetBackColor()
                                               If Not back.IsEmpty AndAlso (back.A = 255 OrElse GetStyle(ControlStyles.SupportsTransparentBackColor)) Then BackColor = back
                                               If Not Appearance.ForeColor.IsEmpty Then ForeColor = Appearance.ForeColor
                                               If Appearance.Options.UseFont Then Font = Appearance.Font
                                               Invalidate()
                                           End Sub
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public Property ContentImage As Image
        Public Property ContentImageAlignment As ContentAlignment
        Public Property ToolTip As String
        Public Property AllowTouchScroll As Boolean

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return fBorderStyle
            End Get
            Set(value As BorderStyles)
                fBorderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, If(value = BorderStyles.Style3D, System.Windows.Forms.BorderStyle.Fixed3D, System.Windows.Forms.BorderStyle.FixedSingle))
            End Set
        End Property

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>An auto-sized panel fits its visible children, wherever they are anchored.</summary>
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim r = Rectangle.Empty
            For Each c As Control In Controls
                If c.Visible Then r = Rectangle.Union(r, c.Bounds)
            Next
            Return New Size(Math.Max(r.Right + Padding.Right, MinimumSize.Width), Math.Max(r.Bottom + Padding.Bottom, MinimumSize.Height))
        End Function
    End Class

    ''' <summary>A panel with a caption bar.</summary>
    Public Class GroupControl
        Inherits PanelControl

        Private Const CaptionHeight As Integer = 22

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            MyBase.Padding = New Padding(2, CaptionHeight + 2, 2, 2)
        End Sub

        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public Property ShowCaption As Boolean = True
        Public Property CaptionLocation As Locations
        Public Property GroupStyle As GroupStyle
        Public Property CaptionImageOptions As New LabelControlImageOptions
        Public ReadOnly Property CustomHeaderButtons As New DevExpress.XtraEditors.ButtonPanel.BaseButtonCollection
        Public Property CustomHeaderButtonsLocation As GroupElementLocation

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        ''' <summary>
        ''' The caption here is always a bar across the top, whatever CaptionLocation says, and the
        ''' caption image and custom header buttons are not drawn. DevExpress places the caption on
        ''' the side that CaptionLocation names and draws both.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not ShowCaption Then Return
            Dim r As New Rectangle(0, 0, Width, CaptionHeight)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, r)
            TextRenderer.DrawText(e.Graphics, Text, If(AppearanceCaption.Options.UseFont, AppearanceCaption.Font, Font), New Rectangle(6, 0, Width - 12, CaptionHeight), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

    ''' <summary>A horizontal (or vertical) line.</summary>
    Public Class SeparatorControl
        Inherits BaseControl
        Implements ISupportInitialize

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            TabStop = False
        End Sub

        Public Property AutoSizeMode As AutoSizeMode
        Public Property LineOrientation As Orientation
        Public Property LineColor As Color
        Public Property LineThickness As Integer = 1
        Public Property LineAlignment As Integer
        Public Property Appearance As New AppearanceObject

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using p As New Pen(If(LineColor.IsEmpty, SystemColors.ControlDark, LineColor), LineThickness)
                If LineOrientation = Orientation.Vertical Then
                    e.Graphics.DrawLine(p, Width \ 2, Padding.Top, Width \ 2, Height - Padding.Bottom)
                Else
                    e.Graphics.DrawLine(p, Padding.Left, Height \ 2, Width - Padding.Right, Height \ 2)
                End If
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SplitterControl
        Inherits Splitter
        Public Sub New()
            LookAndFeel = New UserLookAndFeel(Me)
        End Sub
        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public Property ShowSplitGlyph As DefaultBoolean
    End Class

    ''' <summary>One side of a SplitContainerControl.</summary>
    Public Class SplitGroupPanel
        Inherits GroupControl
        Public Sub New()
            ShowCaption = False
            BorderStyle = BorderStyles.NoBorder
            MyBase.Padding = Padding.Empty
        End Sub
        Public Shadows Property ShowCaption As Boolean
            Get
                Return MyBase.ShowCaption
            End Get
            Set(value As Boolean)
                MyBase.ShowCaption = value
                MyBase.Padding = If(value, New Padding(2, 24, 2, 2), Padding.Empty)
                Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>Two panels (Panel1, Panel2) with a movable splitter, on a WinForms SplitContainer.</summary>
    Public Class SplitContainerControl
        Inherits ContainerControl
        Implements ISupportInitialize

        Private ReadOnly fSplit As New SplitContainer With {.Dock = DockStyle.Fill}
        Private fHorizontal As Boolean = True
        Private fPanelVisibility As SplitPanelVisibility
        Private fSplitterPosition As Integer = 100
        Private fFixedPanel As SplitFixedPanel = SplitFixedPanel.Panel1

        Public Event SplitterPositionChanged As EventHandler
        Public Event SplitGroupPanelCollapsed As EventHandler

        Public Sub New()
            Panel1 = New SplitGroupPanel With {.Dock = DockStyle.Fill}
            Panel2 = New SplitGroupPanel With {.Dock = DockStyle.Fill}
            fSplit.Panel1.Controls.Add(Panel1)
            fSplit.Panel2.Controls.Add(Panel2)
            Controls.Add(fSplit)
            LookAndFeel = New UserLookAndFeel(Me)
            AddHandler fSplit.SplitterMoved, Sub()
                                                 fSplitterPosition = If(fFixedPanel = SplitFixedPanel.Panel2, If(fHorizontal, fSplit.Width, fSplit.Height) - fSplit.SplitterDistance - fSplit.SplitterWidth, fSplit.SplitterDistance)
                                                 RaiseEvent SplitterPositionChanged(Me, EventArgs.Empty)
                                             End Sub
        End Sub

        Public ReadOnly Property Panel1 As SplitGroupPanel
        Public ReadOnly Property Panel2 As SplitGroupPanel
        Public ReadOnly Property LookAndFeel As UserLookAndFeel
        Public Property BorderStyle As BorderStyles
        Public Property CollapsePanel As SplitCollapsePanel
        Public Property ShowCaption As Boolean
        Public Property ShowSplitGlyph As DefaultBoolean
        Public ReadOnly Property CustomHeaderButtons As New DevExpress.XtraEditors.ButtonPanel.BaseButtonCollection
        Public Property CustomHeaderButtonsLocation As GroupElementLocation
        Public ReadOnly Property AppearanceCaption As New AppearanceObject

        Public Property Horizontal As Boolean
            Get
                Return fHorizontal
            End Get
            Set(value As Boolean)
                fHorizontal = value
                fSplit.Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
                ApplyPosition()
            End Set
        End Property

        Public Property IsSplitterFixed As Boolean
            Get
                Return fSplit.IsSplitterFixed
            End Get
            Set(value As Boolean)
                fSplit.IsSplitterFixed = value
            End Set
        End Property

        Public Property FixedPanel As SplitFixedPanel
            Get
                Return fFixedPanel
            End Get
            Set(value As SplitFixedPanel)
                fFixedPanel = value
                fSplit.FixedPanel = If(value = SplitFixedPanel.Panel2, System.Windows.Forms.FixedPanel.Panel2, If(value = SplitFixedPanel.None, System.Windows.Forms.FixedPanel.None, System.Windows.Forms.FixedPanel.Panel1))
                ApplyPosition()
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return fSplitterPosition
            End Get
            Set(value As Integer)
                fSplitterPosition = value
                ApplyPosition()
            End Set
        End Property

        Public Property PanelVisibility As SplitPanelVisibility
            Get
                Return fPanelVisibility
            End Get
            Set(value As SplitPanelVisibility)
                fPanelVisibility = value
                fSplit.Panel1Collapsed = value = SplitPanelVisibility.Panel2
                fSplit.Panel2Collapsed = value = SplitPanelVisibility.Panel1
            End Set
        End Property

        ''' <summary>Hides the CollapsePanel side (or shows both again).</summary>
        Public Property Collapsed As Boolean
            Get
                Return fSplit.Panel1Collapsed OrElse fSplit.Panel2Collapsed
            End Get
            Set(value As Boolean)
                If value Then
                    fSplit.Panel1Collapsed = CollapsePanel = SplitCollapsePanel.Panel1
                    fSplit.Panel2Collapsed = CollapsePanel <> SplitCollapsePanel.Panel1
                Else
                    PanelVisibility = fPanelVisibility
                End If
                RaiseEvent SplitGroupPanelCollapsed(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ApplyPosition()
            Dim total = If(fHorizontal, fSplit.Width, fSplit.Height)
            If total <= fSplit.SplitterWidth Then Return
            Dim d = If(fFixedPanel = SplitFixedPanel.Panel2, total - fSplitterPosition - fSplit.SplitterWidth, fSplitterPosition)
            d = Math.Max(0, Math.Min(total - fSplit.SplitterWidth - 1, d))
            Try
                fSplit.SplitterDistance = d
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            ApplyPosition()
        End Sub

        Public Function GetPanelByName(name As String) As SplitGroupPanel
            Return If(name = "Panel2", Panel2, Panel1)
        End Function

        Public Sub SetPanelCollapsed(collapsed As Boolean)
            Me.Collapsed = collapsed
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyPosition()
        End Sub
    End Class

    ''' <summary>Display texts of enum values (the Description attribute, else the name).</summary>
    Public NotInheritable Class EnumDisplayTextHelper
        Private Sub New()
        End Sub
        Public Shared Function GetDisplayText(value As Object) As String
            If value Is Nothing Then Return String.Empty
            If TypeOf value Is [Enum] Then
                Dim fi = value.GetType().GetField(value.ToString())
                Dim d = TryCast(fi?.GetCustomAttributes(GetType(DescriptionAttribute), False).FirstOrDefault(), DescriptionAttribute)
                If d IsNot Nothing Then Return d.Description
            End If
            Return value.ToString()
        End Function
    End Class

    ''' <summary>Elements of a tile item (kept as a plain list).</summary>
    Public Class TileItemElementCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
    End Class

    Public Enum SplitFixedPanel
        None = 0
        Panel1
        Panel2
    End Enum

    ''' <summary>A formatting rule that applies Appearance where Expression holds (kept for a grid's format rules).</summary>
    Public Class FormatConditionRuleExpression
        Public Property Expression As String
        Public Property PredefinedName As String
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    ''' <summary>A range-control client over dates (kept values only).</summary>
    Public Class DateTimeChartRangeControlClient
        Inherits Component
        Implements ISupportInitialize
        Public Property DataProvider As Object
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
