' Stand-in for DevExpress.XtraEditors editors: real WinForms controls that show and edit EditValue; settings and events live on Properties.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

Namespace DevExpress.XtraEditors

    ''' <summary>An editor: holds EditValue, raises EditValueChanging (cancelable) and EditValueChanged; its settings are Properties.</summary>
    Public Class BaseEdit
        Inherits BaseControl

        Private fErrorProvider As ErrorProvider
        Friend fEditValue As Object
        Private ReadOnly fProperties As RepositoryItem
        Private fErrorText As String = String.Empty
        Private fViewInfo As BaseEditViewInfo
        Protected fLockUpdate As Integer

        Public Sub New()
            fProperties = CreateRepositoryItem()
            fProperties.SetOwnerEdit(Me)
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>The settings object for EditorTypeName (a registered custom item for a custom editor).</summary>
        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Dim info = EditorRegistrationInfo.Default.Editors(EditorTypeName)
            If info Is Nothing Then info = EditorRegistrationInfo.Default.FindByEditorType(Me.GetType())
            Return If(info Is Nothing, New RepositoryItem(), info.CreateRepositoryItem())
        End Function

        Public Overridable ReadOnly Property EditorTypeName As String
            Get
                Return "BaseEdit"
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return fProperties
            End Get
        End Property

        Public Property MenuManager As Object
        Public Property InplaceType As Integer
        Public Property EnterMoveNextControl As Boolean
        Public Property AutoSizeInLayoutControl As Boolean

        Private Event BindingWrite As EventHandler
        Public Custom Event EditValueChanged As EventHandler
            AddHandler(value As EventHandler)
                ' Mono's Binding keeps this handler after it is removed from DataBindings: a removed binding writes back no more.
                Dim b = TryCast(value.Target, System.Windows.Forms.Binding), h = value
                If b IsNot Nothing Then h = Sub(s, e) If DataBindings.Cast(Of Object).Contains(b) Then value(s, e)
                ' A binding writes the new value to its object before the program's handlers run (OnEditValueChanged), so they read it there.
                If b IsNot Nothing Then AddHandler BindingWrite, h Else AddHandler Properties.EditValueChanged, h
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.EditValueChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event
        Public Custom Event EditValueChanging As ChangingEventHandler
            AddHandler(value As ChangingEventHandler)
                AddHandler Properties.EditValueChanging, value
            End AddHandler
            RemoveHandler(value As ChangingEventHandler)
                RemoveHandler Properties.EditValueChanging, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ChangingEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event CustomDisplayText As CustomDisplayTextEventHandler
            AddHandler(value As CustomDisplayTextEventHandler)
                AddHandler Properties.CustomDisplayText, value
            End AddHandler
            RemoveHandler(value As CustomDisplayTextEventHandler)
                RemoveHandler Properties.CustomDisplayText, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As CustomDisplayTextEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event ParseEditValue As ConvertEditValueEventHandler
            AddHandler(value As ConvertEditValueEventHandler)
                AddHandler Properties.ParseEditValue, value
            End AddHandler
            RemoveHandler(value As ConvertEditValueEventHandler)
                RemoveHandler Properties.ParseEditValue, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertEditValueEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event FormatEditValue As ConvertEditValueEventHandler
            AddHandler(value As ConvertEditValueEventHandler)
                AddHandler Properties.FormatEditValue, value
            End AddHandler
            RemoveHandler(value As ConvertEditValueEventHandler)
                RemoveHandler Properties.FormatEditValue, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertEditValueEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event Modified As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.Modified, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.Modified, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event
        Public Custom Event PropertiesChanged As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.PropertiesChanged, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.PropertiesChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event

        <Bindable(True)>
        Public Overridable Property EditValue As Object
            Get
                Return fEditValue
            End Get
            Set(value As Object)
                SetEditValue(value, False)
            End Set
        End Property

        ''' <summary>Sets the value; fromUser marks the editor modified.</summary>
        Protected Friend Function SetEditValue(value As Object, fromUser As Boolean) As Boolean
            ' A data binding hands an empty value over as DBNull; the editor holds it as Nothing, so it never flows back into a typed property.
            If TypeOf value Is DBNull Then value = Nothing
            ' Because DBNull is turned into Nothing just above, EditValue never holds DBNull in
            ' this stub, whereas a DevExpress editor keeps DBNull.Value as its EditValue when it
            ' is given one.
            If Object.Equals(fEditValue, value) Then Return True
            Dim e As New ChangingEventArgs(fEditValue, value)
            OnEditValueChanging(e)
            If e.Cancel Then
                OnEditValueRejected(fEditValue)
                Return False
            End If
            fEditValue = e.NewValue
            If fromUser Then
                IsModified = True
                fProperties.RaiseModified(EventArgs.Empty)
            End If
            OnEditValueChanged()
            Return True
        End Function

        Protected Overridable Sub OnEditValueChanging(e As ChangingEventArgs)
            fProperties.RaiseEditValueChanging(e)
        End Sub

        ''' <summary>Called when EditValueChanging cancels a change, so the control shows the kept value again.</summary>
        Protected Overridable Sub OnEditValueRejected(kept As Object)
            UpdateDisplay()
        End Sub

        Protected Overridable Sub OnEditValueChanged()
            UpdateDisplay()
            If fViewInfo IsNot Nothing Then fViewInfo.EditValue = fEditValue
            RaiseEvent BindingWrite(Me, EventArgs.Empty)
            fProperties.RaiseEditValueChanged(EventArgs.Empty)
            Invalidate()
        End Sub

        ''' <summary>Shows the current value (DisplayText) in the control.</summary>
        Protected Overridable Sub UpdateDisplay()
            Invalidate()
        End Sub

        Public Overridable ReadOnly Property DisplayText As String
            Get
                Return fProperties.GetDisplayText(fEditValue)
            End Get
        End Property

        Public Property OldEditValue As Object
        Public Property IsModified As Boolean

        Public Property [ReadOnly] As Boolean
            Get
                Return fProperties.ReadOnly
            End Get
            Set(value As Boolean)
                fProperties.ReadOnly = value
            End Set
        End Property

        ''' <summary>An error shown beside the editor (empty clears it).</summary>
        Public Property ErrorText As String
            Get
                Return fErrorText
            End Get
            Set(value As String)
                fErrorText = If(value, String.Empty)
                If fErrorProvider Is Nothing Then
                    If fErrorText = String.Empty Then Return
                    fErrorProvider = New ErrorProvider With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}
                End If
                fErrorProvider.SetError(Me, fErrorText)
            End Set
        End Property

        ''' <summary>
        ''' Only stored here: nothing in this stub reads ErrorImageOptions or ErrorIcon, and the
        ''' error mark comes from a WinForms ErrorProvider with its default icon, whereas DevExpress
        ''' shows the icon set here beside an editor that has ErrorText.
        ''' </summary>
        Public Property ErrorImageOptions As New DevExpress.XtraEditors.Controls.EditorButtonImageOptions
        Public Property ErrorIcon As Image

        ''' <summary>Runs validation now; False when a Validating handler cancelled.</summary>
        Public Overridable Function DoValidate() As Boolean
            Return DoValidate(PopupCloseMode.Normal)
        End Function

        Public Overridable Function DoValidate(closeMode As PopupCloseMode) As Boolean
            Dim e As New CancelEventArgs
            OnValidating(e)
            If e.Cancel Then Return False
            OnValidated(EventArgs.Empty)
            IsModified = False
            Return True
        End Function

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            fProperties.RaiseValidating(e)
        End Sub

        Public Overridable Sub Reset()
            EditValue = Nothing
        End Sub

        Public Sub SendKey(e As KeyEventArgs)
            OnKeyDown(e)
        End Sub

        ''' <summary>Called by the repository item when a setting that the control shows changes.</summary>
        Protected Friend Overridable Sub OnPropertiesChanged()
            fViewInfo = Nothing
            UpdateDisplay()
        End Sub

        ''' <summary>The editor's layout (buttons and their bounds for a button editor).</summary>
        Public Function GetViewInfo() As BaseEditViewInfo
            If fViewInfo Is Nothing Then fViewInfo = fProperties.CreateViewInfo()
            fViewInfo.OwnerEdit = Me
            fViewInfo.EditValue = fEditValue
            fViewInfo.Bounds = ClientRectangle
            fViewInfo.CalcViewInfo(DevExpress.Utils.Drawing.GraphicsInfo.Default.Graphics)
            Return fViewInfo
        End Function

        Public Overridable Function CalcBestSize() As Size
            Using vi = fProperties.CreateViewInfo()
                vi.EditValue = fEditValue
                vi.Bounds = ClientRectangle
                Return vi.CalcBestFit(DevExpress.Utils.Drawing.GraphicsInfo.Default.Graphics)
            End Using
        End Function

        Public Function CreateViewInfo() As BaseEditViewInfo
            Return fProperties.CreateViewInfo()
        End Function

        Public Function CreatePainter() As DevExpress.XtraEditors.Drawing.BaseEditPainter
            Return fProperties.CreatePainter()
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            fProperties.RaiseKeyDown(e)
        End Sub
        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            fProperties.RaiseKeyUp(e)
        End Sub
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            fProperties.RaiseKeyPress(e)
        End Sub
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            fProperties.RaiseClick(e)
        End Sub
        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            fProperties.RaiseDoubleClick(e)
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            fProperties.RaiseMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            fProperties.RaiseMouseUp(e)
        End Sub
        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            OldEditValue = fEditValue
            fProperties.RaiseEnter(e)
        End Sub
        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            fProperties.RaiseLeave(e)
        End Sub

        ''' <summary>Hooks a child control's input events to this editor's.</summary>
        Protected Sub ForwardEvents(c As Control)
            If Not TypeOf c Is TextBoxMaskBox Then AddHandler c.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler c.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler c.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler c.Click, Sub(s, e) OnClick(e)
            AddHandler c.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler c.MouseDown, Sub(s, e) OnMouseDown(New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta))
            AddHandler c.MouseUp, Sub(s, e) OnMouseUp(New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta))
            AddHandler c.MouseMove, Sub(s, e) OnMouseMove(New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta))
            AddHandler c.MouseWheel, Sub(s, e) OnMouseWheel(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fErrorProvider IsNot Nothing Then
                ' Mono leaves a disposed provider's icon on the parent (a grid keeps a closed cell editor's error icon): it is cleared first.
                fErrorProvider.Clear()
                fErrorProvider.Dispose()
                fErrorProvider = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The TextBox inside a text editor.</summary>
    Public Class TextBoxMaskBox
        Inherits TextBox
        Public Sub New(owner As TextEdit)
            OwnerEdit = owner
        End Sub
        Public ReadOnly Property OwnerEdit As TextEdit
        Public Property MaskBoxText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            If (keyData = Keys.Down OrElse keyData = (Keys.Alt Or Keys.Down)) AndAlso TypeOf OwnerEdit Is PopupBaseEdit Then Return True
            Return MyBase.IsInputKey(keyData)
        End Function
        ''' <summary>A key pressed in the box is the editor's KeyDown (raised once, not again as the box's own).</summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            OwnerEdit.SendKey(e)
        End Sub
    End Class

    ''' <summary>A text editor hosting a TextBox; typed text becomes EditValue (parsed to the value's type).</summary>
    Public Class TextEdit
        Inherits BaseEdit

        Protected ReadOnly fBox As TextBoxMaskBox
        Private fUpdating As Boolean
        Private fTyping As Boolean

        Public Sub New()
            MyBase.New()
            fBox = New TextBoxMaskBox(Me) With {.Dock = DockStyle.Fill, .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
            SetStyle(ControlStyles.Selectable, False)
            Controls.Add(fBox)
            Height = 20
            AddHandler fBox.TextChanged, AddressOf Box_TextChanged
            ForwardEvents(fBox)
            AddHandler fBox.Leave, Sub() If Not ContainsFocus Then UpdateDisplay()
            AddHandler fBox.TextChanged, Sub() UpdatePrompt()
            AddHandler fBox.GotFocus, Sub() UpdatePrompt()
            AddHandler fBox.LostFocus, Sub() UpdatePrompt()
            ApplyProperties()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TextEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        Public ReadOnly Property MaskBox As TextBoxMaskBox
            Get
                Return fBox
            End Get
        End Property

        Private fPendingTimer As Timer
        Private fPending As Boolean

        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If fUpdating Then Return
            If Properties.EditValueChangedFiringMode = EditValueChangedFiringMode.Buffered Then
                ' Buffered: the typed text becomes EditValue after EditValueChangedDelay without typing (or on Enter/leave).
                fPending = True
                If fPendingTimer Is Nothing Then
                    fPendingTimer = New Timer
                    AddHandler fPendingTimer.Tick, Sub() FlushPendingText()
                End If
                fPendingTimer.Stop()
                fPendingTimer.Interval = If(Properties.EditValueChangedDelay > 0, Properties.EditValueChangedDelay, 300)
                fPendingTimer.Start()
            Else
                CommitText()
            End If
            OnTextChanged(EventArgs.Empty)
        End Sub

        Private Sub CommitText()
            fTyping = True
            Try
                OnBoxTextChanged(fBox.Text)
            Finally
                fTyping = False
            End Try
        End Sub

        ''' <summary>Turns text typed in Buffered mode into EditValue now.</summary>
        Public Sub FlushPendingText()
            fPendingTimer?.Stop()
            If Not fPending Then Return
            fPending = False
            CommitText()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso fPending AndAlso Not Properties.ValidateOnEnterKey AndAlso fBox IsNot Nothing AndAlso Not fBox.Multiline Then
                ' Enter does not validate: the key handlers read the typed text as the value; it is committed after them unless they set one.
                fPendingTimer?.Stop()
                fPending = False
                Dim before = fEditValue, typed As Object = fBox.Text
                fEditValue = typed
                MyBase.OnKeyDown(e)
                If fEditValue Is typed Then
                    fEditValue = before
                    fPending = True
                    FlushPendingText()
                End If
                Return
            End If
            If e.KeyCode = Keys.Enter Then FlushPendingText()
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            FlushPendingText()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            FlushPendingText()
            MyBase.OnValidating(e)
        End Sub

        Public Overrides Function DoValidate(closeMode As PopupCloseMode) As Boolean
            FlushPendingText()
            Return MyBase.DoValidate(closeMode)
        End Function

        ''' <summary>Typed text: ParseEditValue may convert it, otherwise the text is parsed to the value type (text that does not parse keeps the value and sets TextInvalid).</summary>
        Protected Overridable Sub OnBoxTextChanged(text As String)
            Dim pe As New ConvertEditValueEventArgs(text)
            Properties.RaiseParseEditValue(pe)
            Dim parsed = True
            Dim value = If(pe.Handled, pe.Value, Properties.ParseText(text, EditValue, parsed))
            TextInvalid = Not parsed
            If Not pe.Handled AndAlso text = String.Empty AndAlso (EditValue Is Nothing OrElse TypeOf EditValue Is DBNull) Then Return
            SetEditValue(value, True)
        End Sub

        ''' <summary>True while the user's typing is being turned into EditValue.</summary>
        Protected ReadOnly Property IsTyping As Boolean
            Get
                Return fTyping
            End Get
        End Property

        Protected Overrides Sub UpdateDisplay()
            If fBox Is Nothing OrElse fTyping Then Return
            SetBoxText(If(fBox.Focused AndAlso Not Properties.ReadOnly, GetEditText(), DisplayText))
        End Sub

        ''' <summary>The text shown while editing.</summary>
        Protected Overridable Function GetEditText() As String
            If EditValue Is Nothing OrElse TypeOf EditValue Is DBNull Then Return String.Empty
            If Not Properties.EditFormat.IsEmpty() Then Return Properties.EditFormat.GetDisplayText(EditValue)
            Return DisplayText
        End Function

        ''' <summary>True while the typed text does not parse to the value's type (the value is left as it was).</summary>
        Friend Property TextInvalid As Boolean

        Protected Sub SetBoxText(shown As String)
            TextInvalid = False
            If fBox.Text = shown Then Return
            fUpdating = True
            Try
                fBox.Text = shown
            Finally
                fUpdating = False
            End Try
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(fBox Is Nothing, String.Empty, fBox.Text)
            End Get
            Set(value As String)
                If fBox IsNot Nothing Then fBox.Text = value
            End Set
        End Property

        Public Shadows Property TabStop As Boolean
            Get
                Return fBox.TabStop
            End Get
            Set(value As Boolean)
                fBox.TabStop = value
            End Set
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            ApplyProperties()
        End Sub

        Private fPrompt As Label

        ''' <summary>Shows NullValuePrompt in grey while the box is empty (and, unless ShowNullValuePromptWhenFocused, not focused).</summary>
        Private Sub UpdatePrompt()
            If fBox Is Nothing OrElse Not TypeOf MyBase.Properties Is RepositoryItemTextEdit Then Return
            Dim show = Properties.NullValuePrompt <> String.Empty AndAlso fBox.Text = String.Empty AndAlso fBox.Visible AndAlso (Not fBox.Focused OrElse Properties.ShowNullValuePromptWhenFocused)
            If show AndAlso fPrompt Is Nothing Then
                fPrompt = New Label With {.ForeColor = SystemColors.GrayText, .BackColor = fBox.BackColor, .AutoSize = False, .Location = New Point(2, 1), .UseMnemonic = False, .Cursor = Cursors.IBeam}
                AddHandler fPrompt.Click, Sub() fBox.Focus()
                fBox.Controls.Add(fPrompt)
            End If
            If fPrompt Is Nothing Then Return
            fPrompt.Text = Properties.NullValuePrompt
            fPrompt.Font = fBox.Font
            fPrompt.Size = New Size(Math.Max(0, fBox.ClientSize.Width - 4), Math.Max(0, fBox.ClientSize.Height - 2))
            fPrompt.Visible = show
        End Sub

        Protected Overridable Sub ApplyProperties()
            If fBox Is Nothing Then Return
            UpdatePrompt()
            fBox.UseSystemPasswordChar = Properties.UseSystemPasswordChar
            If Properties.PasswordChar <> Nothing Then fBox.PasswordChar = Properties.PasswordChar
            fBox.ReadOnly = Properties.ReadOnly OrElse IsTextReadOnly
            fBox.Visible = Not IsTextHidden
            ' A MaxLength of zero or less becomes a 32767-character limit in this stub, whereas in
            ' DevExpress a MaxLength of zero means the length is not limited.
            fBox.MaxLength = If(Properties.MaxLength > 0, Properties.MaxLength, 32767)
            fBox.CharacterCasing = Properties.CharacterCasing
            fBox.BorderStyle = If(Properties.BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            Dim a = Properties.Appearance
            If Not a.GetBackColor().IsEmpty AndAlso a.GetBackColor().A = 255 Then fBox.BackColor = a.GetBackColor()
            If Not a.ForeColor.IsEmpty Then fBox.ForeColor = a.ForeColor
            If a.Options.UseFont Then fBox.Font = a.Font
            fBox.TextAlign = If(a.TextOptions.HAlignment = HorzAlignment.Far, HorizontalAlignment.Right, If(a.TextOptions.HAlignment = HorzAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
            If Properties.ReadOnly AndAlso Properties.UseReadOnlyAppearance AndAlso Properties.AppearanceReadOnly.GetBackColor().A = 255 Then fBox.BackColor = Properties.AppearanceReadOnly.GetBackColor()
        End Sub

        Protected Overridable ReadOnly Property IsTextReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overridable ReadOnly Property IsTextHidden As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If fBox.Visible AndAlso Not fBox.Focused Then fBox.Focus()
        End Sub

        Protected Overrides Sub [Select](directed As Boolean, forward As Boolean)
            If fBox.Visible Then fBox.Select() Else MyBase.Select(directed, forward)
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If Not Properties.ReadOnly Then SetBoxText(GetEditText())
        End Sub

        Public Sub SelectAll()
            fBox.SelectAll()
        End Sub

        Public Sub DeselectAll()
            fBox.DeselectAll()
        End Sub

        Public Overloads Sub [Select](start As Integer, length As Integer)
            fBox.Select(start, length)
        End Sub

        Public Property SelectionStart As Integer
            Get
                Return fBox.SelectionStart
            End Get
            Set(value As Integer)
                fBox.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return fBox.SelectionLength
            End Get
            Set(value As Integer)
                fBox.SelectionLength = value
            End Set
        End Property

        Public Property SelectedText As String
            Get
                Return fBox.SelectedText
            End Get
            Set(value As String)
                fBox.SelectedText = value
            End Set
        End Property

        Public Sub ScrollToCaret()
            fBox.ScrollToCaret()
        End Sub

        Public Sub Copy()
            fBox.Copy()
        End Sub

        Public Sub Paste()
            fBox.Paste()
        End Sub

        Public Sub Cut()
            fBox.Cut()
        End Sub

        Public Sub Undo()
            fBox.Undo()
        End Sub
    End Class

    ''' <summary>A multi-line text editor.</summary>
    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            fBox.Multiline = True
            fBox.AcceptsReturn = True
            fBox.ScrollBars = ScrollBars.Vertical
            fBox.WordWrap = True
            Height = 96
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MemoEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property
        Public ReadOnly Property Lines As String()
            Get
                Return fBox.Lines
            End Get
        End Property
        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If fBox Is Nothing OrElse Not TypeOf MyBase.Properties Is RepositoryItemMemoEdit Then Return
            fBox.ScrollBars = Properties.ScrollBars
            fBox.WordWrap = Properties.WordWrap
            fBox.AcceptsTab = Properties.AcceptsTab
        End Sub
    End Class

    ''' <summary>A small button of a ButtonEdit: the caption or image, else a drawn glyph for its Kind.</summary>
    Friend Class EditorButtonControl
        Inherits Button
        Public Sub New(button As EditorButton)
            Me.EditorButton = button
            TabStop = False
            SetStyle(ControlStyles.Selectable, False)
            Margin = Padding.Empty
            Padding = Padding.Empty
            Refresh(button)
        End Sub
        Public ReadOnly Property EditorButton As EditorButton
        Private ReadOnly Property ShowsGlyph As Boolean
            Get
                Return Image Is Nothing AndAlso Text = String.Empty
            End Get
        End Property
        Public Overloads Sub Refresh(b As EditorButton)
            Image = b.ImageOptions.GetImage()
            Text = If(b.Kind = ButtonPredefines.Glyph, b.Caption, If(b.Kind = ButtonPredefines.OK AndAlso Image Is Nothing, If(b.Caption = String.Empty, "OK", b.Caption), String.Empty))
            TextImageRelation = If(Image IsNot Nothing AndAlso Text <> String.Empty, TextImageRelation.ImageBeforeText, TextImageRelation.Overlay)
            Enabled = b.Enabled
            Dim w = If(Image IsNot Nothing, Image.Width + 6, 0) + If(Text <> String.Empty, TextRenderer.MeasureText(Text, Font, Size.Empty, TextFormatFlags.NoPadding).Width + 8, 0)
            Width = If(b.Width > 0, b.Width, Math.Max(18, w))
            Dock = If(b.IsLeft, DockStyle.Left, DockStyle.Right)
            Invalidate()
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Mono's button draws no caption in an editor's short height; it is drawn here then.
            If Text <> String.Empty AndAlso Height < Font.Height + 10 Then
                Dim r = ClientRectangle
                If Image IsNot Nothing Then r = New Rectangle(Image.Width + 4, 0, Width - Image.Width - 4, Height)
                e.Graphics.FillRectangle(SystemBrushes.Control, Rectangle.Inflate(r, -2, -2))
                TextRenderer.DrawText(e.Graphics, Text, Font, r, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            End If
            If Not ShowsGlyph Then Return
            Dim g = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim c = If(Enabled, SystemColors.ControlText, SystemColors.GrayText)
            Dim cx = Width \ 2, cy = Height \ 2
            Using p As New Pen(c, 1.6F), b As New SolidBrush(c)
                Select Case EditorButton.Kind
                    Case ButtonPredefines.Combo, ButtonPredefines.Down, ButtonPredefines.DropDown, ButtonPredefines.SpinDown
                        g.FillPolygon(b, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 3)})
                    Case ButtonPredefines.Up, ButtonPredefines.SpinUp
                        g.FillPolygon(b, {New Point(cx - 4, cy + 2), New Point(cx + 4, cy + 2), New Point(cx, cy - 3)})
                    Case ButtonPredefines.Left, ButtonPredefines.SpinLeft
                        g.FillPolygon(b, {New Point(cx + 2, cy - 4), New Point(cx + 2, cy + 4), New Point(cx - 3, cy)})
                    Case ButtonPredefines.Right, ButtonPredefines.SpinRight
                        g.FillPolygon(b, {New Point(cx - 2, cy - 4), New Point(cx - 2, cy + 4), New Point(cx + 3, cy)})
                    Case ButtonPredefines.Close, ButtonPredefines.Delete, ButtonPredefines.Clear
                        g.DrawLine(p, cx - 3, cy - 3, cx + 3, cy + 3) : g.DrawLine(p, cx - 3, cy + 3, cx + 3, cy - 3)
                    Case ButtonPredefines.Plus
                        g.DrawLine(p, cx - 4, cy, cx + 4, cy) : g.DrawLine(p, cx, cy - 4, cx, cy + 4)
                    Case ButtonPredefines.Minus
                        g.DrawLine(p, cx - 4, cy, cx + 4, cy)
                    Case ButtonPredefines.Search
                        g.DrawEllipse(p, cx - 4, cy - 4, 6, 6) : g.DrawLine(p, cx + 1, cy + 1, cx + 4, cy + 4)
                    Case ButtonPredefines.Info, ButtonPredefines.Help
                        g.FillEllipse(b, cx - 1, cy - 5, 2, 2) : g.DrawLine(p, cx, cy - 1, cx, cy + 4)
                    Case ButtonPredefines.Undo, ButtonPredefines.Redo
                        g.DrawArc(p, cx - 4, cy - 3, 8, 7, 180, If(EditorButton.Kind = ButtonPredefines.Undo, 200, -200))
                    Case ButtonPredefines.Ellipsis
                        For i = -1 To 1 : g.FillEllipse(b, cx + i * 4 - 1, cy + 1, 2.5F, 2.5F) : Next
                End Select
            End Using
        End Sub
    End Class

    ''' <summary>A text editor with buttons (Properties.Buttons); a click raises ButtonPressed and ButtonClick.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly fButtonControls As New List(Of EditorButtonControl)
        Private fBuilding As Boolean

        Public Sub New()
            MyBase.New()
            RebuildButtons()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ButtonEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Public Custom Event ButtonClick As ButtonPressedEventHandler
            AddHandler(value As ButtonPressedEventHandler)
                AddHandler Properties.ButtonClick, value
            End AddHandler
            RemoveHandler(value As ButtonPressedEventHandler)
                RemoveHandler Properties.ButtonClick, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ButtonPressedEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event ButtonPressed As ButtonPressedEventHandler
            AddHandler(value As ButtonPressedEventHandler)
                AddHandler Properties.ButtonPressed, value
            End AddHandler
            RemoveHandler(value As ButtonPressedEventHandler)
                RemoveHandler Properties.ButtonPressed, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ButtonPressedEventArgs)
            End RaiseEvent
        End Event

        Protected Overrides ReadOnly Property IsTextReadOnly As Boolean
            Get
                Return Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            End Get
        End Property

        Protected Overrides ReadOnly Property IsTextHidden As Boolean
            Get
                Return Properties.TextEditStyle = TextEditStyles.HideTextEditor
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            RebuildButtons()
        End Sub

        ''' <summary>Makes one child button per visible EditorButton.</summary>
        Private Sub RebuildButtons()
            If fBox Is Nothing OrElse fBuilding OrElse Not TypeOf MyBase.Properties Is RepositoryItemButtonEdit Then Return
            fBuilding = True
            Try
                Dim wanted = Properties.Buttons.Where(Function(b) b.Visible).ToList()
                If wanted.Count = fButtonControls.Count AndAlso wanted.Select(Function(b, i) fButtonControls(i).EditorButton Is b).All(Function(x) x) Then
                    For Each c In fButtonControls : c.Refresh(c.EditorButton) : Next
                    Return
                End If
                SuspendLayout()
                For Each c In fButtonControls
                    Controls.Remove(c)
                    c.Dispose()
                Next
                fButtonControls.Clear()
                For Each b In Enumerable.Reverse(wanted)
                    Dim c As New EditorButtonControl(b)
                    AddHandler c.MouseDown, Sub(s, e) If e.Button = MouseButtons.Left Then Properties.RaiseButtonPressed(New ButtonPressedEventArgs(b))
                    AddHandler c.Click, Sub() PerformButtonClick(b)
                    fButtonControls.Insert(0, c)
                    Controls.Add(c)
                Next
                fBox.BringToFront()
                ResumeLayout()
            Finally
                fBuilding = False
            End Try
        End Sub

        ''' <summary>Raises ButtonClick for button (as a click on it would).</summary>
        Public Sub PerformClick(button As EditorButton)
            If button Is Nothing Then Return
            Properties.RaiseButtonPressed(New ButtonPressedEventArgs(button))
            PerformButtonClick(button)
        End Sub

        Protected Overridable Sub PerformButtonClick(button As EditorButton)
            If Not button.Enabled Then Return
            OnButtonClick(New ButtonPressedEventArgs(button))
        End Sub

        Protected Overridable Sub OnButtonClick(e As ButtonPressedEventArgs)
            Properties.RaiseButtonClick(e)
        End Sub

        ''' <summary>Bounds of the child button that shows button (editor coordinates).</summary>
        Friend Function GetButtonBounds(button As EditorButton) As Rectangle
            Dim c = fButtonControls.FirstOrDefault(Function(x) x.EditorButton Is button)
            Return If(c Is Nothing, Rectangle.Empty, c.Bounds)
        End Function
    End Class

    Public Class HyperLinkEdit
        Inherits ButtonEdit
        Public Sub New()
            fBox.ForeColor = Color.Blue
            fBox.Font = New Font(fBox.Font, FontStyle.Underline)
            fBox.Cursor = Cursors.Hand
            AddHandler fBox.DoubleClick, Sub() ShowBrowser()
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "HyperLinkEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemHyperLinkEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemHyperLinkEdit)
            End Get
        End Property
        Public Custom Event OpenLink As OpenLinkEventHandler
            AddHandler(value As OpenLinkEventHandler)
                AddHandler Properties.OpenLink, value
            End AddHandler
            RemoveHandler(value As OpenLinkEventHandler)
                RemoveHandler Properties.OpenLink, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As OpenLinkEventArgs)
            End RaiseEvent
        End Event
        ''' <summary>Raises OpenLink and, unless handled, opens the link.</summary>
        Public Sub ShowBrowser()
            Dim e As New OpenLinkEventArgs(EditValue)
            Properties.RaiseOpenLink(e)
            If e.Handled OrElse e.EditValue Is Nothing Then Return
            Try
                Process.Start(Convert.ToString(e.EditValue))
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Public Class BaseSpinEdit
        Inherits ButtonEdit
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemBaseSpinEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemBaseSpinEdit)
            End Get
        End Property
        Public Custom Event Spin As SpinEventHandler
            AddHandler(value As SpinEventHandler)
                AddHandler Properties.Spin, value
            End AddHandler
            RemoveHandler(value As SpinEventHandler)
                RemoveHandler Properties.Spin, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As SpinEventArgs)
            End RaiseEvent
        End Event
        Protected Overrides Sub PerformButtonClick(button As EditorButton)
            If button.Kind = ButtonPredefines.SpinUp OrElse button.Kind = ButtonPredefines.SpinDown Then
                Dim e As New SpinEventArgs(button.Kind = ButtonPredefines.SpinUp)
                Properties.RaiseSpin(e)
                If Not e.Handled Then OnSpin(e.IsSpinUp)
                Return
            End If
            MyBase.PerformButtonClick(button)
        End Sub
        Protected Overridable Sub OnSpin(up As Boolean)
        End Sub
    End Class

    ''' <summary>A numeric editor with up/down buttons; EditValue is a Decimal.</summary>
    Public Class SpinEdit
        Inherits BaseSpinEdit
        Public Sub New()
            MyBase.EditValue = 0D
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SpinEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSpinEdit)
            End Get
        End Property
        Public Property Value As Decimal
            Get
                Return If(EditValue Is Nothing OrElse TypeOf EditValue Is DBNull, 0D, Convert.ToDecimal(EditValue))
            End Get
            Set(value As Decimal)
                EditValue = value
            End Set
        End Property
        ''' <summary>
        ''' This override never raises ParseEditValue and never sets TextInvalid, so ParseEditValue
        ''' handlers on a SpinEdit are not called in this stub, whereas DevExpress raises
        ''' ParseEditValue for every editor type.
        ''' </summary>
        Protected Overrides Sub OnBoxTextChanged(text As String)
            Dim d As Decimal
            If Decimal.TryParse(text, d) Then SetEditValue(Clamp(d), True) Else If text = String.Empty Then SetEditValue(Nothing, True)
        End Sub
        Private Function Clamp(d As Decimal) As Decimal
            If Properties.MaxValue > Properties.MinValue Then d = Math.Max(Properties.MinValue, Math.Min(Properties.MaxValue, d))
            If Not Properties.IsFloatValue Then d = Math.Round(d)
            Return d
        End Function
        Protected Overrides Sub OnSpin(up As Boolean)
            If Properties.ReadOnly Then Return
            SetEditValue(Clamp(Value + If(up, Properties.Increment, -Properties.Increment)), True)
        End Sub
    End Class

    ''' <summary>A time editor (text plus spin button); EditValue is a DateTime.</summary>
    Public Class TimeEdit
        Inherits ButtonEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TimeEdit"
            End Get
        End Property
        Public Property Time As Date
            Get
                Return If(TypeOf EditValue Is Date, CDate(EditValue), Date.MinValue)
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property
    End Class

End Namespace
