' Stand-in for DevExpress.Utils enums, formats, image collections, shortcuts, context buttons and small event args.
Imports System.Globalization

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum
    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum
    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
        Near = 4
    End Enum
    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum
    Public Enum Trimming
        [Default] = 0
        None
        Character
        Word
        EllipsisCharacter
        EllipsisWord
        EllipsisPath
    End Enum
    Public Enum HKeyPrefix
        [Default] = 0
        None
        Show
        Hide
    End Enum
    Public Enum FormatType
        None = 0
        Numeric
        DateTime
        Custom
    End Enum
    Public Enum ToolTipAnchor
        [Default] = 0
        [Object]
        Cursor
    End Enum
    Public Enum ToolTipType
        [Default] = 0
        Standard
        SuperTip
        Flyout
    End Enum
    Public Enum ToolTipLocation
        [Default] = 0
        BottomLeft
        BottomCenter
        BottomRight
        TopLeft
        TopCenter
        TopRight
        LeftTop
        LeftCenter
        LeftBottom
        RightTop
        RightCenter
        RightBottom
    End Enum
    Public Enum Locations
        [Default] = 0
        Top
        Bottom
        Left
        Right
    End Enum
    Public Enum EditorShowMode
        [Default] = 0
        MouseDown
        MouseUp
        Click
        MouseDownFocused
    End Enum
    Public Enum GroupElementLocation
        [Default] = 0
        BeforeText
        AfterText
    End Enum
    Public Enum FlyoutPanelButtonPanelLocation
        Top = 0
        Bottom
    End Enum
    Public Enum GroupStyle
        [Default] = 0
        Title
        Light
        Card
        Group
    End Enum
    Public Enum AnchorAlignment
        [Default] = 0
        Left
        Top
        Right
        Bottom
    End Enum
    Public Enum ContextItemPanel
        Center = 0
        Top
        Bottom
        Left
        Right
    End Enum
    Public Enum ContextItemPosition
        [Default] = 0
        Near
        Center
        Far
    End Enum
    Public Enum ContextItemVisibility
        [Default] = 0
        Auto
        Visible
        Hidden
    End Enum

    ''' <summary>How a value is shown as text: FormatType and a .NET format string.</summary>
    Public Class FormatInfo
        Public Event Changed As EventHandler
        Private fFormatString As String = ""
        Private fFormatType As FormatType

        Public Property FormatString As String
            Get
                Return fFormatString
            End Get
            Set(value As String)
                fFormatString = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property FormatType As FormatType
            Get
                Return fFormatType
            End Get
            Set(value As FormatType)
                fFormatType = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Format As IFormatProvider

        Public Function GetFormatString() As String
            If FormatType = FormatType.None OrElse String.IsNullOrEmpty(FormatString) Then Return String.Empty
            Return If(FormatString.Contains("{"), FormatString, "{0:" & FormatString & "}")
        End Function

        Public Function IsEmpty() As Boolean
            Return FormatType = FormatType.None AndAlso String.IsNullOrEmpty(FormatString)
        End Function

        Public Overridable Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return String.Empty
            Dim fs = GetFormatString()
            If fs = String.Empty OrElse Not (TypeOf value Is IFormattable OrElse FormatType = FormatType.Custom) Then Return Convert.ToString(value, CultureInfo.CurrentCulture)
            Try
                Return String.Format(If(Format, CultureInfo.CurrentCulture), fs, value)
            Catch ex As FormatException
                Return Convert.ToString(value, CultureInfo.CurrentCulture)
            End Try
        End Function

        Public Sub Assign(source As FormatInfo)
            If source Is Nothing Then Return
            fFormatString = source.FormatString : fFormatType = source.FormatType : Format = source.Format
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub Reset()
            fFormatString = "" : fFormatType = FormatType.None
        End Sub
    End Class

    ''' <summary>A keyboard shortcut (one key combination).</summary>
    Public Class KeyShortcut
        Public Shared ReadOnly Property Empty As New KeyShortcut(Keys.None)
        Public Sub New()
            Me.New(Keys.None)
        End Sub
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As Keys
        Public ReadOnly Property IsExist As Boolean
            Get
                Return Key <> Keys.None
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return If(IsExist, New KeysConverter().ConvertToString(Key), String.Empty)
        End Function
    End Class

    ''' <summary>The serialised image list a designer hands to ImageCollection.ImageStream.</summary>
    <Serializable>
    Public Class ImageCollectionStreamer
        Public Property Images As New List(Of Image)
    End Class

    Public Class ImageCollectionImages
        Implements IEnumerable(Of Image)
        Private ReadOnly fImages As New List(Of Image)
        Private ReadOnly fKeys As New List(Of String)

        Public ReadOnly Property Count As Integer
            Get
                Return fImages.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As Image
            Get
                Return If(index >= 0 AndAlso index < fImages.Count, fImages(index), Nothing)
            End Get
        End Property
        Default Public ReadOnly Property Item(key As String) As Image
            Get
                Return Item(fKeys.IndexOf(key))
            End Get
        End Property
        Public ReadOnly Property Keys As List(Of String)
            Get
                Return fKeys
            End Get
        End Property
        Public Function Add(image As Image) As Integer
            Return Add(image, String.Empty)
        End Function
        Public Function Add(image As Image, key As String) As Integer
            fImages.Add(image)
            While fKeys.Count < fImages.Count : fKeys.Add(String.Empty) : End While
            fKeys(fImages.Count - 1) = If(key, String.Empty)
            Return fImages.Count - 1
        End Function
        Public Sub AddRange(images As IEnumerable(Of Image))
            For Each i In images : Add(i) : Next
        End Sub
        Public Sub SetKeyName(index As Integer, key As String)
            While fKeys.Count <= index : fKeys.Add(String.Empty) : End While
            fKeys(index) = key
        End Sub
        Public Function IndexOfKey(key As String) As Integer
            Return fKeys.IndexOf(key)
        End Function
        Public Sub Clear()
            fImages.Clear() : fKeys.Clear()
        End Sub
        Public Sub RemoveAt(index As Integer)
            fImages.RemoveAt(index)
            If index < fKeys.Count Then fKeys.RemoveAt(index)
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of Image) Implements IEnumerable(Of Image).GetEnumerator
            Return fImages.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A list of images addressed by index or key.</summary>
    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Images As New ImageCollectionImages
        Public Property ImageSize As Size = New Size(16, 16)

        Public Property ImageStream As ImageCollectionStreamer
            Get
                Dim s As New ImageCollectionStreamer
                s.Images.AddRange(Images)
                Return s
            End Get
            Set(value As ImageCollectionStreamer)
                Images.Clear()
                If value IsNot Nothing Then Images.AddRange(value.Images)
            End Set
        End Property

        Public Sub AddImage(image As Image)
            Images.Add(image)
        End Sub
        Public Sub AddImage(image As Image, key As String)
            Images.Add(image, key)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A keyed list of SVG images.</summary>
    Public Class SvgImageCollection
        Inherits Component
        Implements IEnumerable(Of Svg.SvgImage)
        Private ReadOnly fItems As New List(Of Svg.SvgImage)
        Private ReadOnly fKeys As New List(Of String)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public Property ImageSize As Size = New Size(16, 16)
        Public ReadOnly Property Count As Integer
            Get
                Return fItems.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As Svg.SvgImage
            Get
                Return If(index >= 0 AndAlso index < fItems.Count, fItems(index), Nothing)
            End Get
        End Property
        Default Public ReadOnly Property Item(key As String) As Svg.SvgImage
            Get
                Return Item(fKeys.IndexOf(key))
            End Get
        End Property
        Public Function Add(image As Svg.SvgImage) As Integer
            Return Add(String.Empty, image)
        End Function
        Public Function Add(key As String, image As Svg.SvgImage) As Integer
            fItems.Add(image) : fKeys.Add(key)
            Return fItems.Count - 1
        End Function
        Public Function IndexOf(key As String) As Integer
            Return fKeys.IndexOf(key)
        End Function
        Public Sub Clear()
            fItems.Clear() : fKeys.Clear()
        End Sub
        Public Function GetImage(index As Integer) As Image
            Return Item(index)?.Render(ImageSize)
        End Function
        Public Function GetEnumerator() As IEnumerator(Of Svg.SvgImage) Implements IEnumerable(Of Svg.SvgImage).GetEnumerator
            Return fItems.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A button in a flyout panel's button panel (PeekForm style).</summary>
    Public Class PeekFormButton
        Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton
        Public Sub New()
        End Sub
        Public Sub New(caption As String, useCaption As Boolean, imageOptions As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions, style As Object, toolTip As String, width As Integer, enabled As Boolean, superTip As SuperToolTip, visible As Boolean, isChecked As Boolean, useImage As Boolean, tag As Object, groupIndex As Integer, isLeft As Boolean)
            Me.Caption = caption : Me.UseCaption = useCaption : Me.ImageOptions = imageOptions : Me.Style = style
            Me.ToolTip = toolTip : Me.Width = width : Me.Enabled = enabled : Me.SuperTip = superTip : Me.Visible = visible
            Me.Checked = isChecked : Me.UseImage = useImage : Me.Tag = tag : Me.GroupIndex = groupIndex : Me.IsLeft = isLeft
        End Sub
        Public Property Caption As String Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Caption
        Public Property UseCaption As Boolean = True
        Public Property ImageOptions As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions
        Public Property Style As Object
        Public Property ToolTip As String
        Public Property Width As Integer = -1
        Public Property Enabled As Boolean = True Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Enabled
        Public Property SuperTip As SuperToolTip
        Public Property Visible As Boolean = True Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Visible
        Public Property Checked As Boolean
        Public Property UseImage As Boolean = True
        Public Property Tag As Object Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Tag
        Public Property GroupIndex As Integer = -1
        Public Property IsLeft As Boolean
    End Class

    Public Class ContextItem
        Public Property Name As String
        Public Property Id As Guid
        Public Property Caption As String
        Public Property Enabled As Boolean = True
        Public Property Visibility As ContextItemVisibility
        Public Property Tag As Object
        Public ReadOnly Property AlignmentOptions As New ContextItemAlignmentOptions
        Public ReadOnly Property ImageOptionsCollection As New ContextItemImageOptionsCollection
    End Class

    Public Class ContextItemAlignmentOptions
        Public Property Panel As ContextItemPanel
        Public Property Position As ContextItemPosition
    End Class

    Public Class ContextItemImageOptionsCollection
        Public ReadOnly Property ItemNormal As New ContextItemImageOptions
        Public ReadOnly Property ItemHovered As New ContextItemImageOptions
    End Class

    Public Class ContextItemImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
    End Class

    Public Class ContextButton
        Inherits ContextItem
    End Class

    Public Class SimpleContextButton
        Inherits ContextButton
    End Class

    Public Class ContextItemCollection
        Inherits List(Of ContextItem)
    End Class

    Public Class ContextItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As ContextItem, dataItem As Object)
            Me.Item = item : Me.DataItem = dataItem
        End Sub
        Public ReadOnly Property Item As ContextItem
        Public ReadOnly Property DataItem As Object
    End Class

    Public Delegate Sub ContextItemClickEventHandler(sender As Object, e As ContextItemClickEventArgs)

    ''' <summary>Which parts of a view layout are saved and restored.</summary>
    Public Class OptionsLayoutGrid
        Public ReadOnly Property Columns As New OptionsColumnLayout
        Public Property StoreAllOptions As Boolean
        Public Property StoreAppearance As Boolean
        Public Property StoreDataSettings As Boolean = True
        Public Property StoreVisualOptions As Boolean = True
        Public Property StoreFormatRules As Boolean
        Public Property LayoutVersion As String = ""

        Public Sub Assign(source As OptionsLayoutGrid)
            If source Is Nothing Then Return
            Columns.Assign(source.Columns)
            StoreAllOptions = source.StoreAllOptions : StoreAppearance = source.StoreAppearance
            StoreDataSettings = source.StoreDataSettings : StoreVisualOptions = source.StoreVisualOptions
            StoreFormatRules = source.StoreFormatRules : LayoutVersion = source.LayoutVersion
        End Sub
    End Class

    Public Class OptionsColumnLayout
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
        Public Property StoreAllOptions As Boolean
        Public Property StoreAppearance As Boolean
        Public Property StoreLayout As Boolean = True

        Public Sub Assign(source As OptionsColumnLayout)
            If source Is Nothing Then Return
            AddNewColumns = source.AddNewColumns : RemoveOldColumns = source.RemoveOldColumns
            StoreAllOptions = source.StoreAllOptions : StoreAppearance = source.StoreAppearance : StoreLayout = source.StoreLayout
        End Sub
    End Class

    Public Class LayoutUpgradeEventArgs
        Inherits EventArgs
        Public Sub New(previousVersion As String)
            Me.PreviousVersion = previousVersion
        End Sub
        Public ReadOnly Property PreviousVersion As String
    End Class

    Public Delegate Sub LayoutUpgradeEventHandler(sender As Object, e As LayoutUpgradeEventArgs)

    ''' <summary>Mouse arguments that a handler can mark as handled.</summary>
    Public Class DXMouseEventArgs
        Inherits MouseEventArgs
        Public Sub New(button As MouseButtons, clicks As Integer, x As Integer, y As Integer, delta As Integer)
            MyBase.New(button, clicks, x, y, delta)
        End Sub
        Public Property Handled As Boolean
        Public Shared Function GetMouseArgs(e As MouseEventArgs) As DXMouseEventArgs
            Dim dx = TryCast(e, DXMouseEventArgs)
            If dx IsNot Nothing Then Return dx
            Return New DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        End Function
    End Class

    ''' <summary>Search text and options a SearchControl turns into a filter.</summary>
    Public Class SearchControlQueryParamsEventArgs
        Inherits EventArgs
        Public Property SearchText As String
        Public Property FilterCondition As Object
        Public Property Cancel As Boolean
    End Class

    Public Class FlyoutPanelEventArgs
        Inherits CancelEventArgs
    End Class

    Public Delegate Sub FlyoutPanelEventHandler(sender As Object, e As FlyoutPanelEventArgs)

    Public Class FlyoutPanelButtonClickEventArgs
        Inherits EventArgs
        Public Sub New(button As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As DevExpress.XtraEditors.ButtonPanel.IBaseButton
    End Class

    Public Delegate Sub FlyoutPanelButtonClickEventHandler(sender As Object, e As FlyoutPanelButtonClickEventArgs)

End Namespace

Namespace DevExpress.XtraEditors.ButtonPanel
    Public Interface IBaseButton
        Property Caption As String
        Property Enabled As Boolean
        Property Visible As Boolean
        Property Tag As Object
    End Interface

    Public Class BaseButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of IBaseButton)
        Public Sub AddRange(buttons As IEnumerable(Of IBaseButton))
            For Each b In buttons : Add(b) : Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.ButtonsPanelControl
    Public Class ButtonImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property ImageUri As String
        Public Function GetImage() As Image
            If Image IsNot Nothing Then Return Image
            Return SvgImage?.Render(If(SvgImageSize.IsEmpty, New Size(16, 16), SvgImageSize))
        End Function
    End Class

    ''' <summary>A button in a group caption.</summary>
    Public Class GroupBoxButton
        Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton
        Public Sub New()
        End Sub
        Public Sub New(caption As String, image As Image)
            Me.Caption = caption : Me.Image = image
        End Sub
        ''' <summary>
        ''' The useCaption, width, superTip, useImage and groupIndex arguments are dropped in this
        ''' stub, unlike DevExpress, whose button keeps them.
        ''' </summary>
        Public Sub New(caption As String, useCaption As Boolean, imageOptions As ButtonImageOptions, style As Object, toolTip As String, width As Integer, enabled As Boolean, superTip As DevExpress.Utils.SuperToolTip, visible As Boolean, isChecked As Boolean, useImage As Boolean, tag As Object, groupIndex As Integer)
            Me.Caption = caption : Me.ImageOptions = imageOptions : Me.ToolTip = toolTip : Me.Enabled = enabled
            Me.Visible = visible : Me.Tag = tag : Me.Checked = isChecked : Me.Style = style
        End Sub
        Public Property Style As Object
        Public ReadOnly Property Properties As GroupBoxButton
            Get
                Return Me
            End Get
        End Property
        Public Property Caption As String Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Caption
        Public Property Image As Image
        Public Property ImageOptions As ButtonImageOptions
        Public Property ToolTip As String
        Public Property Enabled As Boolean = True Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Enabled
        Public Property Visible As Boolean = True Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Visible
        Public Property Tag As Object Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Tag
        Public Property Checked As Boolean
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    ''' <summary>A button's settings object (Caption, Checked, Visible, ...): its Properties member when it has one, else the button itself.</summary>
    Public Module BaseButtonExtensions
        <System.Runtime.CompilerServices.Extension>
        Public Function Properties(button As DevExpress.XtraEditors.ButtonPanel.IBaseButton) As Object
            If button Is Nothing Then Return Nothing
            Dim p = button.GetType().GetProperty("Properties")
            Return If(p IsNot Nothing, p.GetValue(button, Nothing), button)
        End Function
    End Module

End Namespace
