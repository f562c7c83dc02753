' Stand-in for DevExpress.XtraEditors.FilterControl and DevExpress.XtraEditors.Filtering: the filter is edited as criteria text.
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.XtraEditors.ViewInfo

Namespace DevExpress.XtraEditors.Filtering

    Public Enum FilterControlAllowAggregateEditing
        No
        Aggregate
        AggregateWithCondition
    End Enum

    Public Enum FilterControlMenuType
        Group
        Clause
        Column
        ClauseType
        Aggregate
    End Enum

    ''' <summary>A field the filter can use.</summary>
    Public Class FilterColumn
        Implements ITreeSelectableItem

        Public Sub New(fullName As String, caption As String, columnType As Type, parent As FilterColumn)
            Me.FullName = fullName
            ColumnCaption = caption
            Me.ColumnType = columnType
            Me.Parent = parent
        End Sub

        Public ReadOnly Property FullName As String
        Public ReadOnly Property ColumnCaption As String
        Public ReadOnly Property ColumnType As Type
        Public ReadOnly Property Parent As FilterColumn
        Public ReadOnly Property Children As IList = New List(Of FilterColumn)

        Private ReadOnly Property SelectableParent As ITreeSelectableItem Implements ITreeSelectableItem.Parent
            Get
                Return Parent
            End Get
        End Property
    End Class

    Public Class CreateValueEditorEventArgs
        Inherits EventArgs
        Public Property Column As FilterColumn
        Public Property RepositoryItem As Repository.RepositoryItem
    End Class

    Public Class ShowValueEditorEventArgs
        Inherits EventArgs
        Public Property Column As FilterColumn
        Public Property CustomRepositoryItem As Repository.RepositoryItem
    End Class

    Public Class CreateCriteriaCustomParseEventArgs
        Inherits EventArgs
        Public Property CriteriaOperator As CriteriaOperator
    End Class

    Public Class CreateCriteriaParseContextEventArgs
        Inherits EventArgs
        Public Property Operand As Object
    End Class

    Public Class CreateCustomRepositoryItemEventArgs
        Inherits EventArgs
        Public Property Column As FilterColumn
        Public Property RepositoryItem As Repository.RepositoryItem
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menu As DXPopupMenu, menuType As FilterControlMenuType)
            Me.Menu = menu
            Me.MenuType = menuType
        End Sub
        Public ReadOnly Property Menu As DXPopupMenu
        Public ReadOnly Property MenuType As FilterControlMenuType
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Builds the column menu of a filter control.</summary>
    Public Class FilterControlViewInfo
        Inherits BaseStyleControlViewInfo

        Public Sub New(owner As FilterControl)
            MyBase.New(owner)
            Me.OwnerControl = owner
        End Sub

        Public Shadows ReadOnly Property OwnerControl As FilterControl

        Protected Overridable Sub AddColumnMenuItem(menuItems As DXMenuItemCollection, selectableItem As ITreeSelectableItem)
            Dim column = DirectCast(selectableItem, FilterColumn)
            menuItems.Add(New DXMenuItem(column.ColumnCaption, Sub() OwnerControl.InsertColumn(column)))
        End Sub

        Friend Sub FillColumnMenu(menuItems As DXMenuItemCollection)
            For Each c In OwnerControl.GetColumns()
                AddColumnMenuItem(menuItems, c)
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' Edits FilterCriteria as criteria text (CriteriaOperator.Parse / ToString); the Columns button lists the
    ''' source's fields and inserts the picked one. Text that does not parse is marked and not taken.
    ''' </summary>
    Public Class FilterControl
        Inherits BaseStyleControl

        Private ReadOnly fBox As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly fColumns As New Button With {.Dock = DockStyle.Top, .Text = "Columns...", .TextAlign = ContentAlignment.MiddleLeft}
        Private fCriteria As CriteriaOperator
        Private fUpdating As Boolean
        Private fViewInfo As FilterControlViewInfo

        ''' <summary>
        ''' Of the events declared here, only PopupMenuShowing, FilterChanged and
        ''' FilterStringChanged are ever raised. The value-editor, custom-repository-item and parse
        ''' events never fire in this stub, whereas DevExpress raises them while it builds its
        ''' clause value editors.
        ''' </summary>
        Public Event BeforeCreateValueEditor(sender As Object, e As CreateValueEditorEventArgs)
        Public Event BeforeShowValueEditor(sender As Object, e As ShowValueEditorEventArgs)
        Public Event CreateCriteriaCustomParse(sender As Object, e As CreateCriteriaCustomParseEventArgs)
        Public Event CreateCriteriaParseContext(sender As Object, e As CreateCriteriaParseContextEventArgs)
        Public Event CreateCustomRepositoryItem(sender As Object, e As CreateCustomRepositoryItemEventArgs)
        Public Event PopupMenuShowing(sender As Object, e As Filtering.PopupMenuShowingEventArgs)
        Public Event FilterChanged As EventHandler
        Public Event FilterStringChanged As EventHandler

        Public Sub New()
            Controls.Add(fBox)
            Controls.Add(fColumns)
            AddHandler fBox.TextChanged, AddressOf Box_TextChanged
            AddHandler fColumns.Click, AddressOf Columns_Click
        End Sub

        Public Property SourceControl As Object
        ''' <summary>
        ''' This is stored but never read here, so aggregate clauses get no special editing. In
        ''' DevExpress, this setting decides whether aggregate conditions on collection fields can
        ''' be built.
        ''' </summary>
        Public Property AllowAggregateEditing As FilterControlAllowAggregateEditing

        Protected Overridable Function CreateViewInfo() As BaseStyleControlViewInfo
            Return New FilterControlViewInfo(Me)
        End Function

        Public ReadOnly Property ViewInfo As FilterControlViewInfo
            Get
                If fViewInfo Is Nothing Then fViewInfo = TryCast(CreateViewInfo(), FilterControlViewInfo)
                Return fViewInfo
            End Get
        End Property

        Public Property FilterCriteria As CriteriaOperator
            Get
                Return fCriteria
            End Get
            Set(value As CriteriaOperator)
                fCriteria = value
                fUpdating = True
                fBox.Text = If(ReferenceEquals(value, Nothing), String.Empty, value.ToString())
                fBox.BackColor = SystemColors.Window
                fUpdating = False
                OnFilterChanged()
            End Set
        End Property

        Public Property FilterString As String
            Get
                Return If(ReferenceEquals(fCriteria, Nothing), String.Empty, fCriteria.ToString())
            End Get
            Set(value As String)
                FilterCriteria = CriteriaOperator.Parse(value)
            End Set
        End Property

        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If fUpdating Then Return
            Try
                fCriteria = CriteriaOperator.Parse(fBox.Text)
                fBox.BackColor = SystemColors.Window
                OnFilterChanged()
            Catch
                fBox.BackColor = Color.MistyRose
            End Try
        End Sub

        Private Sub OnFilterChanged()
            RaiseEvent FilterChanged(Me, EventArgs.Empty)
            RaiseEvent FilterStringChanged(Me, EventArgs.Empty)
        End Sub

        Friend Function GetColumns() As List(Of FilterColumn)
            Dim props As PropertyDescriptorCollection = Nothing
            If SourceControl IsNot Nothing Then props = ListBindingHelper.GetListItemProperties(SourceControl)
            If props Is Nothing Then Return New List(Of FilterColumn)
            Return props.Cast(Of PropertyDescriptor).Where(Function(p) p.IsBrowsable).
                Select(Function(p) New FilterColumn(p.Name, p.DisplayName, p.PropertyType, Nothing)).OrderBy(Function(c) c.ColumnCaption).ToList()
        End Function

        Friend Sub InsertColumn(column As FilterColumn)
            fBox.SelectedText = "[" & column.FullName & "]"
            fBox.Focus()
        End Sub

        Private Sub Columns_Click(sender As Object, e As EventArgs)
            Dim menu As New DXPopupMenu
            ViewInfo?.FillColumnMenu(menu.Items)
            Dim args As New Filtering.PopupMenuShowingEventArgs(menu, FilterControlMenuType.Column)
            RaiseEvent PopupMenuShowing(Me, args)
            If Not args.Cancel Then DevExpress.XtraTreeList.TreeList.ShowDXMenu(menu, fColumns, New Point(0, fColumns.Height))
        End Sub
    End Class

End Namespace
