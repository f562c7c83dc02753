' Stand-in for DevExpress.XtraEditors.Controls editor buttons, item collections, enums and event args.
Imports DevExpress.Utils
Imports DevExpress.Utils.Svg

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Glyph = 0
        Close
        Right
        Left
        Up
        Down
        Ellipsis
        Combo
        SpinUp
        SpinDown
        SpinRight
        SpinLeft
        OK
        Delete
        Undo
        Redo
        Plus
        Minus
        DropDown
        Clear
        Search
        Separator
        Info
        Help
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Enum BorderStyles
        [Default] = 0
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
    End Enum

    Public Enum EditValueChangedFiringMode
        [Default] = 0
        Buffered
    End Enum

    Public Enum ProgressViewStyle
        [Default] = 0
        Solid
        Broken
    End Enum

    Public Enum CameraMenuItemVisibility
        Auto = 0
        Always
        Never
    End Enum

    Public Enum CheckStyles
        Standard = 0
        Radio
        UserDefined
        Style1
        Style2
        Style3
        Style4
        Style5
        Style6
        Style7
        Style8
        Style9
        Style10
        Style11
        Style12
        Style13
        Style14
        Style15
        Style16
        Inherited
        [Select]
    End Enum

    Public Enum PictureSizeMode
        Clip = 0
        Stretch
        Zoom
        StretchHorizontal
        StretchVertical
        Squeeze
    End Enum

    Public Enum StyleIndeterminate
        Inactive = 0
        Unchecked
        Checked
        Grayed
    End Enum

    Public Enum SearchMode
        OnlyInPopup = 0
        AutoComplete
        AutoFilter
        AutoSearch
    End Enum

    Public Enum BestFitMode
        None = 0
        BestFit
        BestFitResizePopup
    End Enum

    Public Enum ShowDropDown
        Never = 0
        SingleClick
        DoubleClick
    End Enum

    Public Enum ResizeMode
        [Default] = 0
        FrameResize
        LiveResize
    End Enum

    Public Class EditorButtonImageOptions
        Public Property Image As Image
        Public Property SvgImage As SvgImage
        Public Property SvgImageSize As Size
        Public Property EnableTransparency As Boolean = True
        Public Property ImageToTextAlignment As ImageAlignToText
        Public Property ImageToTextIndent As Integer = -1
        Public Property Location As ImageLocation
        Public Function GetImage() As Image
            If Image IsNot Nothing Then Return Image
            Return SvgImage?.Render(If(SvgImageSize.IsEmpty, New Size(16, 16), SvgImageSize))
        End Function
        Public Sub Assign(source As EditorButtonImageOptions)
            If source Is Nothing Then Return
            Image = source.Image : SvgImage = source.SvgImage : SvgImageSize = source.SvgImageSize
            EnableTransparency = source.EnableTransparency : ImageToTextAlignment = source.ImageToTextAlignment
            ImageToTextIndent = source.ImageToTextIndent : Location = source.Location
        End Sub
    End Class

    ''' <summary>A button of a ButtonEdit: Kind (glyph), Caption, Image, Tag, Visible, Enabled.</summary>
    Public Class EditorButton
        Public Event Changed As EventHandler
        Private fKind As ButtonPredefines = ButtonPredefines.Ellipsis
        Private fCaption As String = String.Empty
        Private fVisible As Boolean = True
        Private fEnabled As Boolean = True
        Private fWidth As Integer = -1
        Private fIsLeft As Boolean

        Public Sub New()
        End Sub
        Public Sub New(kind As ButtonPredefines)
            fKind = kind
        End Sub
        Public Sub New(kind As ButtonPredefines, caption As String)
            fKind = kind : fCaption = caption
        End Sub
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageLocation As ImageLocation, image As Image, shortcut As KeyShortcut, appearance As AppearanceObject, toolTip As String, tag As Object, superTip As SuperToolTip, enableImageTransparency As Boolean)
            Init(kind, caption, width, enabled, visible, isLeft, shortcut, toolTip, tag, superTip)
            ImageOptions.Location = imageLocation : ImageOptions.Image = image : ImageOptions.EnableTransparency = enableImageTransparency
            Me.Appearance.Assign(appearance)
        End Sub
        ''' <summary>
        ''' The appearanceHovered, appearancePressed, appearanceDisabled and toolTipAnchor arguments
        ''' are ignored in this stub, and only appearance is copied, unlike DevExpress, whose
        ''' constructor applies every appearance it is given.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut, appearance As AppearanceObject, appearanceHovered As AppearanceObject, appearancePressed As AppearanceObject, appearanceDisabled As AppearanceObject, toolTip As String, tag As Object, superTip As SuperToolTip, toolTipAnchor As ToolTipAnchor)
            Init(kind, caption, width, enabled, visible, isLeft, shortcut, toolTip, tag, superTip)
            Me.ImageOptions.Assign(imageOptions)
            Me.Appearance.Assign(appearance)
        End Sub
        ''' <summary>
        ''' The appearanceHovered, appearancePressed and appearanceDisabled arguments are ignored in
        ''' this stub, so those appearances keep their defaults, unlike DevExpress, which assigns
        ''' them to the new button.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageLocation As ImageLocation, image As Image, shortcut As KeyShortcut, appearance As AppearanceObject, appearanceHovered As AppearanceObject, appearancePressed As AppearanceObject, appearanceDisabled As AppearanceObject, toolTip As String, tag As Object, superTip As SuperToolTip, enableImageTransparency As Boolean)
            Init(kind, caption, width, enabled, visible, isLeft, shortcut, toolTip, tag, superTip)
            ImageOptions.Location = imageLocation : ImageOptions.Image = image : ImageOptions.EnableTransparency = enableImageTransparency
            Me.Appearance.Assign(appearance)
        End Sub

        Private Sub Init(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, shortcut As KeyShortcut, toolTip As String, tag As Object, superTip As SuperToolTip)
            fKind = kind : fCaption = If(caption, String.Empty) : fWidth = width : fEnabled = enabled : fVisible = visible : fIsLeft = isLeft
            Me.Shortcut = shortcut : Me.ToolTip = toolTip : Me.Tag = tag : Me.SuperTip = superTip
        End Sub

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property Kind As ButtonPredefines
            Get
                Return fKind
            End Get
            Set(value As ButtonPredefines)
                fKind = value : OnChanged()
            End Set
        End Property
        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = If(value, String.Empty) : OnChanged()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value : OnChanged()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(value As Boolean)
                fEnabled = value : OnChanged()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return fWidth
            End Get
            Set(value As Integer)
                fWidth = value : OnChanged()
            End Set
        End Property
        Public Property IsLeft As Boolean
            Get
                Return fIsLeft
            End Get
            Set(value As Boolean)
                fIsLeft = value : OnChanged()
            End Set
        End Property
        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value : OnChanged()
            End Set
        End Property
        Public Property ImageLocation As ImageLocation
            Get
                Return ImageOptions.Location
            End Get
            Set(value As ImageLocation)
                ImageOptions.Location = value
            End Set
        End Property
        Public Property IsDefaultButton As Boolean
        Public Property Tag As Object
        Public Property ToolTip As String
        Public Property SuperTip As SuperToolTip
        Public Property Shortcut As KeyShortcut
        Public ReadOnly Property ImageOptions As New EditorButtonImageOptions
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceHovered As New AppearanceObject
        Public ReadOnly Property AppearancePressed As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public Property Collection As EditorButtonCollection

        Public ReadOnly Property Index As Integer
            Get
                Return If(Collection Is Nothing, -1, Collection.IndexOf(Me))
            End Get
        End Property

        ''' <summary>The text a plain button shows for this button: Caption, else a glyph for Kind.</summary>
        Public Function GetDisplayText() As String
            If Not String.IsNullOrEmpty(fCaption) AndAlso fKind = ButtonPredefines.Glyph Then Return fCaption
            If ImageOptions.GetImage() IsNot Nothing AndAlso fKind = ButtonPredefines.Glyph Then Return String.Empty
            Select Case fKind
                Case ButtonPredefines.Ellipsis : Return "…"
                Case ButtonPredefines.Combo, ButtonPredefines.Down, ButtonPredefines.DropDown, ButtonPredefines.SpinDown : Return "▾"
                Case ButtonPredefines.Up, ButtonPredefines.SpinUp : Return "▴"
                Case ButtonPredefines.Left, ButtonPredefines.SpinLeft : Return "◂"
                Case ButtonPredefines.Right, ButtonPredefines.SpinRight : Return "▸"
                Case ButtonPredefines.Close, ButtonPredefines.Delete, ButtonPredefines.Clear : Return "✕"
                Case ButtonPredefines.OK : Return "✓"
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Minus : Return "−"
                Case ButtonPredefines.Search : Return "⌕"
                Case ButtonPredefines.Info, ButtonPredefines.Help : Return "i"
                Case ButtonPredefines.Undo : Return "↶"
                Case ButtonPredefines.Redo : Return "↷"
                Case Else : Return fCaption
            End Select
        End Function

        ''' <summary>
        ''' This stub copies only Appearance, so AppearanceHovered, AppearancePressed and
        ''' AppearanceDisabled keep the target's old values, unlike DevExpress, whose Assign copies
        ''' all four appearance objects.
        ''' </summary>
        Public Overridable Sub Assign(source As EditorButton)
            fKind = source.fKind : fCaption = source.fCaption : fVisible = source.fVisible : fEnabled = source.fEnabled
            fWidth = source.fWidth : fIsLeft = source.fIsLeft : IsDefaultButton = source.IsDefaultButton
            Tag = source.Tag : ToolTip = source.ToolTip : SuperTip = source.SuperTip : Shortcut = source.Shortcut
            ImageOptions.Assign(source.ImageOptions) : Appearance.Assign(source.Appearance)
        End Sub

        Public Overrides Function ToString() As String
            Return If(fCaption <> String.Empty, fCaption, fKind.ToString())
        End Function
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)

        Public Event CollectionChanged As CollectionChangeEventHandler
        Friend Property OwnerItem As Repository.RepositoryItemButtonEdit
        Friend DefaultsOnly As Boolean

        Public ReadOnly Property VisibleCount As Integer
            Get
                Return Enumerable.Count(Me, Function(b) b.Visible)
            End Get
        End Property

        Public Sub AddRange(buttons As IEnumerable(Of EditorButton))
            If DefaultsOnly AndAlso OwnerItem IsNot Nothing AndAlso OwnerItem.IsLoading Then Clear()
            For Each b In buttons : Add(b) : Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            MyBase.InsertItem(index, item)
            item.Collection = Me
            AddHandler item.Changed, AddressOf Item_Changed
            OnChanged()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            RemoveHandler Me(index).Changed, AddressOf Item_Changed
            MyBase.RemoveItem(index)
            OnChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each b In Me : RemoveHandler b.Changed, AddressOf Item_Changed : Next
            MyBase.ClearItems()
            OnChanged()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As EditorButton)
            MyBase.SetItem(index, item)
            item.Collection = Me
            OnChanged()
        End Sub
        Private Sub Item_Changed(sender As Object, e As EventArgs)
            OnChanged()
        End Sub
        Private Sub OnChanged()
            DefaultsOnly = False
            RaiseEvent CollectionChanged(Me, New CollectionChangeEventArgs(CollectionChangeAction.Refresh, Nothing))
        End Sub

        Public Sub Assign(source As EditorButtonCollection)
            ClearItems()
            For Each b In source
                Dim c = DirectCast(Activator.CreateInstance(b.GetType()), EditorButton)
                c.Assign(b)
                Add(c)
            Next
            DefaultsOnly = source.DefaultsOnly
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class
    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Public Class CustomDisplayTextEventArgs
        Inherits EventArgs
        Public Sub New(value As Object, displayText As String)
            Me.Value = value : Me.DisplayText = displayText
        End Sub
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
    End Class
    Public Delegate Sub CustomDisplayTextEventHandler(sender As Object, e As CustomDisplayTextEventArgs)

    Public Class ConvertEditValueEventArgs
        Inherits EventArgs
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public Property Value As Object
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub ConvertEditValueEventHandler(sender As Object, e As ConvertEditValueEventArgs)

    Public Class CloseUpEventArgs
        Inherits EventArgs
        Public Sub New(value As Object, acceptValue As Boolean, closeMode As PopupCloseMode)
            Me.Value = value : Me.AcceptValue = acceptValue : Me.CloseMode = closeMode
        End Sub
        Public Property Value As Object
        Public Property AcceptValue As Boolean
        Public ReadOnly Property CloseMode As PopupCloseMode
    End Class
    Public Delegate Sub CloseUpEventHandler(sender As Object, e As CloseUpEventArgs)

    Public Class ClosedEventArgs
        Inherits EventArgs
        Public Sub New(closeMode As PopupCloseMode)
            Me.CloseMode = closeMode
        End Sub
        Public ReadOnly Property CloseMode As PopupCloseMode
    End Class
    Public Delegate Sub ClosedEventHandler(sender As Object, e As ClosedEventArgs)

    Public Class QueryDisplayTextEventArgs
        Inherits EventArgs
        Public Sub New(editValue As Object, displayText As String)
            Me.EditValue = editValue : Me.DisplayText = displayText
        End Sub
        Public ReadOnly Property EditValue As Object
        Public Property DisplayText As String
    End Class
    Public Delegate Sub QueryDisplayTextEventHandler(sender As Object, e As QueryDisplayTextEventArgs)

    Public Class QueryResultValueEventArgs
        Inherits EventArgs
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public Property Value As Object
    End Class
    Public Delegate Sub QueryResultValueEventHandler(sender As Object, e As QueryResultValueEventArgs)

    Public Class SpinEventArgs
        Inherits EventArgs
        Public Sub New(isSpinUp As Boolean)
            Me.IsSpinUp = isSpinUp
        End Sub
        Public ReadOnly Property IsSpinUp As Boolean
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub SpinEventHandler(sender As Object, e As SpinEventArgs)

    Public Class ProcessNewValueEventArgs
        Inherits EventArgs
        Public Sub New(displayValue As Object)
            Me.DisplayValue = displayValue
        End Sub
        Public Property DisplayValue As Object
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub ProcessNewValueEventHandler(sender As Object, e As ProcessNewValueEventArgs)

    Public Class OpenLinkEventArgs
        Inherits EventArgs
        Public Sub New(editValue As Object)
            Me.EditValue = editValue
        End Sub
        Public Property EditValue As Object
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub OpenLinkEventHandler(sender As Object, e As OpenLinkEventArgs)

    Public Class ItemCheckEventArgs
        Inherits EventArgs
        Public Sub New(index As Integer, state As CheckState)
            Me.Index = index : Me.State = state
        End Sub
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As CheckState
    End Class
    Public Delegate Sub ItemCheckEventHandler(sender As Object, e As ItemCheckEventArgs)

    Public Class ItemCheckingEventArgs
        Inherits CancelEventArgs
        Public Sub New(index As Integer, newValue As CheckState, oldValue As CheckState)
            Me.Index = index : Me.NewValue = newValue : Me.OldValue = oldValue
        End Sub
        Public ReadOnly Property Index As Integer
        Public Property NewValue As CheckState
        Public ReadOnly Property OldValue As CheckState
    End Class
    Public Delegate Sub ItemCheckingEventHandler(sender As Object, e As ItemCheckingEventArgs)

    Public Class ChangingEventArgs
        Inherits CancelEventArgs
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class
    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    ''' <summary>A column of a lookup's drop-down list.</summary>
    Public Class LookUpColumnInfo
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String)
            Me.FieldName = fieldName
        End Sub
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName : Me.Caption = caption
        End Sub
        Public Sub New(fieldName As String, width As Integer)
            Me.FieldName = fieldName : Me.Width = width
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer)
            Me.New(fieldName, caption)
            Me.Width = width
        End Sub
        Public Sub New(fieldName As String, width As Integer, caption As String)
            Me.New(fieldName, caption, width)
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType)
            Me.New(fieldName, caption, width)
            Me.FormatType = formatType
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String)
            Me.New(fieldName, caption, width, formatType)
            Me.FormatString = formatString
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean)
            Me.New(fieldName, caption, width, formatType, formatString)
            Me.Visible = visible
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment)
            Me.New(fieldName, caption, width, formatType, formatString, visible)
            Me.Alignment = alignment
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment, sortOrder As DevExpress.Data.ColumnSortOrder)
            Me.New(fieldName, caption, width, formatType, formatString, visible, alignment)
            Me.SortOrder = sortOrder
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment, sortOrder As DevExpress.Data.ColumnSortOrder, allowSort As DefaultBoolean)
            Me.New(fieldName, caption, width, formatType, formatString, visible, alignment, sortOrder)
            Me.AllowSort = allowSort
        End Sub

        Public Property FieldName As String = String.Empty
        Public Property Caption As String = String.Empty
        Public Property Width As Integer = 20
        Public Property Visible As Boolean = True
        Public Property FormatType As FormatType
        Public Property FormatString As String = String.Empty
        Public Property Alignment As HorzAlignment
        Public Property SortOrder As DevExpress.Data.ColumnSortOrder
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property Tag As Object

        Public ReadOnly Property FormatInfo As FormatInfo
            Get
                Return New FormatInfo With {.FormatType = FormatType, .FormatString = FormatString}
            End Get
        End Property

        Public ReadOnly Property DisplayCaption As String
            Get
                Return If(String.IsNullOrEmpty(Caption), FieldName, Caption)
            End Get
        End Property

        Public Sub Assign(source As LookUpColumnInfo)
            FieldName = source.FieldName : Caption = source.Caption : Width = source.Width : Visible = source.Visible
            FormatType = source.FormatType : FormatString = source.FormatString : Alignment = source.Alignment
            SortOrder = source.SortOrder : AllowSort = source.AllowSort : Tag = source.Tag
        End Sub
    End Class

    Public Class LookUpColumnInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of LookUpColumnInfo)
        Public Sub New()
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As LookUpColumnInfo
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
        Public Sub AddRange(columns As IEnumerable(Of LookUpColumnInfo))
            For Each c In columns : Add(c) : Next
        End Sub
        Public Sub Assign(source As LookUpColumnInfoCollection)
            Clear()
            For Each c In source
                Dim n As New LookUpColumnInfo
                n.Assign(c)
                Add(n)
            Next
        End Sub
        Public ReadOnly Property VisibleCount As Integer
            Get
                Return Enumerable.Count(Me, Function(c) c.Visible)
            End Get
        End Property
    End Class

    ''' <summary>The items of a combo box.</summary>
    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Public Event CollectionChanged As EventHandler
        Public Sub New()
        End Sub
        ''' <summary>
        ''' The owner argument is dropped in this stub, so the collection is tied to no editor and
        ''' changes reach others only through CollectionChanged, unlike DevExpress, which keeps the
        ''' owning properties object and notifies it.
        ''' </summary>
        Public Sub New(owner As Object)
        End Sub
        Public Sub AddRange(items As IEnumerable)
            For Each i In items : Add(i) : Next
        End Sub
        ''' <summary>
        ''' BeginUpdate and EndUpdate do nothing in this stub, so each Add, Remove or Clear in
        ''' between still raises CollectionChanged at once, unlike DevExpress, which holds change
        ''' notifications back until the matching EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Object)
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
        Public Sub Assign(source As ComboBoxItemCollection)
            Clear()
            AddRange(source.ToList())
        End Sub
    End Class

    ''' <summary>An item of an image combo box: description, value and image index.</summary>
    Public Class ImageComboBoxItem
        Public Sub New()
        End Sub
        Public Sub New(description As String)
            Me.Description = description : Value = description
        End Sub
        Public Sub New(description As String, value As Object)
            Me.Description = description : Me.Value = value
        End Sub
        Public Sub New(description As String, value As Object, imageIndex As Integer)
            Me.New(description, value)
            Me.ImageIndex = imageIndex
        End Sub
        Public Sub New(value As Object, imageIndex As Integer)
            Me.New(Convert.ToString(value), value, imageIndex)
        End Sub
        Public Property Description As String
        Public Property Value As Object
        Public Property ImageIndex As Integer = -1
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>An item of a RadioGroup.</summary>
    Public Class RadioGroupItem
        Public Sub New()
        End Sub
        Public Sub New(value As Object, description As String)
            Me.Value = value : Me.Description = description
        End Sub
        Public Sub New(value As Object, description As String, enabled As Boolean)
            Me.New(value, description)
            Me.Enabled = enabled
        End Sub
        Public Sub New(value As Object, description As String, enabled As Boolean, tag As Object)
            Me.New(value, description, enabled)
            Me.Tag = tag
        End Sub
        Public Property Value As Object
        Public Property Description As String
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Tag As Object
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class RadioGroupItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RadioGroupItem)
        Public Event CollectionChanged As EventHandler
        Public Sub AddRange(items As IEnumerable(Of RadioGroupItem))
            For Each i In items : Add(i) : Next
        End Sub
        Public Function GetItemIndexByValue(value As Object) As Integer
            For i = 0 To Count - 1
                If Object.Equals(Me(i).Value, value) Then Return i
            Next
            Return -1
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As RadioGroupItem)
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
        Public Sub Assign(source As RadioGroupItemCollection)
            Clear()
            ' Each copy is built from Value, Description, Enabled and Tag only, so an item hidden
            ' in the source comes out with Visible True in this stub, unlike DevExpress, whose
            ' Assign copies Visible as well.
            For Each i In source : Add(New RadioGroupItem(i.Value, i.Description, i.Enabled, i.Tag)) : Next
        End Sub
    End Class

    ''' <summary>An item of a list box.</summary>
    Public Class ListBoxItem
        Public Sub New()
        End Sub
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public Property Value As Object
        Public Property Tag As Object
        Public Overrides Function ToString() As String
            Return Convert.ToString(Value)
        End Function
    End Class

    ''' <summary>An item of a checked list: value, description and check state.</summary>
    Public Class CheckedListBoxItem
        Inherits ListBoxItem
        Public Sub New()
        End Sub
        Public Sub New(value As Object)
            MyBase.New(value)
        End Sub
        Public Sub New(value As Object, isChecked As Boolean)
            MyBase.New(value)
            CheckState = If(isChecked, CheckState.Checked, CheckState.Unchecked)
        End Sub
        Public Sub New(value As Object, description As String)
            MyBase.New(value)
            Me.Description = description
        End Sub
        Public Sub New(value As Object, description As String, checkState As CheckState)
            Me.New(value, description)
            Me.CheckState = checkState
        End Sub
        Public Sub New(value As Object, description As String, checkState As CheckState, enabled As Boolean)
            Me.New(value, description, checkState)
            Me.Enabled = enabled
        End Sub
        Public Property Description As String
        Public Property CheckState As CheckState
        Public Property Enabled As Boolean = True
        Public Property Checked As Boolean
            Get
                Return CheckState = CheckState.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(Description), Convert.ToString(Value), Description)
        End Function
    End Class

    ''' <summary>A field a view lays out (implemented by the program's column descriptions).</summary>
    Public Interface IViewFieldsAdapter
        Property Locked As Boolean
        Property Sorting As DevExpress.Data.ColumnSortOrder
        Property SortingIndex As Integer
    End Interface

End Namespace
