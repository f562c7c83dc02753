' Stand-in for DevExpress.XtraEditors popup editors: a drop-down form under the editor (list, calendar, memo, checked list or a PopupContainerControl).
Imports DevExpress.Utils
Imports DevExpress.Utils.Win
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Popup

    ''' <summary>The borderless form a popup editor drops down; Escape cancels, Enter accepts, leaving it cancels.</summary>
    Public Class PopupBaseForm
        Inherits Form

        Private fClosing As Boolean

        Public Sub New(ownerEdit As PopupBaseEdit)
            Me.OwnerEdit = ownerEdit
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            MinimumSize = New Size(20, 20)
            Padding = New Padding(1)
            BackColor = SystemColors.ControlDark
        End Sub

        Public ReadOnly Property OwnerEdit As PopupBaseEdit

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overridable Sub ClosePopup()
            OwnerEdit?.ClosePopup()
        End Sub

        Public Sub CancelPopup()
            OwnerEdit?.CancelPopup()
        End Sub

        Friend Sub MarkClosing()
            fClosing = True
        End Sub

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If keyData = Keys.Escape Then CancelPopup() : Return True
            If keyData = Keys.Enter Then ClosePopup() : Return True
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            If Not fClosing AndAlso OwnerEdit IsNot Nothing AndAlso OwnerEdit.IsPopupOpen AndAlso OwnerEdit.Properties.CloseOnOuterMouseClick Then BeginInvoke(New Action(AddressOf CancelPopup))
        End Sub
    End Class

    ''' <summary>The drop-down of a PopupContainerEdit: its content handles Enter; Escape cancels.</summary>
    Public Class PopupContainerForm
        Inherits PopupBaseForm
        Public Sub New(ownerEdit As PopupBaseEdit)
            MyBase.New(ownerEdit)
        End Sub
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso TypeOf OwnerEdit Is PopupContainerEdit AndAlso Not TypeOf OwnerEdit Is CheckedComboBoxEdit Then Return False
            Return MyBase.ProcessDialogKey(keyData)
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>A button editor with a drop-down: ShowPopup, ClosePopup (accepts), CancelPopup.</summary>
    Public Class PopupBaseEdit
        Inherits ButtonEdit
        Implements IPopupControl

        Private fPopup As PopupBaseForm

        Public Sub New()
            MyBase.New()
            AddHandler fBox.MouseUp, Sub(s, e) If e.Button = MouseButtons.Left AndAlso IsTextReadOnly AndAlso Not Properties.ReadOnly Then If IsPopupOpen Then ClosePopup() Else ShowPopup()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "PopupBaseEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupBase)
            End Get
        End Property

        Public Custom Event QueryPopUp As CancelEventHandler
            AddHandler(value As CancelEventHandler)
                AddHandler Properties.QueryPopUp, value
            End AddHandler
            RemoveHandler(value As CancelEventHandler)
                RemoveHandler Properties.QueryPopUp, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As CancelEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event Popup As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.Popup, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.Popup, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event
        Public Custom Event QueryCloseUp As CancelEventHandler
            AddHandler(value As CancelEventHandler)
                AddHandler Properties.QueryCloseUp, value
            End AddHandler
            RemoveHandler(value As CancelEventHandler)
                RemoveHandler Properties.QueryCloseUp, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As CancelEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event CloseUp As CloseUpEventHandler
            AddHandler(value As CloseUpEventHandler)
                AddHandler Properties.CloseUp, value
            End AddHandler
            RemoveHandler(value As CloseUpEventHandler)
                RemoveHandler Properties.CloseUp, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As CloseUpEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event Closed As ClosedEventHandler
            AddHandler(value As ClosedEventHandler)
                AddHandler Properties.Closed, value
            End AddHandler
            RemoveHandler(value As ClosedEventHandler)
                RemoveHandler Properties.Closed, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As ClosedEventArgs)
            End RaiseEvent
        End Event

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return fPopup IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property PopupWindow As PopupContainerForm Implements IPopupControl.PopupWindow
            Get
                Return TryCast(fPopup, PopupContainerForm)
            End Get
        End Property

        Public ReadOnly Property PopupForm As PopupBaseForm
            Get
                Return fPopup
            End Get
        End Property

        ''' <summary>The drop-down form (Nothing: this editor has none).</summary>
        Protected Overridable Function CreatePopupForm() As PopupBaseForm
            Return Nothing
        End Function

        Protected Overridable Function GetPopupSize(form As PopupBaseForm) As Size
            Return PopupFormSizeOr(New Size(Math.Max(Width, 200), 200))
        End Function

        ''' <summary>Properties.PopupFormSize, where a zero part means that part of the default size.</summary>
        Protected Function PopupFormSizeOr(defaultSize As Size) As Size
            Dim s = Properties.PopupFormSize
            Return New Size(If(s.Width > 0, s.Width, defaultSize.Width), If(s.Height > 0, s.Height, defaultSize.Height))
        End Function

        Public Overridable Sub ShowPopup()
            If IsPopupOpen OrElse Not Enabled Then Return
            Dim q As New CancelEventArgs
            Properties.RaiseQueryPopUp(q)
            If q.Cancel Then Return
            Dim f = CreatePopupForm()
            If f Is Nothing Then Return
            fPopup = f
            Dim size = GetPopupSize(f)
            Dim pos = PointToScreen(New Point(0, Height))
            Dim screenArea = Screen.FromControl(Me).WorkingArea
            If pos.Y + size.Height > screenArea.Bottom Then pos.Y = Math.Max(screenArea.Top, PointToScreen(Point.Empty).Y - size.Height)
            If pos.X + size.Width > screenArea.Right Then pos.X = Math.Max(screenArea.Left, screenArea.Right - size.Width)
            f.Bounds = New Rectangle(pos, size)
            f.Show(FindForm())
            Properties.RaisePopup(EventArgs.Empty)
            OnPopupShown(f)
        End Sub

        Protected Overridable Sub OnPopupShown(form As PopupBaseForm)
        End Sub

        ''' <summary>Closes the drop-down and takes its value.</summary>
        Public Sub ClosePopup()
            ClosePopup(PopupCloseMode.Normal)
        End Sub

        Public Sub ClosePopup(closeMode As PopupCloseMode)
            DoClosePopup(closeMode)
        End Sub

        ''' <summary>Closes the drop-down and keeps the old value.</summary>
        Public Sub CancelPopup()
            DoClosePopup(PopupCloseMode.Cancel)
        End Sub

        Private Sub DoClosePopup(mode As PopupCloseMode)
            If fPopup Is Nothing Then Return
            Dim q As New CancelEventArgs
            Properties.RaiseQueryCloseUp(q)
            If q.Cancel AndAlso mode <> PopupCloseMode.Cancel Then Return
            Dim accept = mode <> PopupCloseMode.Cancel
            Dim e As New CloseUpEventArgs(If(accept, GetPopupResultValue(), EditValue), accept, mode)
            Properties.RaiseCloseUp(e)
            Dim f = fPopup
            fPopup = Nothing
            f.MarkClosing()
            OnPopupClosing(f)
            f.Hide()
            f.Dispose()
            If e.AcceptValue Then SetEditValue(e.Value, True)
            Properties.RaiseClosed(New ClosedEventArgs(mode))
            If fBox.Visible Then fBox.Focus()
            UpdateDisplay()
        End Sub

        Protected Overridable Sub OnPopupClosing(form As PopupBaseForm)
        End Sub

        ''' <summary>The value the drop-down holds when it is accepted.</summary>
        Protected Overridable Function GetPopupResultValue() As Object
            Return EditValue
        End Function

        Protected Overrides Sub PerformButtonClick(button As EditorButton)
            If button.Index = Properties.ActionButtonIndex AndAlso (button.Kind = ButtonPredefines.Combo OrElse button.Kind = ButtonPredefines.DropDown OrElse button.Kind = ButtonPredefines.Down OrElse button.Kind = ButtonPredefines.Ellipsis OrElse button.Kind = ButtonPredefines.Glyph) AndAlso CreatesPopup Then
                If Properties.ReadOnly Then Return
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
                Return
            End If
            MyBase.PerformButtonClick(button)
        End Sub

        Protected Overridable ReadOnly Property CreatesPopup As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Properties.ReadOnly Then Return
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape AndAlso IsPopupOpen Then
                CancelPopup() : e.Handled = True
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fPopup IsNot Nothing Then
                fPopup.MarkClosing()
                fPopup.Dispose()
                fPopup = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class PopupBaseAutoSearchEdit
        Inherits PopupBaseEdit
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBaseAutoSearchEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupBaseAutoSearchEdit)
            End Get
        End Property
    End Class

    ''' <summary>A popup form holding one control that fills it.</summary>
    Friend Class HostPopupForm
        Inherits PopupContainerForm
        Public Sub New(owner As PopupBaseEdit, content As Control)
            MyBase.New(owner)
            content.Dock = DockStyle.Fill
            Controls.Add(content)
            Me.Content = content
        End Sub
        Public ReadOnly Property Content As Control
    End Class

    ''' <summary>A date editor with a calendar drop-down; EditValue is a DateTime.</summary>
    Public Class DateEdit
        Inherits PopupBaseEdit

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "DateEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Public Property DateTime As Date
            Get
                Return If(TypeOf EditValue Is Date, CDate(EditValue), Date.MinValue)
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property

        Public Property DateTimeOffset As DateTimeOffset
            Get
                Return New DateTimeOffset(DateTime)
            End Get
            Set(value As DateTimeOffset)
                EditValue = value.DateTime
            End Set
        End Property

        Protected Overrides Sub OnBoxTextChanged(text As String)
            Dim pe As New ConvertEditValueEventArgs(text)
            Properties.RaiseParseEditValue(pe)
            If pe.Handled Then SetEditValue(pe.Value, True) : Return
            Dim d As Date
            If text.Trim() = String.Empty Then
                SetEditValue(Nothing, True)
            ElseIf Date.TryParseExact(text, Properties.GetDateFormat(), Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d) OrElse Date.TryParse(text, d) Then
                SetEditValue(d, True)
            End If
        End Sub

        Protected Overrides Function GetEditText() As String
            Return DisplayText
        End Function

        Protected Overrides Function CreatePopupForm() As PopupBaseForm
            ' Mono's calendar draws no day names or days at its default 8.25pt (the cells come out shorter than the text); at 8pt it draws them.
            Dim cal As New MonthCalendar With {.MaxSelectionCount = 1, .Font = New Font(FontFamily.GenericSansSerif, 8.0F)}
            If TypeOf EditValue Is Date Then cal.SetDate(CDate(EditValue))
            If Properties.MinValue > Date.MinValue Then cal.MinDate = Properties.MinValue
            If Properties.MaxValue > Date.MinValue Then cal.MaxDate = Properties.MaxValue
            AddHandler cal.DateSelected, Sub() ClosePopup()
            Return New HostPopupForm(Me, cal)
        End Function

        Protected Overrides Function GetPopupSize(form As PopupBaseForm) As Size
            Dim cal = DirectCast(DirectCast(form, HostPopupForm).Content, MonthCalendar)
            Return New Size(cal.PreferredSize.Width + 2, cal.PreferredSize.Height + 2)
        End Function

        Protected Overrides Function GetPopupResultValue() As Object
            Dim cal = DirectCast(DirectCast(PopupForm, HostPopupForm).Content, MonthCalendar)
            Dim d = cal.SelectionStart.Date
            If TypeOf EditValue Is Date Then d = d.Add(CDate(EditValue).TimeOfDay)
            Return d
        End Function
    End Class

    ''' <summary>A numeric editor (the calculator drop-down is not shown); EditValue is a Decimal.</summary>
    Public Class CalcEdit
        Inherits PopupBaseEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CalcEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemCalcEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCalcEdit)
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
        Protected Overrides Sub OnBoxTextChanged(text As String)
            Dim pe As New ConvertEditValueEventArgs(text)
            Properties.RaiseParseEditValue(pe)
            If pe.Handled Then SetEditValue(pe.Value, True) : Return
            Dim d As Decimal
            If Decimal.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then
                SetEditValue(If(EditValue IsNot Nothing AndAlso Not TypeOf EditValue Is Decimal AndAlso Not TypeOf EditValue Is DBNull, Convert.ChangeType(d, EditValue.GetType()), d), True)
            ElseIf text = String.Empty Then
                SetEditValue(Nothing, True)
            End If
        End Sub
        ''' <summary>
        ''' DevExpress's CalcEdit drops down a calculator; here its drop-down button falls through
        ''' to ButtonEdit's click handling, and F4 or Alt+Down reach ShowPopup, which opens nothing
        ''' because the inherited CreatePopupForm gives Nothing.
        ''' </summary>
        Protected Overrides ReadOnly Property CreatesPopup As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>A one-line view of a memo with a multi-line drop-down.</summary>
    Public Class MemoExEdit
        Inherits PopupBaseEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MemoExEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemMemoExEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoExEdit)
            End Get
        End Property
        Protected Overrides Function CreatePopupForm() As PopupBaseForm
            Dim t As New TextBox With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = Properties.ScrollBars, .WordWrap = Properties.WordWrap, .Text = Convert.ToString(EditValue), .ReadOnly = Properties.ReadOnly}
            Dim f As New HostPopupForm(Me, t)
            ' Only an OK button is added, whereas DevExpress's MemoExEdit drop-down also has a
            ' Cancel button; here the memo is cancelled by Escape, which the form's
            ' ProcessDialogKey turns into CancelPopup.
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
            AddHandler ok.Click, Sub() ClosePopup()
            f.Controls.Add(ok)
            ok.BringToFront()
            t.BringToFront()
            Return f
        End Function
        Protected Overrides Function GetPopupResultValue() As Object
            Return DirectCast(DirectCast(PopupForm, HostPopupForm).Content, TextBox).Text
        End Function
    End Class

    ''' <summary>A simple list drop-down of strings/objects.</summary>
    Friend Class ListPopupForm
        Inherits PopupBaseForm
        Public ReadOnly List As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .BorderStyle = System.Windows.Forms.BorderStyle.None}
        Public Sub New(owner As PopupBaseEdit, items As IEnumerable, selected As Integer)
            MyBase.New(owner)
            For Each i In items : List.Items.Add(i) : Next
            If selected >= 0 AndAlso selected < List.Items.Count Then List.SelectedIndex = selected
            Controls.Add(List)
            AddHandler List.MouseClick, Sub() If List.SelectedIndex >= 0 Then ClosePopup()
        End Sub
    End Class

    ''' <summary>A combo box: EditValue is the chosen item (or the typed text).</summary>
    Public Class ComboBoxEdit
        Inherits PopupBaseAutoSearchEdit

        Private fLastIndex As Integer = -1

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ComboBoxEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemComboBox)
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
        Public Custom Event SelectedValueChanged As EventHandler
            AddHandler(value As EventHandler)
                AddHandler Properties.SelectedValueChanged, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler Properties.SelectedValueChanged, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event

        Protected Overridable Function IndexOfValue(value As Object) As Integer
            For i = 0 To Properties.Items.Count - 1
                If Object.Equals(Properties.Items(i), value) Then Return i
            Next
            Return -1
        End Function

        Protected Overridable Function ValueOfItem(item As Object) As Object
            Return item
        End Function

        Public Property SelectedIndex As Integer
            Get
                Return IndexOfValue(EditValue)
            End Get
            Set(value As Integer)
                EditValue = If(value >= 0 AndAlso value < Properties.Items.Count, ValueOfItem(Properties.Items(value)), Nothing)
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Dim i = SelectedIndex
                Return If(i >= 0, Properties.Items(i), EditValue)
            End Get
            Set(value As Object)
                Dim i = Properties.Items.IndexOf(value)
                If i >= 0 Then SelectedIndex = i Else EditValue = value
            End Set
        End Property

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim i = SelectedIndex
            If i <> fLastIndex Then
                fLastIndex = i
                Properties.RaiseSelectedIndexChanged(EventArgs.Empty)
                Properties.RaiseSelectedValueChanged(EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnBoxTextChanged(text As String)
            For i = 0 To Properties.Items.Count - 1
                If String.Equals(Properties.Items(i).ToString(), text, If(Properties.CaseSensitiveSearch, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)) Then
                    SetEditValue(ValueOfItem(Properties.Items(i)), True)
                    Return
                End If
            Next
            MyBase.OnBoxTextChanged(text)
        End Sub

        Protected Overrides Function CreatePopupForm() As PopupBaseForm
            Return New ListPopupForm(Me, Properties.Items, SelectedIndex)
        End Function

        Protected Overrides Function GetPopupSize(form As PopupBaseForm) As Size
            Dim l = DirectCast(form, ListPopupForm).List
            Return New Size(Math.Max(Width, 80), Math.Min(Math.Max(1, Properties.Items.Count), Math.Max(1, Properties.DropDownRows)) * l.ItemHeight + 4)
        End Function

        Protected Overrides Function GetPopupResultValue() As Object
            Dim l = DirectCast(PopupForm, ListPopupForm).List
            Return If(l.SelectedIndex >= 0, ValueOfItem(Properties.Items(l.SelectedIndex)), EditValue)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Properties.ReadOnly OrElse e.Alt Then Return
            If IsPopupOpen Then
                Dim l = DirectCast(PopupForm, ListPopupForm).List
                If e.KeyCode = Keys.Down AndAlso l.SelectedIndex < l.Items.Count - 1 Then l.SelectedIndex += 1 : e.Handled = True
                If e.KeyCode = Keys.Up AndAlso l.SelectedIndex > 0 Then l.SelectedIndex -= 1 : e.Handled = True
                If e.KeyCode = Keys.Enter Then ClosePopup() : e.Handled = True
            ElseIf e.KeyCode = Keys.Down AndAlso SelectedIndex < Properties.Items.Count - 1 Then
                SelectedIndex += 1 : e.Handled = True
            ElseIf e.KeyCode = Keys.Up AndAlso SelectedIndex > 0 Then
                SelectedIndex -= 1 : e.Handled = True
            End If
        End Sub
    End Class

    ''' <summary>A combo of ImageComboBoxItems: EditValue is the item's Value, the text its Description.</summary>
    Public Class ImageComboBoxEdit
        Inherits ComboBoxEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ImageComboBoxEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemImageComboBox
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemImageComboBox)
            End Get
        End Property
        Protected Overrides Function IndexOfValue(value As Object) As Integer
            For i = 0 To Properties.Items.Count - 1
                Dim it = TryCast(Properties.Items(i), ImageComboBoxItem)
                If it IsNot Nothing AndAlso Object.Equals(it.Value, value) Then Return i
            Next
            Return MyBase.IndexOfValue(value)
        End Function
        Protected Overrides Function ValueOfItem(item As Object) As Object
            Return If(TypeOf item Is ImageComboBoxItem, DirectCast(item, ImageComboBoxItem).Value, item)
        End Function
        Public Shadows Property SelectedItem As Object
            Get
                Dim i = SelectedIndex
                Return If(i >= 0, Properties.Items(i), Nothing)
            End Get
            Set(value As Object)
                MyBase.SelectedItem = value
            End Set
        End Property
    End Class

    ''' <summary>A combo that remembers entered values.</summary>
    Public Class MRUEdit
        Inherits ComboBoxEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MRUEdit"
            End Get
        End Property
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemMRUEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMRUEdit)
            End Get
        End Property
        Protected Overrides Sub OnValidated(e As EventArgs)
            MyBase.OnValidated(e)
            Dim t = Text
            If t <> String.Empty AndAlso Not Properties.Items.Contains(t) Then
                Properties.Items.Insert(0, t)
                While Properties.Items.Count > Properties.MaxItemCount AndAlso Properties.MaxItemCount > 0
                    Properties.Items.RemoveAt(Properties.Items.Count - 1)
                End While
            End If
        End Sub
    End Class

    ''' <summary>A panel shown inside a PopupContainerEdit's drop-down.</summary>
    Public Class PopupContainerControl
        Inherits PanelControl

        Private fInPopup As Boolean

        Public Sub New()
            MyBase.Visible = False
        End Sub

        Public Property OwnerEdit As PopupContainerEdit

        Friend Sub EnterPopup(form As Form, owner As PopupContainerEdit)
            OwnerEdit = owner
            HomeParent = Parent
            HomeBounds = Bounds
            HomeDock = Dock
            fInPopup = True
            Parent = form
            Dock = DockStyle.Fill
            MyBase.Visible = True
        End Sub

        Friend Sub LeavePopup()
            MyBase.Visible = False
            Parent = HomeParent
            Dock = HomeDock
            Bounds = HomeBounds
            fInPopup = False
            OwnerEdit = Nothing
        End Sub

        Private Property HomeParent As Control
        Private Property HomeBounds As Rectangle
        Private Property HomeDock As DockStyle

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If Not fInPopup AndAlso MyBase.Visible AndAlso Not DesignMode Then MyBase.Visible = False
            MyBase.OnVisibleChanged(e)
        End Sub
    End Class

    ''' <summary>An editor whose drop-down shows Properties.PopupControl; QueryResultValue gives the value.</summary>
    Public Class PopupContainerEdit
        Inherits PopupBaseEdit

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "PopupContainerEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemPopupContainerEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupContainerEdit)
            End Get
        End Property

        Public Custom Event QueryResultValue As QueryResultValueEventHandler
            AddHandler(value As QueryResultValueEventHandler)
                AddHandler Properties.QueryResultValue, value
            End AddHandler
            RemoveHandler(value As QueryResultValueEventHandler)
                RemoveHandler Properties.QueryResultValue, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As QueryResultValueEventArgs)
            End RaiseEvent
        End Event
        Public Custom Event QueryDisplayText As QueryDisplayTextEventHandler
            AddHandler(value As QueryDisplayTextEventHandler)
                AddHandler Properties.QueryDisplayText, value
            End AddHandler
            RemoveHandler(value As QueryDisplayTextEventHandler)
                RemoveHandler Properties.QueryDisplayText, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As QueryDisplayTextEventArgs)
            End RaiseEvent
        End Event

        Protected Overrides Function CreatePopupForm() As PopupBaseForm
            Dim pc = Properties.PopupControl
            If pc Is Nothing Then Return Nothing
            Dim f As New PopupContainerForm(Me)
            Dim size = pc.Size
            pc.EnterPopup(f, Me)
            If Properties.ShowPopupCloseButton Then
                Dim bar As New Panel With {.Dock = DockStyle.Bottom, .Height = 22}
                Dim close As New Button With {.Text = "✕", .Dock = DockStyle.Right, .Width = 22, .TabStop = False}
                AddHandler close.Click, Sub() CancelPopup()
                bar.Controls.Add(close)
                f.Controls.Add(bar)
            End If
            f.Tag = size
            Return f
        End Function

        Protected Overrides Function GetPopupSize(form As PopupBaseForm) As Size
            Dim s = CType(form.Tag, Size)
            Return PopupFormSizeOr(New Size(Math.Max(Width, s.Width + 2), s.Height + 2 + If(Properties.ShowPopupCloseButton, 22, 0)))
        End Function

        Protected Overrides Sub OnPopupClosing(form As PopupBaseForm)
            Properties.PopupControl?.LeavePopup()
        End Sub

        Protected Overrides Function GetPopupResultValue() As Object
            Dim e As New QueryResultValueEventArgs(EditValue)
            Properties.RaiseQueryResultValue(e)
            Return e.Value
        End Function
    End Class

    ''' <summary>A combo of check boxes; EditValue is the checked values joined by SeparatorChar.</summary>
    Public Class CheckedComboBoxEdit
        Inherits PopupContainerEdit

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CheckedComboBoxEdit"
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemCheckedComboBoxEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckedComboBoxEdit)
            End Get
        End Property

        Protected Overrides ReadOnly Property IsTextReadOnly As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Checks the items whose values are in value (a joined string or a list).</summary>
        Public Overloads Sub SetEditValue(value As Object)
            EditValue = value
        End Sub

        Public Sub RefreshEditValue()
            SetEditValue(JoinChecked(), False)
        End Sub

        Public Sub CheckAll()
            Properties.Items.CheckAll()
            RefreshEditValue()
        End Sub

        Public Sub SetEditValueFromChecked()
            RefreshEditValue()
        End Sub

        Private Function JoinChecked() As Object
            Dim vals = Properties.Items.GetCheckedValues()
            If vals.Count = 0 Then Return Nothing
            Return String.Join(Properties.SeparatorChar & " ", vals.Select(Function(v) Convert.ToString(v)))
        End Function

        Protected Overrides Sub OnEditValueChanged()
            Dim parts As List(Of String)
            If EditValue Is Nothing OrElse TypeOf EditValue Is DBNull Then
                parts = New List(Of String)
            ElseIf TypeOf EditValue Is IEnumerable AndAlso Not TypeOf EditValue Is String Then
                parts = DirectCast(EditValue, IEnumerable).Cast(Of Object).Select(Function(o) Convert.ToString(o)).ToList()
            Else
                parts = Convert.ToString(EditValue).Split(Properties.SeparatorChar).Select(Function(s) s.Trim()).ToList()
            End If
            For Each i In Properties.Items
                i.CheckState = If(parts.Contains(Convert.ToString(i.Value)), CheckState.Checked, CheckState.Unchecked)
            Next
            MyBase.OnEditValueChanged()
        End Sub

        Protected Overrides Function CreatePopupForm() As PopupBaseForm
            Dim l As New CheckedListBox With {.CheckOnClick = True, .IntegralHeight = False, .BorderStyle = System.Windows.Forms.BorderStyle.None}
            Dim all = Properties.SelectAllItemVisible AndAlso Properties.Items.Count > 1
            If all Then l.Items.Add(Properties.SelectAllItemCaption, Properties.Items.All(Function(i) i.Checked))
            For Each i In Properties.Items : l.Items.Add(i, i.CheckState) : Next
            AddHandler l.ItemCheck, Sub(s, e)
                                        If all AndAlso e.Index = 0 Then
                                            l.BeginInvoke(New Action(Sub()
                                                                         For k = 1 To l.Items.Count - 1 : l.SetItemChecked(k, l.GetItemChecked(0)) : Next
                                                                     End Sub))
                                        Else
                                            Properties.RaiseItemCheck(New DevExpress.XtraEditors.Controls.ItemCheckEventArgs(e.Index - If(all, 1, 0), e.NewValue))
                                        End If
                                    End Sub
            Dim f As New HostPopupForm(Me, l)
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
            AddHandler ok.Click, Sub() ClosePopup()
            f.Controls.Add(ok)
            ok.BringToFront() : l.BringToFront()
            Return f
        End Function

        Protected Overrides Function GetPopupSize(form As PopupBaseForm) As Size
            Return New Size(Math.Max(Width, 150), Math.Min(Properties.Items.Count + 1, Properties.DropDownRows + 1) * 18 + 30)
        End Function

        Protected Overrides Sub OnPopupClosing(form As PopupBaseForm)
        End Sub

        Protected Overrides Function GetPopupResultValue() As Object
            Dim l = DirectCast(DirectCast(PopupForm, HostPopupForm).Content, CheckedListBox)
            Dim offset = If(l.Items.Count > Properties.Items.Count, 1, 0)
            For k = 0 To Properties.Items.Count - 1
                Properties.Items(k).CheckState = l.GetItemCheckState(k + offset)
            Next
            Return JoinChecked()
        End Function
    End Class

End Namespace
