' Stand-in for DevExpress.XtraEditors.Repository: the settings an editor (or a grid or bar cell) is made from; CreateEditor makes the registered editor.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.ViewInfo

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>Editor settings and the events every editor made from them raises (sender is the editor).</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private fOwner As BaseEdit
        Private fReadOnly As Boolean
        Private fEnabled As Boolean = True
        Private fNullText As String = String.Empty
        Private fInitializing As Integer
        Private fUpdating As Integer

        Public Sub New()
            AddHandler DisplayFormat.Changed, Sub() OnPropertiesChanged()
        End Sub

        Private Shared ReadOnly fEventKeys As New List(Of Object)

        ''' <summary>A key for an event kept in Events; Assign copies the handlers of these keys.</summary>
        Protected Shared Function NewEventKey() As Object
            Dim k As New Object
            SyncLock fEventKeys
                fEventKeys.Add(k)
            End SyncLock
            Return k
        End Function

        Friend Sub SetOwnerEdit(owner As BaseEdit)
            fOwner = owner
        End Sub

        Public ReadOnly Property OwnerEdit As BaseEdit
            Get
                Return fOwner
            End Get
        End Property

        Protected ReadOnly Property EventSender As Object
            Get
                Return If(CObj(fOwner), Me)
            End Get
        End Property

        ''' <summary>The editor this item belongs to in EditorRegistrationInfo.</summary>
        Public Overridable ReadOnly Property EditorTypeName As String
            Get
                Return "BaseEdit"
            End Get
        End Property

        Public Property Name As String = String.Empty
        Public Property Tag As Object
        Public Property AutoHeight As Boolean = True
        Public Property AllowFocused As Boolean = True
        Public Property AllowMouseWheel As Boolean = True
        Public Property AllowHtmlDraw As DefaultBoolean = DefaultBoolean.Default
        Public Property UseReadOnlyAppearance As Boolean = True
        Public Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Public Property Padding As Padding
        Public Property ExportMode As Integer
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceFocused As New AppearanceObject
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo

        Public Property BorderStyle As BorderStyles
            Get
                Return fBorderStyle
            End Get
            Set(value As BorderStyles)
                fBorderStyle = value : OnPropertiesChanged()
            End Set
        End Property
        Private fBorderStyle As BorderStyles

        Public Property [ReadOnly] As Boolean
            Get
                Return fReadOnly
            End Get
            Set(value As Boolean)
                fReadOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(value As Boolean)
                fEnabled = value
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>The text shown for an empty value.</summary>
        Public Property NullText As String
            Get
                Return fNullText
            End Get
            Set(value As String)
                fNullText = If(value, String.Empty)
                OnPropertiesChanged()
            End Set
        End Property

        Public ReadOnly Property IsLoading As Boolean
            Get
                Return fInitializing > 0
            End Get
        End Property

        Public ReadOnly Property IsLockUpdate As Boolean
            Get
                Return fUpdating > 0 OrElse fInitializing > 0
            End Get
        End Property

        ''' <summary>Tells the owning editor to show changed settings.</summary>
        Protected Friend Sub OnPropertiesChanged()
            If IsLockUpdate Then Return
            fOwner?.OnPropertiesChanged()
            RaiseEvent PropertiesChanged(EventSender, EventArgs.Empty)
        End Sub

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing += 1
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            fInitializing = Math.Max(0, fInitializing - 1)
            OnPropertiesChanged()
        End Sub

        Public Overridable Sub BeginUpdate()
            fUpdating += 1
        End Sub

        Public Overridable Sub EndUpdate()
            fUpdating = Math.Max(0, fUpdating - 1)
            OnPropertiesChanged()
        End Sub

        Public Sub CancelUpdate()
            fUpdating = Math.Max(0, fUpdating - 1)
        End Sub

        ''' <summary>Copies settings and event handlers of item.</summary>
        Public Overridable Sub Assign(item As RepositoryItem)
            If item Is Nothing OrElse item Is Me Then Return
            BeginUpdate()
            Try
                Name = item.Name : Tag = item.Tag : fReadOnly = item.fReadOnly : fEnabled = item.fEnabled
                fNullText = item.fNullText : AutoHeight = item.AutoHeight : AllowFocused = item.AllowFocused
                AllowMouseWheel = item.AllowMouseWheel : AllowHtmlDraw = item.AllowHtmlDraw : fBorderStyle = item.fBorderStyle
                UseReadOnlyAppearance = item.UseReadOnlyAppearance : Padding = item.Padding
                Appearance.Assign(item.Appearance) : AppearanceFocused.Assign(item.AppearanceFocused)
                AppearanceReadOnly.Assign(item.AppearanceReadOnly) : AppearanceDisabled.Assign(item.AppearanceDisabled)
                DisplayFormat.Assign(item.DisplayFormat) : EditFormat.Assign(item.EditFormat)
                SyncLock fEventKeys
                    For Each k In fEventKeys
                        Dim d = TryCast(item.Events(k), [Delegate])
                        If d Is Nothing Then Continue For
                        For Each h In d.GetInvocationList()
                            Events.RemoveHandler(k, h)
                            Events.AddHandler(k, h)
                        Next
                    Next
                End SyncLock
            Finally
                EndUpdate()
            End Try
        End Sub

        ''' <summary>A new editor of EditorTypeName carrying these settings.</summary>
        Public Overridable Function CreateEditor() As BaseEdit
            Dim info = EditorRegistrationInfo.Default.Editors(EditorTypeName)
            Dim edit = If(info IsNot Nothing, info.CreateEditor(), New TextEdit())
            edit.Properties.Assign(Me)
            Return edit
        End Function

        Public Overridable Function CreateViewInfo() As BaseEditViewInfo
            Dim info = EditorRegistrationInfo.Default.Editors(EditorTypeName)
            Dim vi = If(info IsNot Nothing, info.CreateViewInfo(Me), New BaseEditViewInfo(Me))
            vi.OwnerEdit = OwnerEdit
            Return vi
        End Function

        Public Overridable Function CreatePainter() As BaseEditPainter
            Dim info = EditorRegistrationInfo.Default.Editors(EditorTypeName)
            Return If(info?.Painter, New BaseEditPainter())
        End Function

        Public Overridable Function Clone() As Object
            Dim item = DirectCast(Activator.CreateInstance(Me.GetType()), RepositoryItem)
            item.Assign(Me)
            Return item
        End Function

        Public Overridable Function IsNullValue(value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is DBNull
        End Function

        ''' <summary>The text shown for value: DisplayFormat, then CustomDisplayText.</summary>
        Public Overridable Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim text = If(IsNullValue(editValue), NullText, If(format, DisplayFormat).GetDisplayText(editValue))
            Dim e As New CustomDisplayTextEventArgs(editValue, text)
            RaiseCustomDisplayText(e)
            Return e.DisplayText
        End Function

        Public Function GetDisplayText(editValue As Object) As String
            Return GetDisplayText(DisplayFormat, editValue)
        End Function

        Public Overridable Function GetNormalizedValue(value As Object) As Object
            Return value
        End Function

        Private Shared ReadOnly evEditValueChanged As Object = NewEventKey()
        Public Custom Event EditValueChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evEditValueChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evEditValueChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evEditValueChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseEditValueChanged(e As EventArgs)
            RaiseEvent EditValueChanged(EventSender, e)
        End Sub
        Private Shared ReadOnly evEditValueChanging As Object = NewEventKey()
        Public Custom Event EditValueChanging As ChangingEventHandler
            AddHandler(value As ChangingEventHandler)
                Events.AddHandler(evEditValueChanging, value)
            End AddHandler
            RemoveHandler(value As ChangingEventHandler)
                Events.RemoveHandler(evEditValueChanging, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ChangingEventArgs)
                CType(Events(evEditValueChanging), ChangingEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseEditValueChanging(e As ChangingEventArgs)
            RaiseEvent EditValueChanging(EventSender, e)
        End Sub
        Private Shared ReadOnly evCustomDisplayText As Object = NewEventKey()
        Public Custom Event CustomDisplayText As CustomDisplayTextEventHandler
            AddHandler(value As CustomDisplayTextEventHandler)
                Events.AddHandler(evCustomDisplayText, value)
            End AddHandler
            RemoveHandler(value As CustomDisplayTextEventHandler)
                Events.RemoveHandler(evCustomDisplayText, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As CustomDisplayTextEventArgs)
                CType(Events(evCustomDisplayText), CustomDisplayTextEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseCustomDisplayText(e As CustomDisplayTextEventArgs)
            RaiseEvent CustomDisplayText(EventSender, e)
        End Sub
        Private Shared ReadOnly evParseEditValue As Object = NewEventKey()
        Public Custom Event ParseEditValue As ConvertEditValueEventHandler
            AddHandler(value As ConvertEditValueEventHandler)
                Events.AddHandler(evParseEditValue, value)
            End AddHandler
            RemoveHandler(value As ConvertEditValueEventHandler)
                Events.RemoveHandler(evParseEditValue, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertEditValueEventArgs)
                CType(Events(evParseEditValue), ConvertEditValueEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseParseEditValue(e As ConvertEditValueEventArgs)
            RaiseEvent ParseEditValue(EventSender, e)
        End Sub
        Private Shared ReadOnly evFormatEditValue As Object = NewEventKey()
        Public Custom Event FormatEditValue As ConvertEditValueEventHandler
            AddHandler(value As ConvertEditValueEventHandler)
                Events.AddHandler(evFormatEditValue, value)
            End AddHandler
            RemoveHandler(value As ConvertEditValueEventHandler)
                Events.RemoveHandler(evFormatEditValue, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ConvertEditValueEventArgs)
                CType(Events(evFormatEditValue), ConvertEditValueEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseFormatEditValue(e As ConvertEditValueEventArgs)
            RaiseEvent FormatEditValue(EventSender, e)
        End Sub
        Private Shared ReadOnly evModified As Object = NewEventKey()
        Public Custom Event Modified As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evModified, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evModified, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evModified), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseModified(e As EventArgs)
            RaiseEvent Modified(EventSender, e)
        End Sub
        Private Shared ReadOnly evClick As Object = NewEventKey()
        Public Custom Event Click As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evClick, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evClick, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evClick), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseClick(e As EventArgs)
            RaiseEvent Click(EventSender, e)
        End Sub
        Private Shared ReadOnly evDoubleClick As Object = NewEventKey()
        Public Custom Event DoubleClick As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evDoubleClick, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evDoubleClick, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evDoubleClick), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(EventSender, e)
        End Sub
        Private Shared ReadOnly evKeyDown As Object = NewEventKey()
        Public Custom Event KeyDown As KeyEventHandler
            AddHandler(value As KeyEventHandler)
                Events.AddHandler(evKeyDown, value)
            End AddHandler
            RemoveHandler(value As KeyEventHandler)
                Events.RemoveHandler(evKeyDown, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As KeyEventArgs)
                CType(Events(evKeyDown), KeyEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseKeyDown(e As KeyEventArgs)
            RaiseEvent KeyDown(EventSender, e)
        End Sub
        Private Shared ReadOnly evKeyUp As Object = NewEventKey()
        Public Custom Event KeyUp As KeyEventHandler
            AddHandler(value As KeyEventHandler)
                Events.AddHandler(evKeyUp, value)
            End AddHandler
            RemoveHandler(value As KeyEventHandler)
                Events.RemoveHandler(evKeyUp, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As KeyEventArgs)
                CType(Events(evKeyUp), KeyEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseKeyUp(e As KeyEventArgs)
            RaiseEvent KeyUp(EventSender, e)
        End Sub
        Private Shared ReadOnly evKeyPress As Object = NewEventKey()
        Public Custom Event KeyPress As KeyPressEventHandler
            AddHandler(value As KeyPressEventHandler)
                Events.AddHandler(evKeyPress, value)
            End AddHandler
            RemoveHandler(value As KeyPressEventHandler)
                Events.RemoveHandler(evKeyPress, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As KeyPressEventArgs)
                CType(Events(evKeyPress), KeyPressEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseKeyPress(e As KeyPressEventArgs)
            RaiseEvent KeyPress(EventSender, e)
        End Sub
        Private Shared ReadOnly evMouseDown As Object = NewEventKey()
        Public Custom Event MouseDown As MouseEventHandler
            AddHandler(value As MouseEventHandler)
                Events.AddHandler(evMouseDown, value)
            End AddHandler
            RemoveHandler(value As MouseEventHandler)
                Events.RemoveHandler(evMouseDown, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As MouseEventArgs)
                CType(Events(evMouseDown), MouseEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseMouseDown(e As MouseEventArgs)
            RaiseEvent MouseDown(EventSender, e)
        End Sub
        Private Shared ReadOnly evMouseUp As Object = NewEventKey()
        Public Custom Event MouseUp As MouseEventHandler
            AddHandler(value As MouseEventHandler)
                Events.AddHandler(evMouseUp, value)
            End AddHandler
            RemoveHandler(value As MouseEventHandler)
                Events.RemoveHandler(evMouseUp, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As MouseEventArgs)
                CType(Events(evMouseUp), MouseEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseMouseUp(e As MouseEventArgs)
            RaiseEvent MouseUp(EventSender, e)
        End Sub
        Private Shared ReadOnly evEnter As Object = NewEventKey()
        Public Custom Event Enter As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evEnter, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evEnter, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evEnter), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseEnter(e As EventArgs)
            RaiseEvent Enter(EventSender, e)
        End Sub
        Private Shared ReadOnly evLeave As Object = NewEventKey()
        Public Custom Event Leave As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evLeave, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evLeave, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evLeave), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseLeave(e As EventArgs)
            RaiseEvent Leave(EventSender, e)
        End Sub
        Private Shared ReadOnly evValidating As Object = NewEventKey()
        Public Custom Event Validating As CancelEventHandler
            AddHandler(value As CancelEventHandler)
                Events.AddHandler(evValidating, value)
            End AddHandler
            RemoveHandler(value As CancelEventHandler)
                Events.RemoveHandler(evValidating, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As CancelEventArgs)
                CType(Events(evValidating), CancelEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseValidating(e As CancelEventArgs)
            RaiseEvent Validating(EventSender, e)
        End Sub
        Private Shared ReadOnly evPropertiesChanged As Object = NewEventKey()
        Public Custom Event PropertiesChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evPropertiesChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evPropertiesChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evPropertiesChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaisePropertiesChanged(e As EventArgs)
            RaiseEvent PropertiesChanged(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private fUseSystemPasswordChar As Boolean
        Private fPasswordChar As Char
        Private fMaxLength As Integer
        Private fNullValuePrompt As String = String.Empty
        Private fCharacterCasing As CharacterCasing

        Public Sub New()
            AddHandler Mask.Changed, Sub() OnPropertiesChanged()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TextEdit"
            End Get
        End Property

        Public ReadOnly Property Mask As New MaskProperties
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property NullValuePromptShowForEmptyValue As Boolean
        Public Property ShowNullValuePromptWhenFocused As Boolean
        Public Property ValidateOnEnterKey As Boolean
        Public Property EditValueChangedDelay As Integer
        Public Property HideSelection As Boolean = True
        Public Property XlsxFormatString As String

        Public Overridable Property EditValueChangedFiringMode As EditValueChangedFiringMode

        Public Property UseSystemPasswordChar As Boolean
            Get
                Return fUseSystemPasswordChar
            End Get
            Set(value As Boolean)
                fUseSystemPasswordChar = value : OnPropertiesChanged()
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return fPasswordChar
            End Get
            Set(value As Char)
                fPasswordChar = value : OnPropertiesChanged()
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return fMaxLength
            End Get
            Set(value As Integer)
                fMaxLength = value : OnPropertiesChanged()
            End Set
        End Property

        Public Property NullValuePrompt As String
            Get
                Return fNullValuePrompt
            End Get
            Set(value As String)
                fNullValuePrompt = If(value, String.Empty) : OnPropertiesChanged()
            End Set
        End Property

        Public Property CharacterCasing As CharacterCasing
            Get
                Return fCharacterCasing
            End Get
            Set(value As CharacterCasing)
                fCharacterCasing = value : OnPropertiesChanged()
            End Set
        End Property

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemTextEdit)
            If src Is Nothing Then Return
            fUseSystemPasswordChar = src.fUseSystemPasswordChar : fPasswordChar = src.fPasswordChar : fMaxLength = src.fMaxLength
            fNullValuePrompt = src.fNullValuePrompt : fCharacterCasing = src.fCharacterCasing
            Mask.Assign(src.Mask) : AllowNullInput = src.AllowNullInput
            NullValuePromptShowForEmptyValue = src.NullValuePromptShowForEmptyValue : ValidateOnEnterKey = src.ValidateOnEnterKey
            EditValueChangedDelay = src.EditValueChangedDelay : EditValueChangedFiringMode = src.EditValueChangedFiringMode
            HideSelection = src.HideSelection
        End Sub

        ''' <summary>Without a DisplayFormat a numeric or date mask formats the value (e.g. n2, c2, d/M/yy).</summary>
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            ' This stub formats with the edit mask whenever DisplayFormat is empty, while
            ' DevExpress uses the mask for display text only when Mask.UseMaskAsDisplayFormat is
            ' set, which it is not by default.
            If (format Is Nothing OrElse format Is DisplayFormat) AndAlso DisplayFormat.IsEmpty() AndAlso Not String.IsNullOrEmpty(Mask.EditMask) AndAlso TypeOf editValue Is IFormattable Then
                Dim isNumber = Mask.MaskType = MaskType.Numeric AndAlso Not TypeOf editValue Is Date
                Dim isDate = (Mask.MaskType = MaskType.DateTime OrElse Mask.MaskType = MaskType.DateTimeAdvancingCaret) AndAlso TypeOf editValue Is Date
                If isNumber OrElse isDate Then
                    Dim text As String
                    Try
                        text = DirectCast(editValue, IFormattable).ToString(Mask.EditMask, Globalization.CultureInfo.CurrentCulture)
                    Catch ex As FormatException
                        text = editValue.ToString()
                    End Try
                    Dim e As New CustomDisplayTextEventArgs(editValue, text)
                    RaiseCustomDisplayText(e)
                    Return e.DisplayText
                End If
            End If
            Return MyBase.GetDisplayText(format, editValue)
        End Function

        ''' <summary>Typed text as a value: the Mask type (numeric or date) decides the value type; text that does not parse to it keeps oldValue and clears parsed.</summary>
        Public Overridable Function ParseText(text As String, oldValue As Object, Optional ByRef parsed As Boolean = True) As Object
            If String.IsNullOrEmpty(text) Then Return If(oldValue Is Nothing, Nothing, If(TypeOf oldValue Is String, CObj(String.Empty), Nothing))
            Dim target As Type = Nothing
            If oldValue IsNot Nothing AndAlso Not TypeOf oldValue Is String AndAlso Not TypeOf oldValue Is DBNull Then target = oldValue.GetType()
            If target Is Nothing Then
                Select Case Mask.MaskType
                    Case MaskType.Numeric : target = GetType(Decimal)
                    Case MaskType.DateTime, MaskType.DateTimeAdvancingCaret : target = GetType(DateTime)
                End Select
            End If
            If target Is Nothing OrElse target Is GetType(String) Then Return text
            Try
                Dim t = If(Nullable.GetUnderlyingType(target), target)
                If t.IsEnum Then Return [Enum].Parse(t, text, True)
                If t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) Then
                    Return Convert.ChangeType(Decimal.Parse(text, Globalization.NumberStyles.Any), t)
                End If
                Return Convert.ChangeType(text, t)
            Catch ex As Exception
                parsed = False
                Return oldValue
            End Try
        End Function
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MemoEdit"
            End Get
        End Property
        Public Property ScrollBars As ScrollBars = ScrollBars.Vertical
        Public Property WordWrap As Boolean = True
        Public Property LinesCount As Integer
        Public Property AcceptsTab As Boolean
        Public Property AcceptsReturn As Boolean = True
    End Class

    Public Class RepositoryItemImageTextEdit
        Inherits RepositoryItemTextEdit
        Public Property ImageIndex As Integer = -1
        Public Property ImageList As Object
    End Class

    ''' <summary>Text editor settings with buttons.</summary>
    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private fTextEditStyle As TextEditStyles

        Public Sub New()
            fButtons = New EditorButtonCollection With {.OwnerItem = Me}
            CreateDefaultButton()
            fButtons.DefaultsOnly = True
            AddHandler fButtons.CollectionChanged, Sub() OnPropertiesChanged()
        End Sub

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ButtonEdit"
            End Get
        End Property

        Private ReadOnly fButtons As EditorButtonCollection
        Public ReadOnly Property Buttons As EditorButtonCollection
            Get
                Return fButtons
            End Get
        End Property

        Public Property ButtonsStyle As BorderStyles

        Public Property TextEditStyle As TextEditStyles
            Get
                Return fTextEditStyle
            End Get
            Set(value As TextEditStyles)
                fTextEditStyle = value : OnPropertiesChanged()
            End Set
        End Property

        Public Overridable Sub CreateDefaultButton()
            Buttons.Add(New EditorButton(ButtonPredefines.Ellipsis))
        End Sub

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemButtonEdit)
            If src Is Nothing Then Return
            fButtons.Assign(src.Buttons)
            fTextEditStyle = src.fTextEditStyle : ButtonsStyle = src.ButtonsStyle
        End Sub

        Private Shared ReadOnly evButtonClick As Object = NewEventKey()
        Public Custom Event ButtonClick As ButtonPressedEventHandler
            AddHandler(value As ButtonPressedEventHandler)
                Events.AddHandler(evButtonClick, value)
            End AddHandler
            RemoveHandler(value As ButtonPressedEventHandler)
                Events.RemoveHandler(evButtonClick, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ButtonPressedEventArgs)
                CType(Events(evButtonClick), ButtonPressedEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseButtonClick(e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(EventSender, e)
        End Sub
        Private Shared ReadOnly evButtonPressed As Object = NewEventKey()
        Public Custom Event ButtonPressed As ButtonPressedEventHandler
            AddHandler(value As ButtonPressedEventHandler)
                Events.AddHandler(evButtonPressed, value)
            End AddHandler
            RemoveHandler(value As ButtonPressedEventHandler)
                Events.RemoveHandler(evButtonPressed, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ButtonPressedEventArgs)
                CType(Events(evButtonPressed), ButtonPressedEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseButtonPressed(e As ButtonPressedEventArgs)
            RaiseEvent ButtonPressed(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "HyperLinkEdit"
            End Get
        End Property
        Public Overrides Sub CreateDefaultButton()
        End Sub
        Public Property Caption As String
        Public Property SingleClick As Boolean
        Public Property LinkColor As Color = Color.Blue
        Private Shared ReadOnly evOpenLink As Object = NewEventKey()
        Public Custom Event OpenLink As OpenLinkEventHandler
            AddHandler(value As OpenLinkEventHandler)
                Events.AddHandler(evOpenLink, value)
            End AddHandler
            RemoveHandler(value As OpenLinkEventHandler)
                Events.RemoveHandler(evOpenLink, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As OpenLinkEventArgs)
                CType(Events(evOpenLink), OpenLinkEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseOpenLink(e As OpenLinkEventArgs)
            RaiseEvent OpenLink(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemBaseSpinEdit
        Inherits RepositoryItemButtonEdit
        Public Overrides Sub CreateDefaultButton()
            Buttons.Add(New EditorButton(ButtonPredefines.SpinUp))
            Buttons.Add(New EditorButton(ButtonPredefines.SpinDown))
        End Sub
        Private Shared ReadOnly evSpin As Object = NewEventKey()
        Public Custom Event Spin As SpinEventHandler
            AddHandler(value As SpinEventHandler)
                Events.AddHandler(evSpin, value)
            End AddHandler
            RemoveHandler(value As SpinEventHandler)
                Events.RemoveHandler(evSpin, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As SpinEventArgs)
                CType(Events(evSpin), SpinEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseSpin(e As SpinEventArgs)
            RaiseEvent Spin(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemBaseSpinEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SpinEdit"
            End Get
        End Property
        Public Property Increment As Decimal = 1D
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property IsFloatValue As Boolean = True
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemSpinEdit)
            If src Is Nothing Then Return
            Increment = src.Increment : MinValue = src.MinValue : MaxValue = src.MaxValue : IsFloatValue = src.IsFloatValue
        End Sub
    End Class

    ''' <summary>Settings of editors with a drop-down.</summary>
    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "PopupBaseEdit"
            End Get
        End Property
        Public Overrides Sub CreateDefaultButton()
            Buttons.Add(New EditorButton(ButtonPredefines.Combo))
        End Sub
        Public Property ActionButtonIndex As Integer
        Public Property PopupSizeable As Boolean = True
        Public Property ShowPopupShadow As Boolean = True
        Public Property PopupFormSize As Size
        Public Property PopupFormMinSize As Size
        Public Property CloseOnOuterMouseClick As Boolean = True
        Public Property ShowDropDown As ShowDropDown = ShowDropDown.SingleClick
        Public Property PopupResizeMode As ResizeMode
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemPopupBase)
            If src Is Nothing Then Return
            ActionButtonIndex = src.ActionButtonIndex : PopupSizeable = src.PopupSizeable : PopupFormSize = src.PopupFormSize
            PopupFormMinSize = src.PopupFormMinSize : CloseOnOuterMouseClick = src.CloseOnOuterMouseClick : ShowDropDown = src.ShowDropDown
        End Sub
        Private Shared ReadOnly evQueryPopUp As Object = NewEventKey()
        Public Custom Event QueryPopUp As CancelEventHandler
            AddHandler(value As CancelEventHandler)
                Events.AddHandler(evQueryPopUp, value)
            End AddHandler
            RemoveHandler(value As CancelEventHandler)
                Events.RemoveHandler(evQueryPopUp, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As CancelEventArgs)
                CType(Events(evQueryPopUp), CancelEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseQueryPopUp(e As CancelEventArgs)
            RaiseEvent QueryPopUp(EventSender, e)
        End Sub
        Private Shared ReadOnly evPopup As Object = NewEventKey()
        Public Custom Event Popup As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evPopup, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evPopup, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evPopup), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaisePopup(e As EventArgs)
            RaiseEvent Popup(EventSender, e)
        End Sub
        Private Shared ReadOnly evQueryCloseUp As Object = NewEventKey()
        Public Custom Event QueryCloseUp As CancelEventHandler
            AddHandler(value As CancelEventHandler)
                Events.AddHandler(evQueryCloseUp, value)
            End AddHandler
            RemoveHandler(value As CancelEventHandler)
                Events.RemoveHandler(evQueryCloseUp, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As CancelEventArgs)
                CType(Events(evQueryCloseUp), CancelEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseQueryCloseUp(e As CancelEventArgs)
            RaiseEvent QueryCloseUp(EventSender, e)
        End Sub
        Private Shared ReadOnly evCloseUp As Object = NewEventKey()
        Public Custom Event CloseUp As CloseUpEventHandler
            AddHandler(value As CloseUpEventHandler)
                Events.AddHandler(evCloseUp, value)
            End AddHandler
            RemoveHandler(value As CloseUpEventHandler)
                Events.RemoveHandler(evCloseUp, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As CloseUpEventArgs)
                CType(Events(evCloseUp), CloseUpEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseCloseUp(e As CloseUpEventArgs)
            RaiseEvent CloseUp(EventSender, e)
        End Sub
        Private Shared ReadOnly evClosed As Object = NewEventKey()
        Public Custom Event Closed As ClosedEventHandler
            AddHandler(value As ClosedEventHandler)
                Events.AddHandler(evClosed, value)
            End AddHandler
            RemoveHandler(value As ClosedEventHandler)
                Events.RemoveHandler(evClosed, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ClosedEventArgs)
                CType(Events(evClosed), ClosedEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseClosed(e As ClosedEventArgs)
            RaiseEvent Closed(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemPopupBaseAutoSearchEdit
        Inherits RepositoryItemPopupBase
        Public Property ImmediatePopup As Boolean
        Public Property CaseSensitiveSearch As Boolean
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemPopupBaseAutoSearchEdit)
            If src Is Nothing Then Return
            ImmediatePopup = src.ImmediatePopup : CaseSensitiveSearch = src.CaseSensitiveSearch
        End Sub
    End Class

    ''' <summary>Time part settings of a date editor.</summary>
    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TimeEdit"
            End Get
        End Property
        Public Overrides Sub CreateDefaultButton()
            Buttons.Add(New EditorButton(ButtonPredefines.SpinUp))
        End Sub
    End Class

    Public Enum CalendarView
        [Default] = 0
        Classic
        Vista
        TouchUI
        Fluent
    End Enum

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "DateEdit"
            End Get
        End Property
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit
        Public ReadOnly Property VistaTimeProperties As New RepositoryItemTimeEdit
        Public Property CalendarView As CalendarView
        Public Property VistaCalendarViewStyle As VistaCalendarViewStyle = VistaCalendarViewStyle.Default
        Public Property VistaCalendarInitialViewStyle As VistaCalendarInitialViewStyle
        Public Property VistaDisplayMode As DefaultBoolean = DefaultBoolean.Default
        Public Property VistaEditTime As DefaultBoolean = DefaultBoolean.Default
        Public Property CalendarTimeEditing As DefaultBoolean = DefaultBoolean.Default
        Public Property MinValue As Date = Date.MinValue
        Public Property MaxValue As Date = Date.MinValue
        Public Property ShowClear As Boolean = True
        Public Property ShowToday As Boolean = True

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemDateEdit)
            If src Is Nothing Then Return
            CalendarView = src.CalendarView : VistaCalendarViewStyle = src.VistaCalendarViewStyle
            VistaCalendarInitialViewStyle = src.VistaCalendarInitialViewStyle : VistaDisplayMode = src.VistaDisplayMode
            VistaEditTime = src.VistaEditTime : CalendarTimeEditing = src.CalendarTimeEditing
            MinValue = src.MinValue : MaxValue = src.MaxValue
            CalendarTimeProperties.Assign(src.CalendarTimeProperties)
        End Sub

        ''' <summary>The format a date is shown in: DisplayFormat, else the mask, else the short date.</summary>
        Public Function GetDateFormat() As String
            If Not String.IsNullOrEmpty(DisplayFormat.FormatString) Then Return DisplayFormat.FormatString
            If Not String.IsNullOrEmpty(Mask.EditMask) AndAlso (Mask.MaskType = MaskType.DateTime OrElse Mask.MaskType = MaskType.DateTimeAdvancingCaret) Then Return Mask.EditMask
            Return "d"
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If TypeOf editValue Is Date AndAlso (format Is Nothing OrElse format Is DisplayFormat) AndAlso String.IsNullOrEmpty(DisplayFormat.FormatString) Then
                Dim e As New CustomDisplayTextEventArgs(editValue, CDate(editValue).ToString(GetDateFormat()))
                RaiseCustomDisplayText(e)
                Return e.DisplayText
            End If
            Return MyBase.GetDisplayText(format, editValue)
        End Function
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItemPopupBase
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CalcEdit"
            End Get
        End Property
        Public Property Precision As Integer = 6
    End Class

    Public Class RepositoryItemMemoExEdit
        Inherits RepositoryItemPopupBase
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MemoExEdit"
            End Get
        End Property
        Public Property ShowIcon As Boolean = True
        Public Property ScrollBars As ScrollBars = ScrollBars.Vertical
        Public Property WordWrap As Boolean = True
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBaseAutoSearchEdit
        Public Sub New()
            AddHandler Items.CollectionChanged, Sub() OnPropertiesChanged()
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ComboBoxEdit"
            End Get
        End Property
        Public ReadOnly Property Items As New ComboBoxItemCollection
        Public Property Sorted As Boolean
        Public Property DropDownRows As Integer = 7
        Public Property AutoComplete As Boolean = True
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemComboBox)
            If src Is Nothing Then Return
            Items.Assign(src.Items) : Sorted = src.Sorted : DropDownRows = src.DropDownRows
        End Sub
        Private Shared ReadOnly evSelectedIndexChanged As Object = NewEventKey()
        Public Custom Event SelectedIndexChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evSelectedIndexChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evSelectedIndexChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evSelectedIndexChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseSelectedIndexChanged(e As EventArgs)
            RaiseEvent SelectedIndexChanged(EventSender, e)
        End Sub
        Private Shared ReadOnly evSelectedValueChanged As Object = NewEventKey()
        Public Custom Event SelectedValueChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evSelectedValueChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evSelectedValueChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evSelectedValueChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseSelectedValueChanged(e As EventArgs)
            RaiseEvent SelectedValueChanged(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemComboBox
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ImageComboBoxEdit"
            End Get
        End Property
        Public Property SmallImages As Object
        Public Property LargeImages As Object
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim item = Items.OfType(Of ImageComboBoxItem).FirstOrDefault(Function(i) Object.Equals(i.Value, editValue))
            If item IsNot Nothing Then
                Dim e As New CustomDisplayTextEventArgs(editValue, item.Description)
                RaiseCustomDisplayText(e)
                Return e.DisplayText
            End If
            Return MyBase.GetDisplayText(format, editValue)
        End Function
    End Class

    Public Class RepositoryItemMRUEdit
        Inherits RepositoryItemComboBox
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MRUEdit"
            End Get
        End Property
        Public Property MaxItemCount As Integer = 10
        Public Property AllowRemoveMRUItems As Boolean = True
    End Class

    ''' <summary>Settings of a search box that filters its Client.</summary>
    Public Class RepositoryItemSearchControl
        Inherits RepositoryItemMRUEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SearchControl"
            End Get
        End Property
        Public Overrides Sub CreateDefaultButton()
        End Sub
        Public Property Client As Object
        Public Property ShowSearchButton As Boolean = True
        Public Property ShowClearButton As Boolean = True
        Public Property ShowMRUButton As Boolean
        Public Property FindDelay As Integer = 1000
        Public Property ShowDefaultButtonsMode As Integer

        ''' <summary>The search parameters for the current text.</summary>
        Protected Overridable Function OnQueryCriteriaParams() As SearchControlQueryParamsEventArgs
            Return New SearchControlQueryParamsEventArgs With {.SearchText = If(OwnerEdit IsNot Nothing, OwnerEdit.Text, String.Empty)}
        End Function

        Friend Function QueryCriteriaParams() As SearchControlQueryParamsEventArgs
            Return OnQueryCriteriaParams()
        End Function

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemSearchControl)
            If src Is Nothing Then Return
            Client = src.Client : ShowSearchButton = src.ShowSearchButton : ShowClearButton = src.ShowClearButton : FindDelay = src.FindDelay
        End Sub
    End Class

    ''' <summary>Settings of a lookup: the list (DataSource), the value and display members.</summary>
    Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBaseAutoSearchEdit

        Private fDataSource As Object
        Private fDisplayMember As String = String.Empty
        Private fValueMember As String = String.Empty

        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                If fDataSource Is value Then Return
                If TypeOf fDataSource Is IBindingList Then RemoveHandler DirectCast(fDataSource, IBindingList).ListChanged, AddressOf Source_ListChanged
                fDataSource = value
                If TypeOf fDataSource Is IBindingList Then AddHandler DirectCast(fDataSource, IBindingList).ListChanged, AddressOf Source_ListChanged
                OnDataSourceChanged()
            End Set
        End Property

        Private Sub Source_ListChanged(sender As Object, e As ListChangedEventArgs)
            fKeyIndex = Nothing
            RaiseListChanged(EventArgs.Empty)
            OnPropertiesChanged()
        End Sub

        Protected Overridable Sub OnDataSourceChanged()
            fKeyIndex = Nothing
            OnPropertiesChanged()
            PassListToClones()
        End Sub

        ' Clones made before the list arrived take this item's settings once it has one.
        Private fPendingClones As List(Of RepositoryItemLookUpEditBase)

        Public Overrides Function Clone() As Object
            Dim item = MyBase.Clone()
            If fDataSource Is Nothing Then
                If fPendingClones Is Nothing Then fPendingClones = New List(Of RepositoryItemLookUpEditBase)
                fPendingClones.Add(DirectCast(item, RepositoryItemLookUpEditBase))
            End If
            Return item
        End Function

        Public Overrides Sub EndUpdate()
            MyBase.EndUpdate()
            PassListToClones()
        End Sub

        Private Sub PassListToClones()
            If fPendingClones Is Nothing OrElse fDataSource Is Nothing OrElse IsLockUpdate Then Return
            Dim clones = fPendingClones
            fPendingClones = Nothing
            For Each c In clones
                c.Assign(Me)
            Next
        End Sub

        Public Property DisplayMember As String
            Get
                Return fDisplayMember
            End Get
            Set(value As String)
                fDisplayMember = If(value, String.Empty) : OnPropertiesChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return fValueMember
            End Get
            Set(value As String)
                fValueMember = If(value, String.Empty) : fKeyIndex = Nothing : OnPropertiesChanged()
            End Set
        End Property

        Public Property PopupWidth As Integer
        Public Property PopupWidthMode As PopupWidthMode
        Public Property ThrowExceptionOnInvalidLookUpEditValueType As Boolean

        ''' <summary>The rows of DataSource.</summary>
        Public Function GetRows() As IList
            Return LookUpListHelper.GetList(DataSource)
        End Function

        Public Function GetRowValue(row As Object, member As String) As Object
            Return LookUpListHelper.GetValue(DataSource, row, member)
        End Function

        ''' <summary>The key (ValueMember) of row.</summary>
        Public Function GetKeyValue(row As Object) As Object
            Return GetRowValue(row, ValueMember)
        End Function

        Private fKeyIndex As Dictionary(Of Object, Object)
        Private fKeyIndexCount As Integer = -1

        ''' <summary>The row whose ValueMember equals keyValue (rows are indexed by key for long lists).</summary>
        Public Overridable Function GetDataSourceRowByKeyValue(keyValue As Object) As Object
            If IsNullValue(keyValue) Then Return Nothing
            Dim rows = GetRows()
            If rows.Count < 32 Then
                For Each r In rows
                    If LookUpListHelper.ValuesEqual(GetKeyValue(r), keyValue) Then Return r
                Next
                Return Nothing
            End If
            If fKeyIndex Is Nothing OrElse fKeyIndexCount <> rows.Count Then
                fKeyIndex = New Dictionary(Of Object, Object)
                For Each r In rows
                    Dim k = LookUpListHelper.NormalizeKey(GetKeyValue(r))
                    If k IsNot Nothing AndAlso Not fKeyIndex.ContainsKey(k) Then fKeyIndex.Add(k, r)
                Next
                fKeyIndexCount = rows.Count
            End If
            Dim found As Object = Nothing
            fKeyIndex.TryGetValue(LookUpListHelper.NormalizeKey(keyValue), found)
            Return found
        End Function

        Protected Sub ResetKeyIndex()
            fKeyIndex = Nothing
        End Sub

        Public Function GetDataSourceRowByDisplayValue(displayValue As Object) As Object
            For Each r In GetRows()
                If LookUpListHelper.ValuesEqual(GetRowValue(r, DisplayMember), displayValue) Then Return r
            Next
            Return Nothing
        End Function

        Public Function GetDisplayValueByKeyValue(keyValue As Object) As Object
            Dim r = GetDataSourceRowByKeyValue(keyValue)
            Return If(r Is Nothing, Nothing, GetRowValue(r, DisplayMember))
        End Function

        Public Function GetKeyValueByDisplayText(displayText As String) As Object
            For Each r In GetRows()
                If String.Equals(Convert.ToString(GetRowValue(r, DisplayMember)), displayText, StringComparison.CurrentCultureIgnoreCase) Then Return GetKeyValue(r)
            Next
            Return Nothing
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim text As String
            If IsNullValue(editValue) Then
                ' NullText here starts empty, inherited from RepositoryItem, while a DevExpress
                ' lookup's NullText defaults to "[EditValue is null]", so an unset lookup shows
                ' blank text in this stub.
                text = NullText
            Else
                Dim r = GetDataSourceRowByKeyValue(editValue)
                text = If(r Is Nothing, Convert.ToString(editValue), If(format, DisplayFormat).GetDisplayText(GetRowValue(r, DisplayMember)))
            End If
            Dim e As New CustomDisplayTextEventArgs(editValue, text)
            RaiseCustomDisplayText(e)
            Return e.DisplayText
        End Function

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemLookUpEditBase)
            If src Is Nothing Then Return
            fDisplayMember = src.fDisplayMember : fValueMember = src.fValueMember : PopupWidth = src.PopupWidth
            PopupWidthMode = src.PopupWidthMode
            DataSource = src.DataSource
        End Sub
        Private Shared ReadOnly evProcessNewValue As Object = NewEventKey()
        Public Custom Event ProcessNewValue As ProcessNewValueEventHandler
            AddHandler(value As ProcessNewValueEventHandler)
                Events.AddHandler(evProcessNewValue, value)
            End AddHandler
            RemoveHandler(value As ProcessNewValueEventHandler)
                Events.RemoveHandler(evProcessNewValue, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ProcessNewValueEventArgs)
                CType(Events(evProcessNewValue), ProcessNewValueEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseProcessNewValue(e As ProcessNewValueEventArgs)
            RaiseEvent ProcessNewValue(EventSender, e)
        End Sub
        Private Shared ReadOnly evListChanged As Object = NewEventKey()
        Public Custom Event ListChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evListChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evListChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evListChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseListChanged(e As EventArgs)
            RaiseEvent ListChanged(EventSender, e)
        End Sub
    End Class

    ''' <summary>Settings of a LookUpEdit: columns of the drop-down list.</summary>
    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "LookUpEdit"
            End Get
        End Property
        Public ReadOnly Property Columns As New LookUpColumnInfoCollection
        Public Property ShowHeader As Boolean = True
        Public Property ShowFooter As Boolean = True
        Public Property ShowLines As Boolean = True
        Public Property DropDownRows As Integer = 7
        Public Property DropDownItemHeight As Integer
        Public Property SearchMode As SearchMode = SearchMode.AutoFilter
        Public Property AutoSearchColumnIndex As Integer
        Public Property SortColumnIndex As Integer
        Public Property BestFitMode As BestFitMode
        Public Property HeaderClickMode As Integer
        Public Property ShowDropDown2 As Boolean
        Public Property UseDropDownRowsAsMaxCount As Boolean
        Public Property AllowDropDownWhenReadOnly As DefaultBoolean = DefaultBoolean.Default

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemLookUpEdit)
            If src Is Nothing Then Return
            Columns.Assign(src.Columns) : ShowHeader = src.ShowHeader : ShowFooter = src.ShowFooter : ShowLines = src.ShowLines
            DropDownRows = src.DropDownRows : SearchMode = src.SearchMode : AutoSearchColumnIndex = src.AutoSearchColumnIndex
            SortColumnIndex = src.SortColumnIndex : BestFitMode = src.BestFitMode
        End Sub

        Public Shadows Function Clone() As RepositoryItem
            Return DirectCast(MyBase.Clone(), RepositoryItem)
        End Function

        Public ReadOnly Property IsDisposed As Boolean
            Get
                Return fDisposed
            End Get
        End Property
        Private fDisposed As Boolean

        Protected Overrides Sub Dispose(disposing As Boolean)
            fDisposed = True
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' This method does nothing in this stub, while in DevExpress it makes the item finish its
        ''' pending initialization at once.
        ''' </summary>
        Public Sub ForceInitialize()
        End Sub

        Public Sub PopulateColumns()
            Columns.Clear()
            For Each n In LookUpListHelper.GetMemberNames(DataSource)
                Columns.Add(New LookUpColumnInfo(n))
            Next
        End Sub
    End Class

    Public Class RepositoryItemGridLookUpEditBase
        Inherits RepositoryItemLookUpEditBase
        Public Property PopupFilterMode As Integer
        Public Property AutoComplete As Boolean
    End Class

    ''' <summary>Settings of a lookup whose drop-down is a grid view.</summary>
    Public Class RepositoryItemGridLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase
        Private fView As DevExpress.XtraGrid.Views.Grid.GridView
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "GridLookUpEdit"
            End Get
        End Property
        Public Property View As DevExpress.XtraGrid.Views.Grid.GridView
            Get
                Return fView
            End Get
            Set(value As DevExpress.XtraGrid.Views.Grid.GridView)
                fView = value
                HostView()
            End Set
        End Property
        Public Property PopupView As DevExpress.XtraGrid.Views.Grid.GridView
            Get
                Return fView
            End Get
            Set(value As DevExpress.XtraGrid.Views.Grid.GridView)
                fView = value
                HostView()
            End Set
        End Property
        ''' <summary>The drop-down's view sits in a grid control of its own, as the popup grid holds it.</summary>
        Private Sub HostView()
            If fView IsNot Nothing AndAlso fView.GridControl Is Nothing Then
                Dim g As New DevExpress.XtraGrid.GridControl
                g.MainView = fView
            End If
        End Sub
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemGridLookUpEdit)
            If src IsNot Nothing Then fView = src.fView
        End Sub
    End Class

    Public Class RepositoryItemSearchLookUpEdit
        Inherits RepositoryItemGridLookUpEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SearchLookUpEdit"
            End Get
        End Property
        Public Property ShowClearButton As Boolean = True
        Public Property ShowAddNewButton As Boolean
    End Class

    ''' <summary>Settings of an editor whose drop-down shows a PopupContainerControl.</summary>
    Public Class RepositoryItemPopupContainerEdit
        Inherits RepositoryItemPopupBase
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "PopupContainerEdit"
            End Get
        End Property
        Public Property PopupControl As PopupContainerControl
        Public Property ShowPopupCloseButton As Boolean = True
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemPopupContainerEdit)
            If src Is Nothing Then Return
            PopupControl = src.PopupControl : ShowPopupCloseButton = src.ShowPopupCloseButton
        End Sub
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim e As New QueryDisplayTextEventArgs(editValue, If(IsNullValue(editValue), NullText, If(format, DisplayFormat).GetDisplayText(editValue)))
            RaiseQueryDisplayText(e)
            Dim c As New CustomDisplayTextEventArgs(editValue, e.DisplayText)
            RaiseCustomDisplayText(c)
            Return c.DisplayText
        End Function
        Private Shared ReadOnly evQueryResultValue As Object = NewEventKey()
        Public Custom Event QueryResultValue As QueryResultValueEventHandler
            AddHandler(value As QueryResultValueEventHandler)
                Events.AddHandler(evQueryResultValue, value)
            End AddHandler
            RemoveHandler(value As QueryResultValueEventHandler)
                Events.RemoveHandler(evQueryResultValue, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As QueryResultValueEventArgs)
                CType(Events(evQueryResultValue), QueryResultValueEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseQueryResultValue(e As QueryResultValueEventArgs)
            RaiseEvent QueryResultValue(EventSender, e)
        End Sub
        Private Shared ReadOnly evQueryDisplayText As Object = NewEventKey()
        Public Custom Event QueryDisplayText As QueryDisplayTextEventHandler
            AddHandler(value As QueryDisplayTextEventHandler)
                Events.AddHandler(evQueryDisplayText, value)
            End AddHandler
            RemoveHandler(value As QueryDisplayTextEventHandler)
                Events.RemoveHandler(evQueryDisplayText, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As QueryDisplayTextEventArgs)
                CType(Events(evQueryDisplayText), QueryDisplayTextEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseQueryDisplayText(e As QueryDisplayTextEventArgs)
            RaiseEvent QueryDisplayText(EventSender, e)
        End Sub
    End Class

    Public Class CheckedListBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of CheckedListBoxItem)
        Public Event CollectionChanged As EventHandler
        Public Overloads Sub Add(value As Object, isChecked As Boolean)
            Add(New CheckedListBoxItem(value, isChecked))
        End Sub
        Public Overloads Sub Add(value As Object, description As String)
            Add(New CheckedListBoxItem(value, description))
        End Sub
        Public Overloads Sub Add(value As Object, description As String, state As CheckState, enabled As Boolean)
            Add(New CheckedListBoxItem(value, description, state, enabled))
        End Sub
        Public Overloads Sub Add(value As Object)
            If TypeOf value Is CheckedListBoxItem Then Add(DirectCast(value, CheckedListBoxItem)) Else Add(New CheckedListBoxItem(value))
        End Sub
        Public Sub AddRange(items As IEnumerable)
            For Each i In items : Add(i) : Next
        End Sub
        ''' <summary>Values of the checked items.</summary>
        Public Function GetCheckedValues() As List(Of Object)
            Return Me.Where(Function(i) i.CheckState = CheckState.Checked).Select(Function(i) i.Value).ToList()
        End Function
        Public Function GetCheckedItems() As List(Of CheckedListBoxItem)
            Return Me.Where(Function(i) i.CheckState = CheckState.Checked).ToList()
        End Function
        Public Sub SetCheckState(state As CheckState)
            For Each i In Me : i.CheckState = state : Next
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Public Sub CheckAll()
            SetCheckState(CheckState.Checked)
        End Sub
        Public Sub UnCheckAll()
            SetCheckState(CheckState.Unchecked)
        End Sub
        Default Public Overloads ReadOnly Property Item(itemValue As Object) As CheckedListBoxItem
            Get
                If TypeOf itemValue Is Integer Then Return MyBase.Item(CInt(itemValue))
                Return Me.FirstOrDefault(Function(i) Object.Equals(i.Value, itemValue))
            End Get
        End Property
        Protected Overrides Sub InsertItem(index As Integer, item As CheckedListBoxItem)
            MyBase.InsertItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Public Sub Assign(source As CheckedListBoxItemCollection)
            Clear()
            For Each i In source : Add(New CheckedListBoxItem(i.Value, i.Description, i.CheckState, i.Enabled)) : Next
        End Sub
    End Class

    ''' <summary>Settings of a combo whose drop-down is a checked list; EditValue is the checked values joined by SeparatorChar.</summary>
    Public Class RepositoryItemCheckedComboBoxEdit
        Inherits RepositoryItemPopupContainerEdit
        Public Sub New()
            AddHandler Items.CollectionChanged, Sub() OnPropertiesChanged()
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CheckedComboBoxEdit"
            End Get
        End Property
        Public ReadOnly Property Items As New CheckedListBoxItemCollection
        Public Property SelectAllItemCaption As String = "(Select All)"
        Public Property SelectAllItemVisible As Boolean = True
        Public Property SeparatorChar As Char = ","c
        Public Property DisplayMember As String = String.Empty
        Public Property ValueMember As String = String.Empty
        Public Property DropDownRows As Integer = 7
        Public Property EditValueType As Integer
        Private fDataSource As Object
        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                fDataSource = value
                Items.Clear()
                For Each r In LookUpListHelper.GetList(value)
                    Dim v = LookUpListHelper.GetValue(value, r, ValueMember)
                    Items.Add(New CheckedListBoxItem(v, Convert.ToString(LookUpListHelper.GetValue(value, r, DisplayMember))))
                Next
            End Set
        End Property

        ''' <summary>The list items (from Items or DataSource).</summary>
        Public Function GetItems() As CheckedListBoxItemCollection
            Return Items
        End Function

        Public Function GetCheckedItems() As Object
            Return String.Join(SeparatorChar & " ", Items.GetCheckedValues().Select(Function(v) Convert.ToString(v)))
        End Function

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemCheckedComboBoxEdit)
            If src Is Nothing Then Return
            DisplayMember = src.DisplayMember : ValueMember = src.ValueMember : SeparatorChar = src.SeparatorChar
            SelectAllItemCaption = src.SelectAllItemCaption : fDataSource = src.fDataSource
            Items.Assign(src.Items)
        End Sub

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim text = If(IsNullValue(editValue), NullText, Convert.ToString(editValue))
            If Not IsNullValue(editValue) Then
                Dim parts = Convert.ToString(editValue).Split(SeparatorChar).Select(Function(s) s.Trim()).ToList()
                Dim shown = Items.Where(Function(i) parts.Contains(Convert.ToString(i.Value))).Select(Function(i) i.ToString()).ToList()
                If shown.Count > 0 Then text = String.Join(SeparatorChar & " ", shown)
            End If
            Dim e As New CustomDisplayTextEventArgs(editValue, text)
            RaiseCustomDisplayText(e)
            Return e.DisplayText
        End Function
        Private Shared ReadOnly evItemCheck As Object = NewEventKey()
        Public Custom Event ItemCheck As ItemCheckEventHandler
            AddHandler(value As ItemCheckEventHandler)
                Events.AddHandler(evItemCheck, value)
            End AddHandler
            RemoveHandler(value As ItemCheckEventHandler)
                Events.RemoveHandler(evItemCheck, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ItemCheckEventArgs)
                CType(Events(evItemCheck), ItemCheckEventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseItemCheck(e As ItemCheckEventArgs)
            RaiseEvent ItemCheck(EventSender, e)
        End Sub
    End Class

    ''' <summary>Check box settings: caption and the values for checked/unchecked/grayed.</summary>
    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private fCaption As String = "Check"
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CheckEdit"
            End Get
        End Property
        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property CheckStyle As CheckStyles
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object
        Public Property NullStyle As StyleIndeterminate = StyleIndeterminate.Grayed
        Public Property AllowGrayed As Boolean
        Public Property RadioGroupIndex As Integer = -1
        Public Property AutoWidth As Boolean
        Public Property GlyphAlignment As HorzAlignment
        Public Property HtmlImages As ImageCollection

        Public Function GetCheckState(editValue As Object) As CheckState
            If LookUpListHelper.ValuesEqual(editValue, ValueChecked) Then Return CheckState.Checked
            If LookUpListHelper.ValuesEqual(editValue, ValueUnchecked) Then Return CheckState.Unchecked
            If TypeOf editValue Is Boolean Then Return If(CBool(editValue), CheckState.Checked, CheckState.Unchecked)
            Return If(NullStyle = StyleIndeterminate.Unchecked, CheckState.Unchecked, If(NullStyle = StyleIndeterminate.Checked, CheckState.Checked, CheckState.Indeterminate))
        End Function

        Public Function GetValue(state As CheckState) As Object
            Select Case state
                Case CheckState.Checked : Return ValueChecked
                Case CheckState.Unchecked : Return ValueUnchecked
                Case Else : Return ValueGrayed
            End Select
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim e As New CustomDisplayTextEventArgs(editValue, GetCheckState(editValue).ToString())
            RaiseCustomDisplayText(e)
            Return e.DisplayText
        End Function

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemCheckEdit)
            If src Is Nothing Then Return
            fCaption = src.fCaption : CheckStyle = src.CheckStyle : ValueChecked = src.ValueChecked : ValueUnchecked = src.ValueUnchecked
            ValueGrayed = src.ValueGrayed : NullStyle = src.NullStyle : AllowGrayed = src.AllowGrayed
            RadioGroupIndex = src.RadioGroupIndex : AutoWidth = src.AutoWidth : GlyphAlignment = src.GlyphAlignment
        End Sub
        Private Shared ReadOnly evCheckedChanged As Object = NewEventKey()
        Public Custom Event CheckedChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evCheckedChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evCheckedChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evCheckedChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseCheckedChanged(e As EventArgs)
            RaiseEvent CheckedChanged(EventSender, e)
        End Sub
        Private Shared ReadOnly evCheckStateChanged As Object = NewEventKey()
        Public Custom Event CheckStateChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evCheckStateChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evCheckStateChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evCheckStateChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseCheckStateChanged(e As EventArgs)
            RaiseEvent CheckStateChanged(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemToggleSwitch
        Inherits RepositoryItemCheckEdit
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ToggleSwitch"
            End Get
        End Property
        Public Property OnText As String = "On"
        Public Property OffText As String = "Off"
        Public Property ShowText As Boolean = True
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemToggleSwitch)
            If src Is Nothing Then Return
            OnText = src.OnText : OffText = src.OffText : ShowText = src.ShowText
        End Sub
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem
        Public Sub New()
            AddHandler Items.CollectionChanged, Sub() OnPropertiesChanged()
        End Sub
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "RadioGroup"
            End Get
        End Property
        Public ReadOnly Property Items As New RadioGroupItemCollection
        Public Property Columns As Integer
        Public Property ItemsLayout As Integer
        Public Property EnableFocusRect As Boolean
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim i = Items.GetItemIndexByValue(editValue)
            Dim e As New CustomDisplayTextEventArgs(editValue, If(i >= 0, Items(i).Description, MyBase.GetDisplayText(format, editValue)))
            RaiseCustomDisplayText(e)
            Return e.DisplayText
        End Function
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemRadioGroup)
            If src Is Nothing Then Return
            Items.Assign(src.Items) : Columns = src.Columns
        End Sub
        Private Shared ReadOnly evSelectedIndexChanged As Object = NewEventKey()
        Public Custom Event SelectedIndexChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evSelectedIndexChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evSelectedIndexChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evSelectedIndexChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseSelectedIndexChanged(e As EventArgs)
            RaiseEvent SelectedIndexChanged(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "PictureEdit"
            End Get
        End Property
        Public Property SizeMode As PictureSizeMode
        Public Property PictureAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property ShowMenu As Boolean = True
        Public Property ShowCameraMenuItem As CameraMenuItemVisibility
        Public Property PictureStoreMode As Integer
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemPictureEdit)
            If src Is Nothing Then Return
            SizeMode = src.SizeMode : PictureAlignment = src.PictureAlignment : ShowMenu = src.ShowMenu
        End Sub
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Return String.Empty
        End Function
    End Class

    Public Class RepositoryItemBaseProgressBar
        Inherits RepositoryItem
        Public Property ShowTitle As Boolean
        Public Property ProgressViewStyle As ProgressViewStyle
        Public Property StartColor As Color
        Public Property EndColor As Color
        Public Property PercentView As Boolean = True
        Public Property ProgressKind As Integer
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemBaseProgressBar)
            If src Is Nothing Then Return
            ShowTitle = src.ShowTitle : ProgressViewStyle = src.ProgressViewStyle : StartColor = src.StartColor
            EndColor = src.EndColor : PercentView = src.PercentView
        End Sub
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItemBaseProgressBar
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ProgressBarControl"
            End Get
        End Property
        Private fMaximum As Integer = 100
        Private fMinimum As Integer
        Public Property Maximum As Integer
            Get
                Return fMaximum
            End Get
            Set(value As Integer)
                fMaximum = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property Minimum As Integer
            Get
                Return fMinimum
            End Get
            Set(value As Integer)
                fMinimum = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property [Step] As Integer = 10
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemProgressBar)
            If src Is Nothing Then Return
            fMaximum = src.fMaximum : fMinimum = src.fMinimum : [Step] = src.Step
        End Sub
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItemBaseProgressBar
        Private fStopped As Boolean
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MarqueeProgressBarControl"
            End Get
        End Property
        Public Property Stopped As Boolean
            Get
                Return fStopped
            End Get
            Set(value As Boolean)
                fStopped = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property MarqueeAnimationSpeed As Integer = 100
        Public Property MarqueeWidth As Integer
        Public Property ProgressAnimationMode As DevExpress.Utils.Drawing.ProgressAnimationMode
    End Class

    Public Class RepositoryItemTrackBar
        Inherits RepositoryItem
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TrackBarControl"
            End Get
        End Property
        Public Property Minimum As Integer
        Public Property Maximum As Integer = 10
        Public Property SmallChange As Integer = 1
        Public Property LargeChange As Integer = 5
        Public Property TickFrequency As Integer = 1
        Public Property ShowValueToolTip As Boolean
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim src = TryCast(item, RepositoryItemTrackBar)
            If src Is Nothing Then Return
            Minimum = src.Minimum : Maximum = src.Maximum : SmallChange = src.SmallChange : LargeChange = src.LargeChange
        End Sub
        Private Shared ReadOnly evValueChanged As Object = NewEventKey()
        Public Custom Event ValueChanged As EventHandler
            AddHandler(value As EventHandler)
                Events.AddHandler(evValueChanged, value)
            End AddHandler
            RemoveHandler(value As EventHandler)
                Events.RemoveHandler(evValueChanged, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                CType(Events(evValueChanged), EventHandler)?.Invoke(sender, e)
            End RaiseEvent
        End Event
        Protected Friend Overridable Sub RaiseValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(EventSender, e)
        End Sub
    End Class

    Public Class RepositoryItemZoomTrackBar
        Inherits RepositoryItemTrackBar
        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ZoomTrackBarControl"
            End Get
        End Property
    End Class

    ''' <summary>The repository items a grid, tree or bar manager holds.</summary>
    Public Class ClearButton
        Inherits EditorButton
        Public Sub New()
            MyBase.New(ButtonPredefines.Clear)
        End Sub
    End Class

    Public Class SearchButton
        Inherits EditorButton
        Public Sub New()
            MyBase.New(ButtonPredefines.Search)
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)
        Public Sub New()
        End Sub
        Public Sub New(owner As Object)
            Me.Owner = owner
        End Sub
        Public ReadOnly Property Owner As Object
        Default Public Overloads ReadOnly Property Item(name As String) As RepositoryItem
            Get
                Return Me.FirstOrDefault(Function(r) r.Name = name)
            End Get
        End Property
        Public Overloads Function Add(item As RepositoryItem) As Integer
            If Not Contains(item) Then MyBase.Add(item)
            Return IndexOf(item)
        End Function
        ''' <summary>Adds a new item for the named editor.</summary>
        Public Overloads Function Add(editorName As String) As RepositoryItem
            Dim item = EditorRegistrationInfo.Default.CreateRepositoryItem(editorName)
            Add(item)
            Return item
        End Function
        Public Sub AddRange(items As IEnumerable(Of RepositoryItem))
            For Each i In items : Add(i) : Next
        End Sub
    End Class

    Public Class PersistentRepository
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public ReadOnly Property Items As New RepositoryItemCollection(Me)
    End Class

End Namespace
