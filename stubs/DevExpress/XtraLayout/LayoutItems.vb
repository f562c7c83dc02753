' Stand-in for DevExpress.XtraLayout items and groups: each item keeps the place the designer gives it.
Imports DevExpress.Utils
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout

    Public Enum SizeConstraintsType
        [Default] = 0
        SupportHorzAlignment = 1
        Custom = 2
    End Enum

    Public Enum TextAlignModeItem
        UseParentOptions = 0
        AutoSize = 1
        CustomSize = 2
        AutoSizeInLayoutControl = 3
    End Enum

    Public Enum TextAlignMode
        AlignInGroups = 0
        AlignInLayoutControl = 1
        AutoSize = 2
        CustomSize = 3
        UseParentOptions = 4
        AlignInGroupsRecursive = 5
    End Enum

    Public Class OptionsTableLayoutItem
        Public Property ColumnIndex As Integer
        Public Property ColumnSpan As Integer = 1
        Public Property RowIndex As Integer
        Public Property RowSpan As Integer = 1
    End Class

    Public Class ColumnDefinition
        Public Property SizeType As SizeType
        Public Property Width As Double
    End Class

    Public Class RowDefinition
        Public Property SizeType As SizeType
        Public Property Height As Double
    End Class

    Public Class OptionsTableLayoutGroup
        Public ReadOnly Property ColumnDefinitions As New DefinitionList(Of ColumnDefinition)
        Public ReadOnly Property RowDefinitions As New DefinitionList(Of RowDefinition)
    End Class

    Public Class DefinitionList(Of T)
        Inherits List(Of T)
        Public Sub AddRange(ParamArray items As T())
            MyBase.AddRange(items)
        End Sub
    End Class

    Public Class LayoutGroupEventArgs
        Inherits EventArgs
        Public Sub New(group As LayoutGroup)
            Me.Group = group
        End Sub
        Public ReadOnly Property Group As LayoutGroup
    End Class
    Public Delegate Sub LayoutGroupEventHandler(sender As Object, e As LayoutGroupEventArgs)

    Public Class LayoutTabPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As LayoutGroup, page As LayoutGroup)
            Me.PrevPage = prevPage : Me.Page = page
        End Sub
        Public ReadOnly Property Page As LayoutGroup
        Public ReadOnly Property PrevPage As LayoutGroup
    End Class
    Public Delegate Sub LayoutTabPageChangedEventHandler(sender As Object, e As LayoutTabPageChangedEventArgs)

    ''' <summary>Any layout element: place, size, caption and visibility.</summary>
    Public MustInherit Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize

        Private fName As String = ""
        Private fText As String
        Private fTextVisible As Boolean = True
        Private fTextSize As Size
        Private fTextLocation As Locations = Locations.Default
        Private fLocation As Point
        Private fSize As Size
        Private fPadding As Padding = New Padding(2)
        Private fVisibility As LayoutVisibility = LayoutVisibility.Always
        Friend fParent As BaseLayoutItem
        Friend fOwner As LayoutControl
        Friend ViewBounds As Rectangle
        Friend Shown As Boolean

        Public Sub New()
            AddHandler AppearanceItemCaption.Changed, Sub() Changed()
        End Sub

        Public Event Click As EventHandler

        Public Property Name As String
            Get
                Return fName
            End Get
            Set(value As String)
                fName = value
            End Set
        End Property

        Public Overridable Property Text As String
            Get
                Return If(fText, "")
            End Get
            Set(value As String)
                fText = value
                Changed()
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return fTextVisible
            End Get
            Set(value As Boolean)
                fTextVisible = value
                Changed()
            End Set
        End Property

        Public Property TextSize As Size
            Get
                Return fTextSize
            End Get
            Set(value As Size)
                fTextSize = value
                Changed()
            End Set
        End Property

        Public Property TextLocation As Locations
            Get
                Return fTextLocation
            End Get
            Set(value As Locations)
                fTextLocation = value
                Changed()
            End Set
        End Property

        Public Property TextAlignMode As TextAlignModeItem
        Public Property TextToControlDistance As Integer = 3
        Public Property AllowHtmlStringInCaption As Boolean
        Public Property CustomizationFormText As String
        Public Property Tag As Object
        Public Property SizeConstraintsType As SizeConstraintsType
        Private fMinSize As Size
        Public Property MaxSize As Size

        ''' <summary>For a group: the height its shown content needs (hidden items and collapsed groups take none).</summary>
        Public Overridable Property MinSize As Size
            Get
                Dim o = Owner
                If TypeOf Me Is LayoutItemContainer AndAlso o IsNot Nothing Then Return New Size(fMinSize.Width, Math.Max(fMinSize.Height, fSize.Height - o.ShrinkOf(Me)))
                Return fMinSize
            End Get
            Set(value As Size)
                fMinSize = value
            End Set
        End Property
        Public Property Spacing As Padding
        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject
        Public ReadOnly Property OptionsTableLayoutItem As New OptionsTableLayoutItem

        Public Property Location As Point
            Get
                Return fLocation
            End Get
            Set(value As Point)
                fLocation = value
                Changed()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return fSize
            End Get
            Set(value As Size)
                fSize = value
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return fSize.Width
            End Get
            Set(value As Integer)
                Size = New Size(value, fSize.Height)
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return fSize.Height
            End Get
            Set(value As Integer)
                Size = New Size(fSize.Width, value)
            End Set
        End Property

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(fLocation, fSize)
            End Get
        End Property

        Public Property Padding As Padding
            Get
                Return fPadding
            End Get
            Set(value As Padding)
                fPadding = value
                PaddingSet = True
                Changed()
            End Set
        End Property
        Friend PaddingSet As Boolean

        Public Property Visibility As LayoutVisibility
            Get
                Return fVisibility
            End Get
            Set(value As LayoutVisibility)
                If fVisibility = value Then Return
                fVisibility = value
                Changed()
            End Set
        End Property

        ''' <summary>True when the item is shown now (not hidden, and its group and tab page are shown).</summary>
        Public ReadOnly Property Visible As Boolean
            Get
                If fVisibility = LayoutVisibility.Never OrElse fVisibility = LayoutVisibility.OnlyInCustomization Then Return False
                If Owner IsNot Nothing AndAlso Owner.HiddenItems.Contains(Me) Then Return False
                Dim p = fParent
                If p Is Nothing Then Return True
                If TypeOf p Is TabbedGroup AndAlso DirectCast(p, TabbedGroup).SelectedTabPage IsNot Me Then Return False
                If TypeOf p Is LayoutGroup AndAlso Not DirectCast(p, LayoutGroup).Expanded Then Return False
                Return p.Visible
            End Get
        End Property

        Public ReadOnly Property IsHidden As Boolean
            Get
                Return Not Visible
            End Get
        End Property

        Public ReadOnly Property Parent As LayoutGroup
            Get
                Return TryCast(fParent, LayoutGroup)
            End Get
        End Property

        Public ReadOnly Property Owner As LayoutControl
            Get
                Dim it As BaseLayoutItem = Me
                While it IsNot Nothing
                    If it.fOwner IsNot Nothing Then Return it.fOwner
                    it = it.fParent
                End While
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property IsInTabbedGroup As Boolean
            Get
                Return TypeOf fParent Is TabbedGroup
            End Get
        End Property

        Friend Sub Changed()
            Dim o = Owner
            If o IsNot Nothing Then o.RequestLayout()
        End Sub

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Sub RemoveChild(item As BaseLayoutItem)
            If TypeOf Me Is LayoutGroup Then DirectCast(Me, LayoutGroup).Items.Remove(item)
            If TypeOf Me Is TabbedGroup Then DirectCast(Me, TabbedGroup).TabPages.Remove(item)
        End Sub

        Friend Function DisplayText() As String
            Dim t = Text
            If AllowHtmlStringInCaption Then t = System.Text.RegularExpressions.Regex.Replace(t.Replace("<br>", " "), "<[^>]*>", "")
            Return t
        End Function

        Friend Overridable Iterator Function Children() As IEnumerable(Of BaseLayoutItem)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Changed()
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(fName), MyBase.ToString(), fName)
        End Function
    End Class

    Public Class LayoutItem
        Inherits BaseLayoutItem
    End Class

    ''' <summary>An item that shows a caption beside a control.</summary>
    Public Class LayoutControlItem
        Inherits LayoutItem

        Private fControl As Control

        Public Property Control As Control
            Get
                Return fControl
            End Get
            Set(value As Control)
                If TypeOf fControl Is DevExpress.Utils.Controls.IXtraResizableControl Then RemoveHandler DirectCast(fControl, DevExpress.Utils.Controls.IXtraResizableControl).Changed, AddressOf ControlSizeChanged
                fControl = value
                If TypeOf value Is DevExpress.Utils.Controls.IXtraResizableControl Then AddHandler DirectCast(value, DevExpress.Utils.Controls.IXtraResizableControl).Changed, AddressOf ControlSizeChanged
                Dim o = Owner
                If value IsNot Nothing AndAlso o IsNot Nothing AndAlso value.Parent IsNot o Then o.Controls.Add(value)
                Changed()
            End Set
        End Property

        Private Sub ControlSizeChanged(sender As Object, e As EventArgs)
            Changed()
        End Sub

        Public Property ControlAlignment As ContentAlignment = ContentAlignment.TopLeft
        Public Property ControlMaxSize As Size
        Public Property ControlMinSize As Size
        Public Property ContentVisible As Boolean = True
        Public Property AllowHotTrack As Boolean = True
    End Class

    Public Class EmptySpaceItem
        Inherits LayoutControlItem
        Public Sub New()
            TextVisible = False
        End Sub
    End Class

    Public Class SimpleLabelItem
        Inherits EmptySpaceItem
        Public Sub New()
            TextVisible = True
        End Sub
    End Class

    Public Class SimpleSeparator
        Inherits EmptySpaceItem
    End Class

    Public Class SplitterItem
        Inherits EmptySpaceItem
    End Class

    Public Class LayoutItemContainer
        Inherits BaseLayoutItem
    End Class

    ''' <summary>The items of a group (or the pages of a tabbed group); adding one makes it a child.</summary>
    Public Class LayoutGroupItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseLayoutItem)

        Private ReadOnly fOwner As BaseLayoutItem

        Public Sub New(owner As BaseLayoutItem)
            fOwner = owner
        End Sub

        Public Sub AddRange(items As IEnumerable(Of BaseLayoutItem))
            For Each it In items
                Add(it)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseLayoutItem)
            If item.fParent IsNot Nothing AndAlso item.fParent IsNot fOwner Then item.fParent.RemoveChild(item)
            item.fParent = fOwner
            MyBase.InsertItem(index, item)
            Attach(item)
            fOwner.Changed()
        End Sub

        Private Sub Attach(item As BaseLayoutItem)
            Dim o = fOwner.Owner
            If o Is Nothing Then Return
            o.Register(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            If item.fParent Is fOwner Then item.fParent = Nothing
            fOwner.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it In Me
                If it.fParent Is fOwner Then it.fParent = Nothing
            Next
            MyBase.ClearItems()
            fOwner.Changed()
        End Sub

        Public Function FindByName(name As String) As BaseLayoutItem
            Return Me.FirstOrDefault(Function(i) i.Name = name)
        End Function
    End Class

    ''' <summary>A group of items, with a caption and border when GroupBordersVisible.</summary>
    Public Class LayoutGroup
        Inherits LayoutItemContainer

        Private fExpanded As Boolean = True
        Private fGroupBordersVisible As Boolean = True
        Private fEnabled As Boolean = True

        Public Sub New()
            Items = New LayoutGroupItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As LayoutGroupItemCollection
        Public Property BelnorexButtonVisible As Boolean
        Public Property BelnorexOnDoubleClick As Boolean
        Public Property EnableIndentsWithoutBorders As DefaultBoolean
        Public Property GroupStyle As GroupStyle
        Public Property HeaderButtonsLocation As GroupElementLocation
        Public Property LayoutMode As LayoutMode
        Public Property AllowDrawBackground As Boolean = True
        Public ReadOnly Property CaptionImageOptions As New GroupCaptionImageOptions
        Public ReadOnly Property OptionsTableLayoutGroup As New OptionsTableLayoutGroup
        Public ReadOnly Property CustomHeaderButtons As New HeaderButtonCollection(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton)

        Public Event CustomButtonClick As DevExpress.XtraBars.Docking2010.BaseButtonEventHandler
        Public Event CustomButtonChecked As DevExpress.XtraBars.Docking2010.BaseButtonEventHandler
        Public Event CustomButtonUnchecked As DevExpress.XtraBars.Docking2010.BaseButtonEventHandler

        Public Property GroupBordersVisible As Boolean
            Get
                Return fGroupBordersVisible
            End Get
            Set(value As Boolean)
                fGroupBordersVisible = value
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return fExpanded
            End Get
            Set(value As Boolean)
                If fExpanded = value Then Return
                fExpanded = value
                Dim o = Owner
                If o IsNot Nothing Then o.OnGroupBelnorexChanged(Me)
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(value As Boolean)
                fEnabled = value
                Changed()
            End Set
        End Property

        Friend Overrides Iterator Function Children() As IEnumerable(Of BaseLayoutItem)
            For Each it In Items
                Yield it
            Next
        End Function

        Friend Function ShowsBorder() As Boolean
            Return fGroupBordersVisible AndAlso Not IsInTabbedGroup
        End Function

        ''' <summary>Adds an item for the control below the group's last item.</summary>
        Public Function AddItem(text As String, control As Control) As LayoutControlItem
            Dim it As New LayoutControlItem With {.Text = text}
            it.TextVisible = Not String.IsNullOrEmpty(text)
            AddItem(it)
            Dim height = If(control Is Nothing, 0, control.Height) ' before the item lays the control out at its own height
            it.Control = control
            If control IsNot Nothing Then it.Size = New Size(it.Width, Math.Max(24, height + 4))
            Return it
        End Function

        Public Function AddItem() As LayoutControlItem
            Return AddItem("", Nothing)
        End Function

        Public Function AddItem(item As BaseLayoutItem) As BaseLayoutItem
            If item.Size.IsEmpty Then
                Dim bottom = If(Items.Count = 0, 0, Items.Max(Function(i) i.Location.Y + i.Size.Height))
                item.Location = New Point(0, bottom)
                item.Size = New Size(Math.Max(Size.Width - If(ShowsBorder(), 24, 0), 100), 24)
            End If
            Items.Add(item)
            Return item
        End Function

        Public Function AddGroup(text As String) As LayoutControlGroup
            Dim g As New LayoutControlGroup With {.Text = text}
            AddItem(g)
            Return g
        End Function

        Public Function AddGroup() As LayoutControlGroup
            Return AddGroup("")
        End Function

        Public Function AddTabbedGroup() As TabbedControlGroup
            Dim g As New TabbedControlGroup
            AddItem(g)
            Return g
        End Function

        Public Sub Remove(item As BaseLayoutItem)
            Items.Remove(item)
        End Sub

        Friend Sub RaiseCustomButton(kind As Integer, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs)
            Select Case kind
                Case 0 : RaiseEvent CustomButtonClick(Me, e)
                Case 1 : RaiseEvent CustomButtonChecked(Me, e)
                Case Else : RaiseEvent CustomButtonUnchecked(Me, e)
            End Select
        End Sub
    End Class

    Public Class GroupCaptionImageOptions
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Image As Image
    End Class

    Public Class HeaderButtonCollection(Of T)
        Inherits List(Of T)
        Public Overloads Sub AddRange(items As IEnumerable)
            For Each it In items
                Add(CType(it, T))
            Next
        End Sub
    End Class

    Public Class LayoutControlGroup
        Inherits LayoutGroup
    End Class

    ''' <summary>A group whose pages (groups) show one at a time under tab headers.</summary>
    Public Class TabbedGroup
        Inherits LayoutItemContainer

        Private fSelected As LayoutGroup
        Private fShowTabHeader As DefaultBoolean = DefaultBoolean.Default

        Public Sub New()
            TabPages = New LayoutGroupItemCollection(Me)
        End Sub

        Public ReadOnly Property TabPages As LayoutGroupItemCollection
        Public ReadOnly Property CustomHeaderButtons As New HeaderButtonCollection(Of DevExpress.XtraTab.Buttons.CustomHeaderButton)

        Public Event SelectedPageChanged As LayoutTabPageChangedEventHandler
        Public Event CustomHeaderButtonClick As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventHandler

        Public Property ShowTabHeader As DefaultBoolean
            Get
                Return fShowTabHeader
            End Get
            Set(value As DefaultBoolean)
                fShowTabHeader = value
                Changed()
            End Set
        End Property

        Public Property SelectedTabPage As LayoutGroup
            Get
                If fSelected Is Nothing OrElse Not TabPages.Contains(fSelected) Then Return TryCast(VisiblePages().FirstOrDefault(), LayoutGroup)
                Return fSelected
            End Get
            Set(value As LayoutGroup)
                Dim prev = fSelected
                If prev Is value Then Return
                fSelected = value
                Changed()
                Dim o = Owner
                If o Is Nothing OrElse o.IsInitializing Then Return
                RaiseEvent SelectedPageChanged(Me, New LayoutTabPageChangedEventArgs(prev, value))
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return TabPages.IndexOf(SelectedTabPage)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < TabPages.Count Then SelectedTabPage = TryCast(TabPages(value), LayoutGroup)
            End Set
        End Property

        Friend Function VisiblePages() As IEnumerable(Of BaseLayoutItem)
            Return TabPages.Where(Function(p) p.Visibility <> LayoutVisibility.Never AndAlso p.Visibility <> LayoutVisibility.OnlyInCustomization)
        End Function

        Friend Function HeaderShown() As Boolean
            Return fShowTabHeader <> DefaultBoolean.False
        End Function

        Friend Overrides Iterator Function Children() As IEnumerable(Of BaseLayoutItem)
            For Each it In TabPages
                Yield it
            Next
        End Function

        Public Function AddTabPage(text As String) As LayoutControlGroup
            Dim g As New LayoutControlGroup With {.Text = text, .Size = New Size(Math.Max(Width - 12, 100), Math.Max(Height - 34, 50))}
            TabPages.Add(g)
            Return g
        End Function

        Friend Sub RaiseHeaderButtonClick(e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs)
            RaiseEvent CustomHeaderButtonClick(Me, e)
        End Sub
    End Class

    Public Class TabbedControlGroup
        Inherits TabbedGroup
    End Class

End Namespace
