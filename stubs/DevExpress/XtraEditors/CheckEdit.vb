' Stand-in for DevExpress.XtraEditors check boxes, toggle switch, radio group, picture, progress bars and track bars.
Imports System.Windows.Forms.VisualStyles
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>A check box drawn by the control; EditValue is ValueChecked/ValueUnchecked (Boolean by default).</summary>
    Public Class BaseCheckEdit
        Inherits BaseEdit

        Private fLastState As CheckState = CheckState.Indeterminate

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.StandardClick, True)
            BackColor = Color.Transparent
            MyBase.EditValue = False
            fLastState = CheckState.Unchecked
            Height = 19
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(75, 19)
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckEdit)
            End Get
        End Property

        Public Custom Event CheckedChanged As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.CheckedChanged, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.CheckedChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event
        Public Custom Event CheckStateChanged As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.CheckStateChanged, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.CheckStateChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event

        Public Property CheckState As CheckState
            Get
                Return Properties.GetCheckState(EditValue)
            End Get
            Set(value As CheckState)
                EditValue = Properties.GetValue(value)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return CheckState = CheckState.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim st = CheckState
            If st <> fLastState Then
                fLastState = st
                ' Checking one editor of a radio group, by a click or in code, clears the others.
                If Properties.RadioGroupIndex >= 0 AndAlso st = CheckState.Checked AndAlso Parent IsNot Nothing Then
                    For Each c In Parent.Controls.OfType(Of BaseCheckEdit)()
                        If c IsNot Me AndAlso c.Properties.RadioGroupIndex = Properties.RadioGroupIndex Then c.Checked = False
                    Next
                End If
                Properties.RaiseCheckedChanged(EventArgs.Empty)
                Properties.RaiseCheckStateChanged(EventArgs.Empty)
            End If
        End Sub

        ''' <summary>Toggles the check (unless read-only); a checked radio-group editor stays checked.</summary>
        Public Sub Toggle()
            If Properties.ReadOnly OrElse Not Enabled Then Return
            Dim nextState = If(CheckState = CheckState.Checked, If(Properties.AllowGrayed, CheckState.Indeterminate, CheckState.Unchecked), CheckState.Checked)
            If Properties.RadioGroupIndex >= 0 AndAlso CheckState = CheckState.Checked Then Return
            SetEditValue(Properties.GetValue(nextState), True)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button = MouseButtons.Left Then Toggle()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus Then Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            If e.KeyCode = Keys.Space Then Toggle()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : Invalidate()
        End Sub

        Public Overrides Function CalcBestSize() As Size
            Using g = CreateGraphics()
                Dim s = CheckBoxRenderer.GetGlyphSize(g, CheckBoxState.UncheckedNormal)
                Dim t = TextRenderer.MeasureText(g, If(Properties.Caption, String.Empty), Properties.Appearance.Font)
                Return New Size(s.Width + t.Width + 8, Math.Max(s.Height, t.Height) + 4)
            End Using
        End Function

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Return CalcBestSize()
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            PaintCheck(e.Graphics)
        End Sub

        Protected Overridable Sub PaintCheck(g As Graphics)
            Dim glyph = CheckBoxRenderer.GetGlyphSize(g, CheckBoxState.UncheckedNormal)
            Dim st = CheckState
            Dim cbs = If(st = CheckState.Checked, CheckBoxState.CheckedNormal, If(st = CheckState.Indeterminate, CheckBoxState.MixedNormal, CheckBoxState.UncheckedNormal))
            If Not Enabled Then cbs = If(st = CheckState.Checked, CheckBoxState.CheckedDisabled, If(st = CheckState.Indeterminate, CheckBoxState.MixedDisabled, CheckBoxState.UncheckedDisabled))
            Dim caption = If(Properties.Caption, String.Empty)
            Dim x = If(caption = String.Empty AndAlso Properties.GlyphAlignment = HorzAlignment.Center, (Width - glyph.Width) \ 2, 1)
            Dim y = (Height - glyph.Height) \ 2
            If Properties.CheckStyle = CheckStyles.Radio Then
                RadioButtonRenderer.DrawRadioButton(g, New Point(x, y), If(st = CheckState.Checked, RadioButtonState.CheckedNormal, RadioButtonState.UncheckedNormal))
            Else
                CheckBoxRenderer.DrawCheckBox(g, New Point(x, y), cbs)
            End If
            Dim a = Properties.Appearance
            Dim tr As New Rectangle(x + glyph.Width + 3, 0, Math.Max(0, Width - x - glyph.Width - 3), Height)
            TextRenderer.DrawText(g, caption, a.Font, tr, If(Enabled, If(a.ForeColor.IsEmpty, ForeColor, a.ForeColor), SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or If(a.TextOptions.WordWrap = WordWrap.Wrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine))
            If Focused AndAlso ShowFocusCues Then ControlPaint.DrawFocusRectangle(g, tr)
        End Sub
    End Class

    Public Class CheckEdit
        Inherits BaseCheckEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CheckEdit"
            End Get
        End Property
    End Class

    ''' <summary>A switch showing OnText/OffText; EditValue is a Boolean.</summary>
    Public Class ToggleSwitch
        Inherits BaseCheckEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ToggleSwitch"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemToggleSwitch
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemToggleSwitch)
            End Get
        End Property
        Public Property IsOn As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property
        Protected Overrides Sub PaintCheck(g As Graphics)
            Dim r As New Rectangle(1, (Height - 16) \ 2, 34, 16)
            Using b As New SolidBrush(If(Checked, Color.SteelBlue, Color.Silver)) : g.FillRectangle(b, r) : End Using
            g.FillRectangle(Brushes.White, New Rectangle(If(Checked, r.Right - 14, r.X + 2), r.Y + 2, 12, 12))
            TextRenderer.DrawText(g, If(Checked, Properties.OnText, Properties.OffText), Properties.Appearance.Font, New Rectangle(r.Right + 4, 0, Width - r.Right - 4, Height), If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

    ''' <summary>Radio buttons for Properties.Items; EditValue is the chosen item's Value.</summary>
    Public Class RadioGroup
        Inherits BaseEdit

        Private ReadOnly fPanel As New TableLayoutPanel With {.Dock = DockStyle.Fill}
        Private fLastIndex As Integer = -1
        Private fBuilding As Boolean

        Public Sub New()
            Controls.Add(fPanel)
            Rebuild()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "RadioGroup"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemRadioGroup
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemRadioGroup)
            End Get
        End Property

        Public Custom Event SelectedIndexChanged As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.SelectedIndexChanged, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.SelectedIndexChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event

        Public Property SelectedIndex As Integer
            Get
                Return Properties.Items.GetItemIndexByValue(EditValue)
            End Get
            Set(value As Integer)
                EditValue = If(value >= 0 AndAlso value < Properties.Items.Count, Properties.Items(value).Value, Nothing)
            End Set
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Rebuild()
        End Sub

        Private Sub Rebuild()
            If fPanel Is Nothing OrElse fBuilding Then Return
            fBuilding = True
            Try
                fPanel.SuspendLayout()
                fPanel.Controls.Clear()
                Dim items = Properties.Items.Where(Function(i) i.Visible).ToList()
                Dim cols = If(Properties.Columns > 0, Properties.Columns, Math.Max(1, items.Count))
                fPanel.ColumnCount = cols
                fPanel.ColumnStyles.Clear()
                For c = 1 To cols : fPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F / cols)) : Next
                fPanel.RowCount = Math.Max(1, CInt(Math.Ceiling(items.Count / cols)))
                For Each it In items
                    Dim rb As New RadioButton With {.Text = it.Description, .Tag = it, .Enabled = it.Enabled, .AutoSize = True, .Checked = Object.Equals(it.Value, EditValue)}
                    AddHandler rb.CheckedChanged, Sub(s, e)
                                                      If rb.Checked AndAlso Not Properties.ReadOnly Then SetEditValue(DirectCast(rb.Tag, RadioGroupItem).Value, True)
                                                  End Sub
                    ForwardEvents(rb)
                    fPanel.Controls.Add(rb)
                Next
                fPanel.ResumeLayout()
            Finally
                fBuilding = False
            End Try
        End Sub

        Protected Overrides Sub UpdateDisplay()
            If fPanel Is Nothing Then Return
            For Each rb In fPanel.Controls.OfType(Of RadioButton)()
                rb.Checked = Object.Equals(DirectCast(rb.Tag, RadioGroupItem).Value, EditValue)
            Next
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim i = SelectedIndex
            If i <> fLastIndex Then
                fLastIndex = i
                Properties.RaiseSelectedIndexChanged(EventArgs.Empty)
            End If
        End Sub
    End Class

    ''' <summary>Shows an image (EditValue is the Image or its bytes).</summary>
    Public Class PictureEdit
        Inherits BaseEdit

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "PictureEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemPictureEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPictureEdit)
            End Get
        End Property

        Public Property Image As Image
            Get
                If TypeOf EditValue Is Image Then Return DirectCast(EditValue, Image)
                If TypeOf EditValue Is Byte() Then
                    Try
                        Return Image.FromStream(New IO.MemoryStream(DirectCast(EditValue, Byte())))
                    Catch ex As ArgumentException
                        Return Nothing
                    End Try
                End If
                Return Nothing
            End Get
            Set(value As Image)
                EditValue = value
            End Set
        End Property

        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
            Get
                Return fSvgImage
            End Get
            Set(value As DevExpress.Utils.Svg.SvgImage)
                fSvgImage = value
                ' In this stub the SVG is rendered once, at the control's current Size, into a
                ' bitmap that becomes the EditValue, and SvgImageSize is never read. DevExpress
                ' PictureEdit uses SvgImageSize to size a displayed SVG image.
                If value IsNot Nothing Then Image = value.Render(Size)
            End Set
        End Property
        Private fSvgImage As DevExpress.Utils.Svg.SvgImage

        Public Property SvgImageSize As Size

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim bc = Properties.Appearance.GetBackColor()
            If bc.A = 255 Then e.Graphics.Clear(bc)
            Dim img = Image
            If img IsNot Nothing Then
                Dim r = ClientRectangle
                Select Case Properties.SizeMode
                    Case PictureSizeMode.Stretch
                        e.Graphics.DrawImage(img, r)
                    Case PictureSizeMode.Zoom, PictureSizeMode.Squeeze
                        Dim scale = Math.Min(r.Width / img.Width, r.Height / img.Height)
                        If Properties.SizeMode = PictureSizeMode.Squeeze Then scale = Math.Min(1.0, scale)
                        Dim w = CInt(img.Width * scale), h = CInt(img.Height * scale)
                        e.Graphics.DrawImage(img, r.X + (r.Width - w) \ 2, r.Y + (r.Height - h) \ 2, w, h)
                    Case Else
                        e.Graphics.DrawImage(img, r.X + (r.Width - img.Width) \ 2, r.Y + (r.Height - img.Height) \ 2, img.Width, img.Height)
                End Select
            End If
            If Properties.BorderStyle <> BorderStyles.NoBorder Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class

    Public Class BaseProgressBarControl
        Inherits BaseEdit
        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            TabStop = False
        End Sub
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemBaseProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemBaseProgressBar)
            End Get
        End Property
    End Class

    ''' <summary>A progress bar; EditValue (Position) runs from Minimum to Maximum.</summary>
    Public Class ProgressBarControl
        Inherits BaseProgressBarControl
        Public Sub New()
            MyBase.EditValue = 0
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ProgressBarControl"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemProgressBar)
            End Get
        End Property
        Public Property Position As Integer
            Get
                Return If(EditValue Is Nothing OrElse TypeOf EditValue Is DBNull, 0, Convert.ToInt32(EditValue))
            End Get
            Set(value As Integer)
                EditValue = value
            End Set
        End Property
        Public Sub Increment(value As Integer)
            Position = Math.Min(Properties.Maximum, Position + value)
        End Sub
        Public Sub PerformStep()
            Increment(Properties.Step)
        End Sub
        Public Sub ResetProgress()
            Position = Properties.Minimum
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim range = Math.Max(1, Properties.Maximum - Properties.Minimum)
            Dim frac = Math.Max(0.0, Math.Min(1.0, (Position - Properties.Minimum) / range))
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, ClientRectangle)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Dim r = ClientRectangle
            r.Inflate(-2, -2)
            r.Width = CInt(r.Width * frac)
            If r.Width > 0 Then
                Using b As New SolidBrush(If(Properties.StartColor.IsEmpty, Color.SteelBlue, Properties.StartColor)) : e.Graphics.FillRectangle(b, r) : End Using
            End If
            If Properties.ShowTitle Then TextRenderer.DrawText(e.Graphics, If(Properties.PercentView, CInt(frac * 100) & "%", Position.ToString()), Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    ''' <summary>A running marquee bar (stops when Properties.Stopped).</summary>
    Public Class MarqueeProgressBarControl
        Inherits BaseProgressBarControl
        ''' <summary>
        ''' The marquee here moves at a fixed pace, 6 pixels every 50 ms. DevExpress takes the
        ''' animation speed from Properties.MarqueeAnimationSpeed instead.
        ''' </summary>
        Private ReadOnly fTimer As New Timer With {.Interval = 50}
        Private fPos As Integer
        Public Sub New()
            AddHandler fTimer.Tick, Sub()
                                        fPos = (fPos + 6) Mod Math.Max(1, Width + 60)
                                        Invalidate()
                                    End Sub
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MarqueeProgressBarControl"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemMarqueeProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMarqueeProgressBar)
            End Get
        End Property
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            fTimer.Enabled = Visible AndAlso Not Properties.Stopped
        End Sub
        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            fTimer.Enabled = Visible AndAlso Not Properties.Stopped
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, ClientRectangle)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            If Not Properties.Stopped Then
                Using b As New SolidBrush(If(Properties.StartColor.IsEmpty, Color.SteelBlue, Properties.StartColor))
                    e.Graphics.FillRectangle(b, New Rectangle(fPos - 60, 2, 60, Math.Max(1, Height - 4)))
                End Using
            End If
            If Properties.ShowTitle Then TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then fTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A slider; EditValue (Value) is an Integer.</summary>
    Public Class TrackBarControl
        Inherits BaseEdit
        Private ReadOnly fBar As New TrackBar With {.Dock = DockStyle.Fill}
        Public Sub New()
            Controls.Add(fBar)
            MyBase.EditValue = 0
            AddHandler fBar.ValueChanged, Sub() SetEditValue(fBar.Value, True)
            ForwardEvents(fBar)
            ApplyRange()
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TrackBarControl"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemTrackBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTrackBar)
            End Get
        End Property
        Public Custom Event ValueChanged As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.ValueChanged, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.ValueChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event
        Public Property Value As Integer
            Get
                Return If(EditValue Is Nothing OrElse TypeOf EditValue Is DBNull, 0, Convert.ToInt32(EditValue))
            End Get
            Set(value As Integer)
                EditValue = value
            End Set
        End Property
        Private Sub ApplyRange()
            If fBar Is Nothing Then Return
            fBar.Minimum = Properties.Minimum
            fBar.Maximum = Math.Max(Properties.Minimum, Properties.Maximum)
            fBar.SmallChange = Properties.SmallChange
            fBar.LargeChange = Properties.LargeChange
            fBar.TickFrequency = Math.Max(1, Properties.TickFrequency)
        End Sub
        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            ApplyRange()
        End Sub
        Protected Overrides Sub UpdateDisplay()
            If fBar Is Nothing Then Return
            fBar.Value = Math.Max(fBar.Minimum, Math.Min(fBar.Maximum, Value))
        End Sub
        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Properties.RaiseValueChanged(EventArgs.Empty)
        End Sub
    End Class

    Public Class ZoomTrackBarControl
        Inherits TrackBarControl
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ZoomTrackBarControl"
            End Get
        End Property
    End Class

End Namespace
