' Adds customisation features to a DevExpress GridView bound to a data type: an Add Column menu
' built from the type's members, a View menu of saved layouts, extra column and row context-menu
' commands, and column formatting and docking. Attach wires the grid events and menus, creates the
' session, stores the key and starts loading saved views; later calls rely on that state. Dispose
' unhooks the grid handlers and releases the session. Layouts travel as XML from
' GetGridViewCustomisationInfo into UICustomisation records, and come back through the
' CurrentUICustomisation setter, which restores them or falls back to the default columns raised
' through LoadDefaultView.
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Security
Imports Belnorex.xUtils

Namespace xUi
''' <summary>
''' The helper owns the session it creates in Attach and disposes it. The grid and menus belong to
''' the caller; Dispose only removes this helper's grid handlers.
''' </summary>
Public Class GridCustomisationHelper
    Implements IDisposable

#Region "Declarations"

    ''' <summary>
    ''' Toolbar items created by CreateToolbarButtons. They stay Nothing when no bar is given, and
    ''' Attach hides them when customisation is disabled.
    ''' </summary>
    Public mnuAddColumn As BelnorexBarItem(Of BarSubItem)
    Public mnuView As BelnorexBarItem(Of BarSubItem)

    ''' <summary>
    ''' Each caption is both the menu label in the column Format submenu and the Select Case key in
    ''' Grid_Column_FormatColumn_CheckChanged, so the two uses must stay identical.
    ''' </summary>
    Const cst_format_currency = "Currency"
    Const cst_format_date = "Date Only"
    Const cst_format_datetime12 = "Date and Time (12hr AM/PM)"
    Const cst_format_datetime24 = "Date and Time (24hr)"
    Const cst_format_datewithday = "Date (with Day) Only"
    Const cst_format_decimal = "Decimal"
    Const cst_format_integer = "Whole Number"
    Const cst_format_text = "Text"
    Const cst_format_uppercase = "Text (UPPER CASE)"

    ''' <summary>
    ''' Extra items placed at the top of the Add Column menu. GetItemData reads this field.
    ''' </summary>
    Private CustomMenuItems As List(Of BarItem)
    Private disposedValue As Boolean
    Private fAddColumnMenuButton As BarSubItem
    Private fAllowDelete As Boolean
    Private fCalculatedFieldCount As Integer = 1
    ''' <summary>
    ''' Backing field of CurrentUICustomisation. Nothing means the built-in default layout is
    ''' showing.
    ''' </summary>
    Private fCurrentUICustomisation As UICustomisation
    Private fDataType As Type
    ''' <summary>
    ''' Snapshot of the layout taken in Attach, after the grid options are set and before any saved
    ''' view is applied.
    ''' </summary>
    Private fDefaultGridViewCustomisationInfo As GridViewCustomisationInfo
    Private fDefaultViewButton As BarButtonItem
    Private fDisableCustomisation As Boolean
    Private fGridCheckSelection As GridCheckSelectionBase
    Private fGridView As GridView
    ''' <summary>
    ''' Guard that lets LoadUserDefaultView apply the default at most once per instance.
    ''' </summary>
    Private fIsDefaultViewLoaded As Boolean = False
    Private fIsDirty As Boolean = False
    Private fIsEditable As Boolean
    ''' <summary>
    ''' Created on first read of LockedColumns. Columns in it stay non-editable when IsEditable
    ''' changes.
    ''' </summary>
    Private fLockedColumns As HashSet(Of GridColumn)
    Private fManageViewsButton As BarButtonItem
    Private fParentForm As Form
    Private fRefreshViewButton As BarButtonItem
    Private fRetainColumnOnHide As Boolean
    Private fSaveCurrentViewButton As BarButtonItem
    Private fSaveNewViewButton As BarButtonItem
    Private fSaveViewMenuButton As BarSubItem
    ''' <summary>
    ''' Session created in Attach and disposed in Dispose. Its UserId decides who owns a saved view
    ''' and who may write to it.
    ''' </summary>
    Private fSession As Belnorex.Data.BelnorexSession
    ''' <summary>
    ''' Key under which this grid's saved views are stored and looked up.
    ''' </summary>
    Private fUIKey As String
    Private fViewMenuButton As BarSubItem
    ''' <summary>
    ''' One editor instance is shared by every upper-case column. The Format submenu detects
    ''' upper-case mode by reference identity with this instance.
    ''' </summary>
    Private rtxtUpper As New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit With {.CharacterCasing = CharacterCasing.Upper}

    Public Delegate Sub CustomGridViewCustomisationInfoEventHandler(sender As Object, e As CustomGridViewCustomisationInfoEventArgs)

    ''' <summary>
    ''' Lets a form supply its own GridViewCustomisationInfo when the layout is captured. Without a
    ''' handler, the default info for the grid is used.
    ''' </summary>
    Public Event CustomGridViewCustomisation As CustomGridViewCustomisationInfoEventHandler
    ''' <summary>
    ''' Raised after the grid's columns have been cleared, so the handler has to add the built-in
    ''' columns.
    ''' </summary>
    Public Event LoadDefaultView As EventHandler
    Public Event LoadDefaultViewCompleted As EventHandler
    ''' <summary>
    ''' Raised by LoadUserDefaultView when no stored default exists.
    ''' </summary>
    Public Event ViewChanged As EventHandler
#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Handler used by the type-member menu items: the clicked item carries the column description.
    ''' The new column follows the helper's IsEditable and LockedColumns.
    ''' </summary>
    Public Function AddColumn(sender As Object, e As ItemClickEventArgs) As GridColumn
        Return fGridView.AddColumn(fDataType, e.Item, IsEditable, LockedColumns)
    End Function

    ''' <summary>
    ''' Adds a column with a sort order and sort position. Editability follows the helper's
    ''' properties.
    ''' </summary>
    Public Function AddColumn(prop As OperandProperty, sortOrder As ColumnSortOrder, sortIndex As Integer) As GridColumn
        Return fGridView.AddColumn(fDataType, prop, sortOrder, sortIndex, isEditable:=IsEditable, lockedColumns:=LockedColumns)
    End Function

    ''' <summary>
    ''' Adds a column for a property. Locked, BindMode and Edit are passed through, while IsEditable
    ''' and LockedColumns come from the helper.
    ''' </summary>
    Public Function AddColumn(prop As OperandProperty, Optional Locked As Boolean = False, Optional BindMode As BindType = BindType.Normal, Optional Edit As DevExpress.XtraEditors.Repository.RepositoryItem = Nothing) As GridColumn
        Return fGridView.AddColumn(fDataType, prop, Locked, BindMode, Edit, isEditable:=IsEditable, lockedColumns:=LockedColumns)
    End Function

    ''' <summary>
    ''' Unlike the overloads above, this one forwards its own IsEditable and LockedColumns
    ''' parameters, which default to False and Nothing, instead of the helper's properties.
    ''' </summary>
    Public Function AddColumn(prop As OperandProperty, summary As SummaryItemType, Optional Locked As Boolean = False, Optional BindMode As BindType = BindType.Normal, Optional Edit As DevExpress.XtraEditors.Repository.RepositoryItem = Nothing, Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
        Return fGridView.AddColumn(fDataType, prop, summary, Locked, BindMode, Edit, IsEditable, LockedColumns)
    End Function

    ''' <summary>
    ''' Like the overload above, this one forwards its own IsEditable and LockedColumns parameters,
    ''' not the helper's properties.
    ''' </summary>
    Public Function AddColumnAggregate(Caption As String, collectionProperty As OperandProperty, aggregateProperty As OperandProperty, functionType As Aggregate, Optional aggregateCriteria As CriteriaOperator = Nothing, Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
        Return fGridView.AddColumnAggregate(fDataType, Caption, collectionProperty, aggregateProperty, functionType, aggregateCriteria, IsEditable, LockedColumns)
    End Function

    Public Function AddColumnExpression(v As String, criteriaOperator As CriteriaOperator) As GridColumn
        Return fGridView.AddColumnExpression(fDataType, v, criteriaOperator, isEditable:=IsEditable, lockedColumns:=LockedColumns)
    End Function

    Public Function AddColumnJoin(caption As String, dataType As Type, prop As OperandProperty, fieldClass As BaseObject.FieldsClass, count As Aggregate, p As Object) As GridColumn
        Return fGridView.AddColumnJoin(fDataType, caption, dataType, prop, fieldClass, count, p, IsEditable, LockedColumns)
    End Function

    ''' <summary>
    ''' An empty aggregate expression is passed on as Nothing. The Count path of the Join Field
    ''' command relies on this.
    ''' </summary>
    Public Function AddColumnJoin(caption As String, JoinTypeName As String, JoinCriteria As String, functionType As Aggregate, aggregateExpression As String) As GridColumn
        Return fGridView.AddColumnJoin(fDataType, caption, JoinTypeName, JoinCriteria, functionType, If(String.IsNullOrEmpty(aggregateExpression), Nothing, New OperandProperty(aggregateExpression)), IsEditable, LockedColumns)
    End Function

    ''' <summary>
    ''' Creates the toolbar items first so their inner BarSubItems can be passed on. With no bar
    ''' both are Nothing, and the other overload then disables customisation.
    ''' </summary>
    Public Sub Attach(DataType As Type, UIKey As String, GridView As GridView, Bar As Bar, CustomMenuItems As List(Of BarItem), Optional ParentForm As Form = Nothing)
        CreateToolbarButtons(Bar)
        Attach(DataType, UIKey, GridView, mnuAddColumn?.Item, CustomMenuItems, mnuView?.Item, ParentForm)
    End Sub

    ''' <summary>
    ''' Main setup, run in a fixed order. The data type and grid are set first, then the event
    ''' hooks, grid options, default-layout snapshot and menus. The session and key are set last,
    ''' before the first ReloadCustomViews. A missing menu button turns customisation off.
    ''' </summary>
    Public Sub Attach(DataType As Type, UIKey As String, GridView As GridView, Optional AddColumnMenuButton As BarSubItem = Nothing, Optional CustomMenuItems As List(Of BarItem) = Nothing, Optional ViewMenuButton As BarSubItem = Nothing, Optional ParentForm As Form = Nothing)
        Me.fDataType = DataType
        Me.fGridView = GridView

        ' Dispose removes these handlers again. A handler added here needs a matching
        ' RemoveHandler there.
        AddHandler fGridView.PopupMenuShowing, AddressOf GridView_PopupMenuShowing
        AddHandler fGridView.LayoutUpgrade, AddressOf GridView_LayoutUpgrade
        AddHandler fGridView.ColumnPositionChanged, AddressOf GridView_ColumnPositionChanged
        AddHandler fGridView.ColumnWidthChanged, AddressOf GridView_ColumnWidthChanged
        AddHandler fGridView.EndGrouping, AddressOf GridView_EndGrouping
        AddHandler fGridView.EndSorting, AddressOf GridView_EndSorting
        AddHandler fGridView.ColumnFilterChanged, AddressOf GridView_ColumnFilterChanged

        Me.fParentForm = ParentForm
        ' Without an explicit parent, the form hosting the grid becomes the owner of the input
        ' boxes.
        If Me.fParentForm Is Nothing Then
            Me.fParentForm = fGridView.GridControl?.FindForm
        End If

        If fGridView IsNot Nothing Then
            ' Only predefined detail views are shown; the grid does not build detail levels by
            ' itself.
            fGridView.GridControl.ShowOnlyPredefinedDetails = True
        End If

        ' Columns come from code, saved layouts or the Add Column menu, not from the data source's
        ' properties. Auto width is off, so columns keep the widths they are given.
        fGridView.OptionsBehavior.AutoPopulateColumns = False
        fGridView.OptionsView.ColumnAutoWidth = False

        ' Turns on the built-in footer, summary, conditional formatting, auto-filter and
        ' date-grouping menu items.
        If TypeOf fGridView Is GridView Then
            With DirectCast(fGridView, GridView)
                .OptionsMenu.ShowFooterItem = True
                .OptionsMenu.ShowGroupSortSummaryItems = True
                .OptionsMenu.ShowGroupSummaryEditorItem = True
                .OptionsMenu.ShowConditionalFormattingItem = True
                .OptionsMenu.ShowAddNewSummaryItem = DefaultBoolean.True
                .OptionsMenu.ShowAutoFilterRowItem = True
                .OptionsMenu.ShowDateTimeGroupIntervalItems = True
            End With
        End If

        ' Taken before any saved view is applied, so it reflects the grid as the form set it up.
        fDefaultGridViewCustomisationInfo = GetGridViewCustomisationInfo()

        fAddColumnMenuButton = AddColumnMenuButton
        fViewMenuButton = ViewMenuButton

        If fAddColumnMenuButton IsNot Nothing Then
            ' Runs every time the menu is about to open. It clears and rebuilds the whole list, so
            ' items do not pile up between openings.
            AddHandler fAddColumnMenuButton.GetItemData,
                Sub(menuSender, menuArgs)
                    fAddColumnMenuButton.ItemLinks.Clear()

                    ' Caller-supplied items come first. They come from the CustomMenuItems
                    ' parameter captured by this lambda, not from the field assigned at the end of
                    ' Attach.
                    If CustomMenuItems IsNot Nothing AndAlso CustomMenuItems.Count > 0 Then
                        fAddColumnMenuButton.AddItems(CustomMenuItems.ToArray)
                    End If

                    'Add calculated field
                    Dim menuJoin As New BarButtonItem With {.Caption = "Calculated Field"}
                    AddHandler menuJoin.ItemClick,
                        Sub(calcSender, calcArgs)
                            Dim arg1 = String.Empty
                            ' An empty caption ends the command.
                            arg1 = XtraInputBox.Show(fParentForm, "Please enter the Caption for this column", "Add Calculated Field", String.Empty)
                            If Not String.IsNullOrEmpty(arg1) Then
                                Dim uType = XtraInputBoxHelper.ShowLookupEnum(Of DevExpress.Data.UnboundColumnType)("Data Type", "Select Data Type of column", DevExpress.Data.UnboundColumnType.String)
                                If uType IsNot Nothing Then
                                    ' The column gets the fixed name CalculatedField and no field.
                                    ' Its values come from the unbound expression the user enters
                                    ' in the editor opened below.
                                    Dim col As IColumnInfo = New ColumnInfo With {.ColumnCaption = arg1, .Name = "CalculatedField", .IsOperatorField = True}
                                    Dim gridColumn = fGridView.AddColumn(fDataType, col, IsEditable, LockedColumns)
                                    gridColumn.ShowUnboundExpressionMenu = True
                                    gridColumn.UnboundType = uType.Value
                                    gridColumn.Visible = True
                                    fGridView.ShowUnboundExpressionEditor(gridColumn)
                                End If
                            End If
                        End Sub
                    fAddColumnMenuButton.AddItem(menuJoin)

                    Dim addField As New BarButtonItem(fAddColumnMenuButton.Manager, "Add Field")
                    AddHandler addField.ItemClick,
                        Sub(fieldSender, fieldArgs)
                            ' The selector lists members of the grid's data type, and each chosen
                            ' field adds one column.
                            Using f As New frmFieldSelector(fDataType)
                                If f.ShowDialog(GridControl.FindForm) = DialogResult.OK Then
                                    For Each x In f.SelectedFields
                                        fGridView.AddColumn(fDataType, x, IsEditable, LockedColumns)
                                    Next
                                End If
                            End Using
                        End Sub
                    fAddColumnMenuButton.AddItem(addField)

                    ' The Data submenu is offered only for types that implement
                    ' Belnorex.Data.IDataObject. DataType here is the Attach parameter captured by
                    ' the lambda.
                    If GetType(Belnorex.Data.IDataObject).IsAssignableFrom(DataType) Then
                        Dim dataMenu As IColumnInfo = New ViewBarSubItem
                        AddHandler CType(dataMenu, ViewBarSubItem).GetItemData,
                            Sub(dataSender, dataArgs)
                                Dim parentMenu As ViewBarSubItem = CType(dataSender, ViewBarSubItem)
                                Dim itemMenus As New List(Of ViewBarSubItem)
                                ' The item-field list is read on the first opening only. IsLoaded
                                ' stays True afterwards, so later openings reuse the submenus
                                ' already added.
                                If Not parentMenu.IsLoaded Then
                                    Using Belnorex.Data.DataModule.CreateSession()
                                        ' Item fields whose link type matches the grid's data
                                        ' type, sorted by Title.
                                        Dim itemFields = fSession.GetCollection(Of ItemField)(ItemField.Fields.LinkType = Belnorex.Helpers.TaskHelper.GetTaskLinkType(DataType).ToOperandValue(), False, {New DevExpress.Xpo.SortProperty(New OperandProperty("Title"), DevExpress.Xpo.DB.SortingDirection.Ascending)}, False, False)
                                        For Each fieldRecord In itemFields
                                            Dim fieldMenu As New ViewBarSubItem
                                            fieldMenu.Caption = fieldRecord.Title
                                            AddHandler fieldMenu.GetItemData,
                                                Sub(o, a)
                                                    Dim fieldSubMenu As ViewBarSubItem = CType(o, ViewBarSubItem)

                                                    Dim valueButton As New ViewBarButtonItem
                                                    valueButton.Caption = "Value"
                                                    valueButton.ColumnCaption = fieldRecord.Title & " Value"
                                                    valueButton.Name = fieldRecord.Title.Replace(" ", "") & "Value"
                                                    valueButton.IsOperatorField = True
                                                    ' Each command is a criteria over the Data
                                                    ' collection restricted to one item field. For field
                                                    ' ID 7, the Count button yields Data[ItemField ==
                                                    ' 7].Count(). Names drop spaces, so a field titled
                                                    ' Due Date gives DueDateValue, DueDateCount and
                                                    ' DueDateDone.
                                                    valueButton.Field = String.Format("Data[ItemField == {0}].Min(Value)", fieldRecord.ID)
                                                    AddHandler valueButton.ItemClick, AddressOf AddColumn

                                                    Dim countButton As New ViewBarButtonItem
                                                    countButton.Caption = "Count"
                                                    countButton.ColumnCaption = fieldRecord.Title & " Count"
                                                    countButton.Name = fieldRecord.Title.Replace(" ", "") & "Count"
                                                    countButton.IsOperatorField = True
                                                    countButton.Field = String.Format("Data[ItemField == {0}].Count()", fieldRecord.ID)
                                                    AddHandler countButton.ItemClick, AddressOf AddColumn

                                                    Dim doneButton As New ViewBarButtonItem
                                                    doneButton.Caption = "Done"
                                                    doneButton.ColumnCaption = fieldRecord.Title & " Done"
                                                    doneButton.Name = fieldRecord.Title.Replace(" ", "") & "Done"
                                                    doneButton.IsOperatorField = True
                                                    doneButton.Field = String.Format("Data[ItemField == {0}].Min(IsCompletedString)", fieldRecord.ID)
                                                    AddHandler doneButton.ItemClick, AddressOf AddColumn

                                                    ' The three buttons are built on every opening but
                                                    ' added only on the first one. o is typed Object, so
                                                    ' IsLoaded is resolved by late binding at run time.
                                                    If Not o.IsLoaded Then
                                                        fieldSubMenu.AddItem(doneButton)
                                                        fieldSubMenu.AddItem(valueButton)
                                                        fieldSubMenu.AddItem(countButton)
                                                        o.IsLoaded = True
                                                    End If
                                                End Sub
                                            itemMenus.Add(fieldMenu)
                                        Next
                                        CType(dataMenu, BarSubItem).AddItems(itemMenus.ToArray)
                                        parentMenu.IsLoaded = True
                                    End Using
                                End If
                            End Sub
                        dataMenu.Caption = "Data"
                        dataMenu.Name = "Data"
                        fAddColumnMenuButton.AddItem(CType(dataMenu, BarItem))
                    End If

                    ' Holding Ctrl while the menu opens adds the Join Field and Aggregate Field
                    ' commands.
                    If Control.ModifierKeys.HasFlag(Keys.Control) Then
                        Dim advancedHeader As New BarHeaderItem
                        advancedHeader.Caption = "Advanced Function"
                        fAddColumnMenuButton.AddItem(advancedHeader)

                        'Add column by join
                        Dim joinField As New BarButtonItem With {.Caption = "Join Field"}
                        AddHandler joinField.ItemClick,
                            Sub(joinSender, joinArgs)
                                Dim joinCaption = String.Empty
                                joinCaption = XtraInputBox.Show(fParentForm, "Please enter the Caption for this column", "Add Join Field", String.Empty)
                                If Not String.IsNullOrEmpty(joinCaption) Then
                                    ' The join type is entered as a class name without namespace.
                                    Dim joinTypeName = XtraInputBox.Show(fParentForm, "Enter Join Data Type", "Join Data Type", String.Empty)
                                    If Not String.IsNullOrEmpty(joinTypeName) Then
                                        Dim joinType As Type = Nothing
                                        Try
                                            ' The name is resolved only in the Belnorex.Data.Objects
                                            ' namespace of the assembly that holds Sale. An
                                            ' unknown name yields Nothing, and the empty Catch
                                            ' makes a failing lookup end the same way.
                                            joinType = Reflection.Assembly.GetAssembly(GetType(Sale)).GetType("Belnorex.Data.Objects." & joinTypeName)
                                        Catch ex As Exception

                                        End Try
                                        If joinType Is Nothing Then
                                            XtraMessageBox.Show("Not a valid type")
                                            Exit Sub
                                        End If

                                        Dim joinCriteria = XtraInputBox.Show(fParentForm, "Enter Join Expression", "Join Expression", String.Empty)
                                        If Not String.IsNullOrEmpty(joinCriteria) Then
                                            Dim aggregateChoice = XtraInputBoxHelper.ShowLookupEnum(Of DevExpress.Data.Filtering.Aggregate)("Select Type of Aggregate", "Select the aggregate function to run", Nothing)
                                            If aggregateChoice IsNot Nothing Then
                                                Dim functionType = aggregateChoice.Value
                                                ' Single and Exists are refused; the other
                                                ' aggregates continue.
                                                If functionType = DevExpress.Data.Filtering.Aggregate.Single Or functionType = DevExpress.Data.Filtering.Aggregate.Exists Then
                                                    XtraMessageBox.Show("Not supported")
                                                    Exit Sub
                                                End If

                                                Dim ColName = ""
                                                ' Count needs no target field. Other aggregates need
                                                ' one field from the joined type, and the command
                                                ' ends when none is chosen.
                                                If functionType <> DevExpress.Data.Filtering.Aggregate.Count Then
                                                    Using f As New frmFieldSelector(joinType)
                                                        f.AllowMultipleFields = False
                                                        If f.ShowDialog(GridControl.FindForm) = DialogResult.OK Then
                                                            For Each x In f.SelectedFields
                                                                ' Multiple selection is off, so the loop leaves
                                                                ' ColName holding the name of the chosen field.
                                                                ColName = x.FieldName
                                                            Next
                                                        End If
                                                    End Using
                                                    If ColName = "" Then Exit Sub
                                                End If

                                                ' For Count, ColName is empty and the overload turns
                                                ' it into a Nothing expression.
                                                AddColumnJoin(joinCaption, joinTypeName, joinCriteria, functionType, If(String.IsNullOrEmpty(ColName), Nothing, ColName))
                                            End If
                                        End If
                                    End If
                                End If
                            End Sub
                        fAddColumnMenuButton.AddItem(joinField)

                        'Add column by aggregate
                        Dim aggregateField As New BarButtonItem With {.Caption = "Aggregate Field"}
                        AddHandler aggregateField.ItemClick,
                            Sub(aggSender, aggArgs)
                                Dim arg1 = String.Empty
                                arg1 = XtraInputBox.Show(fParentForm, "Please enter the Caption for this column", "Add Aggregate Field", String.Empty)
                                If Not String.IsNullOrEmpty(arg1) Then
                                    Dim listOfCol As New Dictionary(Of String, DevExpress.Xpo.Metadata.XPMemberInfo)
                                    ' Lists collection members of the data type that are not
                                    ' marked Browsable(False), keyed by a readable caption. For
                                    ' example, a member OrderLines with no display name is listed
                                    ' as Order Lines.
                                    Dim fields = fSession.GetClassInfo(DataType).Members

                                    For Each f In fields
                                        If f.IsCollection Then
                                            Dim bAtt As System.ComponentModel.BrowsableAttribute = TryCast(f.FindAttributeInfo(GetType(System.ComponentModel.BrowsableAttribute)), System.ComponentModel.BrowsableAttribute)
                                            If bAtt Is Nothing OrElse bAtt.Browsable Then
                                                Dim prop As String = DevExpress.Data.Helpers.SplitStringHelper.SplitPascalCaseString(If(String.IsNullOrEmpty(f.DisplayName), f.Name, f.DisplayName))
                                                listOfCol.Add(prop, f)
                                            End If
                                        End If
                                    Next
                                    ' The chosen caption maps back to its member. An empty choice
                                    ' ends the command.
                                    Dim prop1 As String = CStr(XtraInputBoxHelper.ShowLookup(listOfCol.Keys, "Select Collection Field", "Select a collection fields to run aggregate on", Nothing, Nothing))
                                    If Not String.IsNullOrEmpty(prop1) Then
                                        Dim uType = listOfCol.Item(prop1)

                                        Dim aggregateFunction = XtraInputBoxHelper.ShowLookupEnum(Of DevExpress.Data.Filtering.Aggregate)("Select Type of Aggregate", "Select the aggregate function to run", Nothing)
                                        If aggregateFunction IsNot Nothing Then
                                            Dim functionType = aggregateFunction.Value
                                            If functionType = DevExpress.Data.Filtering.Aggregate.Single Or functionType = DevExpress.Data.Filtering.Aggregate.Exists Then
                                                XtraMessageBox.Show("Not supported")
                                                Exit Sub
                                            End If

                                            Dim ColName = ""
                                            If functionType <> DevExpress.Data.Filtering.Aggregate.Count Then
                                                ' Fields are picked from the element type of the
                                                ' chosen collection.
                                                Using f As New frmFieldSelector(uType.CollectionElementType.ClassType)
                                                    f.AllowMultipleFields = False
                                                    If f.ShowDialog(GridControl.FindForm) = DialogResult.OK Then
                                                        For Each x In f.SelectedFields
                                                            ColName = x.FieldName
                                                        Next
                                                    End If
                                                End Using
                                                If ColName = "" Then Exit Sub
                                            End If

                                            ' The filter text is optional. TryParse returns
                                            ' Nothing for text it cannot parse, and the column is
                                            ' added only when the prompt returns a string.
                                            Dim filter = XtraInputBox.Show(fParentForm, "Enter Filter", "Filter the data?", String.Empty)
                                            Dim arg3 As CriteriaOperator = Nothing
                                            If filter IsNot Nothing Then
                                                arg3 = DevExpress.Data.Filtering.CriteriaOperator.TryParse(filter)
                                                ' The column aggregates over the collection named by
                                                ' the member, with the chosen function and the
                                                ' optional criteria.
                                                AddColumnAggregate(arg1, New OperandProperty(uType.Name), New OperandProperty(If(String.IsNullOrEmpty(ColName), Nothing, ColName)), functionType, arg3)
                                            End If
                                        End If
                                    End If
                                End If
                            End Sub
                        fAddColumnMenuButton.AddItem(aggregateField)
                    End If
                End Sub
        Else
            ' Without an Add Column button the helper turns customisation off, and
            ' CustomisationEnabled then reports False.
            DisableCustomisation = True
        End If

        If fViewMenuButton IsNot Nothing Then
            ' Fixed View-menu items. They have no Tag, so ReloadCustomViews leaves them in place
            ' when it removes saved-view entries.
            fSaveCurrentViewButton = New BarButtonItem(ViewMenuButton.Manager, "Save Current View")
            fSaveCurrentViewButton.ImageOptions.SvgImage = Resources.Images.SaveSvg
            fViewMenuButton.AddItem(fSaveCurrentViewButton).BeginGroup = True
            AddHandler fSaveCurrentViewButton.ItemClick, AddressOf btnViewSaveCurrentView_ItemClick

            ' Save View As holds New View at its top. ReloadCustomViews adds one entry per view
            ' the user may write to.
            fSaveViewMenuButton = New BarSubItem(ViewMenuButton.Manager, "Save View As...")
            fSaveViewMenuButton.ImageOptions.SvgImage = Resources.Images.SaveSvg
            fViewMenuButton.AddItem(fSaveViewMenuButton).BeginGroup = True

            fSaveNewViewButton = New BarButtonItem(ViewMenuButton.Manager, "New View...") With {.Glyph = Resources.Images.Add16}
            fSaveViewMenuButton.AddItem(fSaveNewViewButton).BeginGroup = True
            AddHandler fSaveNewViewButton.ItemClick, AddressOf btnViewSaveNew_ItemClick

            fDefaultViewButton = New BarButtonItem(ViewMenuButton.Manager, "Show BMS Default View") With {.Glyph = Resources.Images.Clean16}
            fViewMenuButton.AddItem(fDefaultViewButton).BeginGroup = True
            AddHandler fDefaultViewButton.ItemClick, AddressOf ViewDefault_ItemClick

            fManageViewsButton = New BarButtonItem(ViewMenuButton.Manager, "Manage Custom Views") With {.Glyph = Resources.Images.UICustomisation16}
            fViewMenuButton.AddItem(fManageViewsButton).BeginGroup = True
            AddHandler fManageViewsButton.ItemClick, AddressOf btnViewManage_ItemClick

            fRefreshViewButton = New BarButtonItem(ViewMenuButton.Manager, "Refresh")
            fRefreshViewButton.ImageOptions.SvgImage = Resources.Images.RefreshSvg
            fViewMenuButton.AddItem(fRefreshViewButton).BeginGroup = True
            ' The reload runs without the click handler waiting for it.
            AddHandler fRefreshViewButton.ItemClick, Sub(o, a) Me.ReloadCustomViews.DoNotAwait()
        Else
            DisableCustomisation = True
        End If

        ' The session and key are set here, before ReloadCustomViews, because it needs both.
        fSession = Belnorex.Data.DataModule.CreateSession()
        fUIKey = UIKey

        ' When customisation is disabled, the toolbar items from CreateToolbarButtons are hidden.
        ' They are Nothing when no bar was supplied.
        If CustomisationEnabled Then
            ReloadCustomViews.DoNotAwait()
        Else
            mnuAddColumn?.Hide()
            mnuView?.Hide()
        End If

        Me.CustomMenuItems = CustomMenuItems
    End Sub

    ''' <summary>
    ''' Adds right-aligned Add Column and View submenus to the bar. With no bar, nothing is created
    ''' and both fields keep their current values.
    ''' </summary>
    Public Sub CreateToolbarButtons(bar As Bar)

        If bar IsNot Nothing Then
            mnuAddColumn = New BelnorexBarItem(Of BarSubItem)
            mnuAddColumn.BarLink = bar.InsertItem(Nothing, mnuAddColumn.Item)
            mnuAddColumn.Item.Alignment = BarItemLinkAlignment.Right
            mnuAddColumn.Show("Add Column", Resources.Images.AddColumnSvg)

            mnuView = New BelnorexBarItem(Of BarSubItem)
            mnuView.BarLink = bar.InsertItem(Nothing, mnuView.Item)
            mnuView.Item.Alignment = BarItemLinkAlignment.Right
            mnuView.Show("View", Resources.Images.UICustomisationSvg)
        End If

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in 'Dispose(disposing As Boolean)' method
        Dispose(disposing:=True)
    End Sub

    Public Sub RegisterGridCheckSelection()
        RegisterGridCheckSelection(Nothing)
    End Sub

    ''' <summary>
    ''' With no helper given, one matching the view type is created: the banded helper for an
    ''' AdvBandedGridView, the plain helper otherwise. The result becomes Selection, which
    ''' OnLoadDefaultView and DeleteRow_ItemClick use.
    ''' </summary>
    Public Sub RegisterGridCheckSelection(selectionHelper As GridCheckSelectionBase)
        If selectionHelper Is Nothing Then
            If TypeOf fGridView Is DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView Then
                selectionHelper = New GridCheckSelectionBandedGridViewHelper(fGridView)
            Else
                selectionHelper = New GridCheckSelectionGridViewHelper(fGridView)
            End If

        End If
        fGridCheckSelection = selectionHelper
    End Sub

    ''' <summary>
    ''' Replaces the owner form chosen in Attach for later input boxes.
    ''' </summary>
    Public Sub SetParentForm(parent As Form)
        Me.fParentForm = parent
    End Sub

#End Region

#Region "Protected Functions"

    ''' <summary>
    ''' Dispose resources here / leave event callbacks here
    ''' </summary>
    ''' <param name="disposing"></param>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Cleanup runs once. Handlers are removed before the grid reference is dropped, so the
        ' grid stops calling back into this instance.
        If Not disposedValue Then
            If disposing Then
                CustomMenuItems = Nothing
                fCurrentUICustomisation = Nothing
                fDefaultGridViewCustomisationInfo = Nothing
                If fGridView IsNot Nothing Then
                    RemoveHandler fGridView.PopupMenuShowing, AddressOf GridView_PopupMenuShowing
                    RemoveHandler fGridView.LayoutUpgrade, AddressOf GridView_LayoutUpgrade
                    RemoveHandler fGridView.ColumnPositionChanged, AddressOf GridView_ColumnPositionChanged
                    RemoveHandler fGridView.ColumnWidthChanged, AddressOf GridView_ColumnWidthChanged
                    RemoveHandler fGridView.EndGrouping, AddressOf GridView_EndGrouping
                    RemoveHandler fGridView.EndSorting, AddressOf GridView_EndSorting
                    RemoveHandler fGridView.ColumnFilterChanged, AddressOf GridView_ColumnFilterChanged
                End If
                fGridView = Nothing
                fGridCheckSelection = Nothing
                fLockedColumns?.Clear()
                fLockedColumns = Nothing
                ' The session created in Attach is owned here and is disposed with the helper.
                fSession?.Dispose()
                fSession = Nothing
            End If
        End If

        disposedValue = True
    End Sub

    ''' <summary>
    ''' CustomGridViewCustomisation handlers get the first chance to supply the info object. If none
    ''' does, the default info for the grid is built. Its GetXml output is what gets saved as a
    ''' view.
    ''' </summary>
    Protected Function GetGridViewCustomisationInfo() As GridViewCustomisationInfo
        Dim Result As GridViewCustomisationInfo = Nothing
        Dim e As New CustomGridViewCustomisationInfoEventArgs
        RaiseEvent CustomGridViewCustomisation(Me, e)
        Result = e.CustomisationInfo
        If Result Is Nothing Then
            Result = New GridViewCustomisationInfo(fGridView)
        End If
        Return Result
    End Function

    Protected Sub OnPopupMenuShowing(Senders As Object, e As PopupMenuShowingEventArgs)

    End Sub

#End Region

#Region "Private Functions"

    Private Sub btnViewManage_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' Opens the manager dialog with the current layout XML. On OK, the View menu Tag is
        ' cleared and the view list is rebuilt.
        Using f As New frmUICustomisationManage(fUIKey, GetGridViewCustomisationInfo.GetXml)
            If f.ShowDialog = DialogResult.OK Then
                fViewMenuButton.Tag = Nothing
                ReloadCustomViews.DoNotAwait()
            End If
        End Using
    End Sub

    Private Sub btnViewSaveCurrentView_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' Overwrites the current view's saved data with the present layout and commits through the
        ' manager's session. On the default view there is no record, so nothing happens.
        If CurrentUICustomisation IsNot Nothing Then
            fGridView?.GridControl?.ShowBusyOverlay(True)
            CurrentUICustomisation.Data = GetGridViewCustomisationInfo.GetXml
            UICustomisationManager.Current.Session.CommitChanges()
            fGridView?.GridControl?.HideBusyOverlay
        End If

    End Sub

    Private Sub btnViewSaveNew_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' ID 0 opens the dialog for a new view.
        Using f As New frmUICustomisationManage(fUIKey, 0, GetGridViewCustomisationInfo.GetXml)
            If f.ShowDialog = DialogResult.OK Then
                fViewMenuButton.Tag = Nothing
                ReloadCustomViews.DoNotAwait()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Three paths are tried in order: several rows selected in the grid, several rows checked
    ''' through Selection, then the single row whose handle is in the menu item's Tag. Cancel stops;
    ''' No falls through to the next path. For example, with 3 rows selected and No chosen, the user
    ''' is asked next about checked rows if more than one is checked, then about the clicked row
    ''' alone.
    ''' </summary>
    Private Sub DeleteRow_ItemClick(sender As Object, e As EventArgs)
        Dim b As DXMenuItem = TryCast(sender, DXMenuItem)
        If b IsNot Nothing Then
            'Check if there are multiple selected rows
            If fGridView.SelectedRowsCount > 1 Then
                Dim result As DialogResult = DevExpress.XtraEditors.XtraMessageBox.Show($"You have marked multiple items, do you wish to delete all {fGridView.SelectedRowsCount} items?", "Delete all marked items", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = DialogResult.Cancel Then
                    Exit Sub
                ElseIf result = DialogResult.Yes Then
                    fGridView.GridControl?.ShowBusyOverlay(True)
                    Dim dataSources As New List(Of BaseObject)
                    ' The rows are collected before the first delete, because deleting shifts the
                    ' handles of the rows that remain.
                    For Each i As Integer In fGridView.GetSelectedRows
                        Dim rowObject = TryCast(fGridView.GetRow(i), BaseObject)
                        If rowObject IsNot Nothing Then dataSources.Add(rowObject)
                    Next
                    For Each rowObject In dataSources
                        rowObject.Delete(False)
                    Next
                    fGridView.GridControl?.HideBusyOverlay
                    Exit Sub

                End If
            End If

            If Selection IsNot Nothing Then
                If Selection.SelectedCount > 1 Then
                    Dim result As DialogResult = DevExpress.XtraEditors.XtraMessageBox.Show($"You have marked multiple items, do you wish to delete all {Selection.SelectedCount} items?", "Delete all marked items", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If result = DialogResult.Cancel Then
                        Exit Sub
                    ElseIf result = DialogResult.Yes Then
                        fGridView.GridControl?.ShowBusyOverlay(True)
                        ' Rows are fetched by index from the check-selection helper. Rows that are
                        ' not BaseObject are skipped through the null-conditional.
                        For i As Integer = 0 To Selection.SelectedCount - 1
                            TryCast(Selection.GetSelectedRow(i), BaseObject)?.Delete(False)
                        Next
                        fGridView.GridControl?.HideBusyOverlay
                        Exit Sub
                    End If
                End If
            End If

            ' The Tag holds the row handle placed there by GridView_PopupMenuShowing.
            If b.Tag IsNot Nothing And IsNumeric(b.Tag) Then
                If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    TryCast(fGridView.GetRow(CType(b.Tag, Integer)), BaseObject)?.Delete(False)
                End If
            End If
        End If
    End Sub

    Private Sub GetItemData(sender As Object, e As EventArgs)
        ' Builds the Add Column menu once. The Tag value "cached" marks it as built, and later
        ' calls add nothing until the Tag is cleared.
        If String.IsNullOrEmpty(CStr(fAddColumnMenuButton.Tag)) AndAlso fDataType IsNot Nothing Then
            If CustomMenuItems IsNot Nothing AndAlso CustomMenuItems.Count > 0 Then
                fAddColumnMenuButton.AddItems(CustomMenuItems.ToArray)
            End If

            'Add calculated field
            Dim menuJoin As New BarButtonItem With {.Caption = "Calculated Field"}
            AddHandler menuJoin.ItemClick,
                Sub(obj, arg)
                    Dim arg1 = String.Empty
                    arg1 = XtraInputBox.Show(fParentForm, "Please enter the Caption for this column", "Add Calculated Field", String.Empty)
                    If Not String.IsNullOrEmpty(arg1) Then
                        Dim uType = XtraInputBoxHelper.ShowLookupEnum(Of DevExpress.Data.UnboundColumnType)("Data Type", "Select Data Type of column", DevExpress.Data.UnboundColumnType.String)
                        If uType IsNot Nothing Then
                            Dim col As IColumnInfo = New ColumnInfo With {.ColumnCaption = arg1, .Name = "CalculatedField", .IsOperatorField = True}
                            Dim gridColumn = fGridView.AddColumn(fDataType, col, IsEditable, LockedColumns)
                            gridColumn.ShowUnboundExpressionMenu = True
                            gridColumn.UnboundType = uType.Value
                            gridColumn.Visible = True
                            fGridView.ShowUnboundExpressionEditor(gridColumn)
                        End If
                    End If
                End Sub
            fAddColumnMenuButton.AddItem(menuJoin)

            ' Top-level members of the data type, with a separator above the first one.
            Dim typeMenu = GetTypeMenuItems(fDataType, Nothing)
            fAddColumnMenuButton.AddItems(typeMenu.ToArray)
            typeMenu(0).Links(0).BeginGroup = True
            fAddColumnMenuButton.Tag = "cached"
        End If
    End Sub

    ''' <summary>
    ''' Builds one menu level of members for a type. ParentItem is the submenu this level belongs
    ''' to, and it is passed to SetColumnInfo with each member.
    ''' </summary>
    Private Function GetTypeMenuItems(ByVal dataType As Type, ParentItem As ViewBarSubItem) As List(Of BarItem)
        Dim result As New List(Of BarItem)
        Try
            For Each mi In fSession.This.GetClassInfo(dataType).Members
                ' Keeps public members that are persistent or aliased, not marked
                ' Browsable(False), and not blocked for the current user by a
                ' SecureFieldAttribute.
                If mi.IsPublic And (mi.IsPersistent Or mi.IsAliased) Then
                    Dim bAtt As System.ComponentModel.BrowsableAttribute = TryCast(mi.FindAttributeInfo(GetType(System.ComponentModel.BrowsableAttribute)), System.ComponentModel.BrowsableAttribute)
                    If bAtt Is Nothing OrElse bAtt.Browsable Then
                        If mi.Attributes.OfType(Of Attributes.Data.SecureFieldAttribute)().Any(Function(admin) Not admin.IsAllowed(fSession.UserId)) Then Continue For

                        Dim item As IColumnInfo
                        ' Plain values become buttons that add a column. Reference members become
                        ' submenus that load the referenced type's members when first opened, one
                        ' level deeper per opening.
                        If mi.ReferenceType Is Nothing Then
                            item = New ViewBarButtonItem
                            AddHandler CType(item, ViewBarButtonItem).ItemClick, AddressOf AddColumn
                        Else
                            item = New ViewBarSubItem
                            CType(item, ViewBarSubItem).ReferenceDataType = mi.ReferenceType.ClassType
                            AddHandler CType(item, ViewBarSubItem).GetItemData,
                                Sub(subSender, subArgs)
                                    Dim subMenu As ViewBarSubItem = CType(subSender, ViewBarSubItem)
                                    If Not subMenu.IsLoaded Then
                                        CType(item, BarSubItem).AddItems(GetTypeMenuItems(subMenu.ReferenceDataType, subMenu).ToArray)
                                        subMenu.IsLoaded = True
                                    End If
                                End Sub
                        End If
                        item.SetColumnInfo(mi, ParentItem)
                        result.Add(CType(item, BarItem))
                    End If
                End If
            Next

            ' The items are sorted by caption. If a step above throws, the Catch returns the items
            ' gathered so far, unsorted.
            result.Sort(Function(x, y) x.Caption.CompareTo(y.Caption))
        Catch ex As Exception

        End Try

        Return result
    End Function

    ''' <summary>
    ''' Applies a format chosen from the column Format submenu by matching the item caption. Any
    ''' choice other than upper case first removes the column's editor. Unbound columns also get a
    ''' fitting unbound type, while bound columns keep their data type.
    ''' </summary>
    Private Sub Grid_Column_FormatColumn_CheckChanged(sender As Object, e As EventArgs)
        Dim menuItem As DXMenuCheckItem = TryCast(sender, DXMenuCheckItem)
        If menuItem IsNot Nothing Then
            Dim gridColumn As GridColumn = CType(menuItem.Tag, GridColumn)
            Select Case menuItem.Caption
                Case cst_format_uppercase
                'No change required

                Case Else
                    gridColumn.ColumnEdit = Nothing
            End Select

            Select Case menuItem.Caption
                Case cst_format_currency
                    ' c2 shows currency with two decimals in the current culture; c0 below rounds
                    ' to whole units.
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
                    gridColumn.DisplayFormat.FormatType = FormatType.Numeric
                    gridColumn.DisplayFormat.FormatString = "c2"
                Case cst_format_currency & " (nearest dollar)"
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
                    gridColumn.DisplayFormat.FormatType = FormatType.Numeric
                    gridColumn.DisplayFormat.FormatString = "c0"
                Case cst_format_date
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
                    gridColumn.DisplayFormat.FormatType = FormatType.DateTime
                    ' Date formats use a two-digit year and an abbreviated month. The 12-hour
                    ' variant appends the AM/PM designator through tt.
                    gridColumn.DisplayFormat.FormatString = "dd/MMM/yy"
                Case cst_format_datetime12
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
                    gridColumn.DisplayFormat.FormatType = FormatType.DateTime
                    gridColumn.DisplayFormat.FormatString = "dd/MMM/yy hh:mm tt"
                Case cst_format_datetime24
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
                    gridColumn.DisplayFormat.FormatType = FormatType.DateTime
                    gridColumn.DisplayFormat.FormatString = "dd/MMM/yy HH:mm"
                Case cst_format_datewithday
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
                    gridColumn.DisplayFormat.FormatType = FormatType.DateTime
                    gridColumn.DisplayFormat.FormatString = "ddd dd/MMM/yy"
                Case cst_format_decimal
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
                    gridColumn.DisplayFormat.FormatType = FormatType.Numeric
                    gridColumn.DisplayFormat.FormatString = "n2"
                Case cst_format_integer
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
                    gridColumn.DisplayFormat.FormatType = FormatType.Numeric
                    gridColumn.DisplayFormat.FormatString = "n0"
                Case cst_format_text
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.String
                    gridColumn.DisplayFormat.FormatType = FormatType.None
                    gridColumn.DisplayFormat.FormatString = String.Empty
                Case "Percent"
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
                    gridColumn.DisplayFormat.FormatType = FormatType.Numeric
                    ' p1 multiplies by 100 and shows one decimal, so 0.125 displays as 12.5
                    ' percent; spacing and symbol follow the culture.
                    gridColumn.DisplayFormat.FormatString = "p1"

                Case cst_format_uppercase
                    If gridColumn.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.String
                    gridColumn.DisplayFormat.FormatType = FormatType.None
                    gridColumn.DisplayFormat.FormatString = String.Empty
                    ' Upper case keeps the column as text and attaches the shared upper-casing
                    ' editor. The Format submenu checks for that editor by identity.
                    gridColumn.ColumnEdit = rtxtUpper
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The captions None, Left and Right are parsed as FixedStyle names, so the Dock Column
    ''' captions must match the enum member names.
    ''' </summary>
    Private Sub GridSale_Column_DockColumn_CheckChanged(sender As Object, e As EventArgs)
        Dim menuItem As DXMenuCheckItem = TryCast(sender, DXMenuCheckItem)
        If menuItem IsNot Nothing Then
            Dim gridColumn As GridColumn = CType(menuItem.Tag, GridColumn)

            gridColumn.Fixed = DirectCast([Enum].Parse(GetType(FixedStyle), menuItem.Caption), FixedStyle)
        End If

    End Sub

    Private Sub GridView_ColumnFilterChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Unless RetainColumnOnHide is set, a column that becomes hidden is removed from the view
    ''' instead of staying in its column list.
    ''' </summary>
    Private Sub GridView_ColumnPositionChanged(sender As Object, e As EventArgs)
        If Not RetainColumnOnHide Then
            Dim gridColumn As GridColumn = CType(sender, GridColumn)
            If Not gridColumn.Visible Then
                Dim gv As ColumnView = fGridView
                gv.Columns.Remove(gridColumn)
            End If
        End If
    End Sub

    Private Sub GridView_ColumnWidthChanged(sender As Object, e As ColumnEventArgs)
    End Sub

    Private Sub GridView_EndGrouping(sender As Object, e As EventArgs)
    End Sub

    Private Sub GridView_EndSorting(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' When a layout is upgraded, two kinds of column are removed: columns with no field name and
    ''' no Tag, and bound columns whose field no longer validates against the data type. ToList
    ''' copies the collection, so removals do not disturb the loop.
    ''' </summary>
    Private Sub GridView_LayoutUpgrade(sender As Object, e As LayoutUpgradeEventArgs)
        For Each l In fGridView.Columns.ToList
            If l.FieldName = String.Empty AndAlso l.Tag Is Nothing Then
                fGridView.Columns.Remove(l)
            ElseIf l.FieldName <> String.Empty AndAlso (l.UnboundType = DevExpress.Data.UnboundColumnType.Bound And Not Belnorex.Data.Helpers.ValidateMember(fDataType, l.FieldName)) Then
                fGridView.Columns.Remove(l)
            End If
        Next
    End Sub

    Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        ' Group-panel menu: an item shows the current group footer mode and opens a picker preset
        ' to it.
        If e.MenuType = GridMenuType.Group Then
            e.Menu.Items.Add(New DXMenuItem(String.Format("Group Footer Show Mode: {0}", fGridView.OptionsView.GroupFooterShowMode.ToString),
                                                                      Sub(obj, arg)
                                                                          Dim x = XtraInputBoxHelper.ShowLookupEnum(Of GroupFooterShowMode)("Group Footer Show Mode", "Select mode", fGridView.OptionsView.GroupFooterShowMode)
                                                                          If x IsNot Nothing Then fGridView.OptionsView.GroupFooterShowMode = x.Value
                                                                      End Sub))
        End If

        ' Auto-filter row menu: switches the column between filtering by display text and
        ' filtering by value.
        If e.MenuType = GridMenuType.AutoFilter AndAlso e.HitInfo.Column IsNot Nothing Then
            If e.HitInfo.Column.FilterMode = ColumnFilterMode.DisplayText Then
                e.Menu.Items.Add(New DXMenuItem("Change to filter by value type", Sub(obj, arg) e.HitInfo.Column.FilterMode = ColumnFilterMode.Value))
            Else
                e.Menu.Items.Add(New DXMenuItem("Change to filter by display text", Sub(obj, arg) e.HitInfo.Column.FilterMode = ColumnFilterMode.DisplayText))
            End If
        End If

        If e.MenuType = GridMenuType.Column AndAlso e.HitInfo.Column IsNot Nothing Then
            If fGridView.OptionsView.ShowAutoFilterRow Then
                If e.HitInfo.Column.FilterMode = ColumnFilterMode.DisplayText Then
                    e.Menu.Items.Add(New DXMenuItem("Set filter by value type", Sub(obj, arg) e.HitInfo.Column.FilterMode = ColumnFilterMode.Value))
                Else
                    e.Menu.Items.Add(New DXMenuItem("Set filter by display text", Sub(obj, arg) e.HitInfo.Column.FilterMode = ColumnFilterMode.DisplayText))
                End If
            End If
            ' Hides one built-in column menu item and relabels another as Delete Column with a
            ' remove icon. Both are found by their localized captions.
            For Each menuItem As DXMenuItem In e.Menu.Items
                If menuItem.Caption = DevExpress.XtraGrid.Localization.GridLocalizer.Active.GetLocalizedString(CType(39, DevExpress.XtraGrid.Localization.GridStringId)) Then
                    menuItem.Visible = False
                End If
                If menuItem.Caption = DevExpress.XtraGrid.Localization.GridLocalizer.Active.GetLocalizedString(CType(36, DevExpress.XtraGrid.Localization.GridStringId)) Then
                    menuItem.Caption = "Delete Column"
                    menuItem.ImageOptions.SvgImage = Resources.Images.RemoveSvg
                End If
            Next

            ' The auto-fill column stretches to take spare width. This item toggles whether the
            ' clicked column is that column.
            If e.HitInfo.View.AutoFillColumn Is e.HitInfo.Column Then
                e.Menu.Items.Add(New DXMenuItem("Clear Autofill Column", Sub(o, a) e.HitInfo.View.AutoFillColumn = Nothing).SetSvgImage(Resources.Images.ColumnAutoWidthClearSvg))
            Else
                e.Menu.Items.Add(New DXMenuItem("Set Autofill Column", Sub(o, a) e.HitInfo.View.AutoFillColumn = e.HitInfo.Column).SetSvgImage(Resources.Images.ColumnAutoWidthSetSvg))
            End If

            Dim dockMenu As DXSubMenuItem = CType(e.Menu.Items(e.Menu.Items.Add(New DXSubMenuItem("Dock Column"))), DXSubMenuItem)
            ' Check states mirror the column's current Fixed value. The column is carried in the
            ' Tag for the handler.
            CType(dockMenu.Items(dockMenu.Items.Add(New DXMenuCheckItem("None", e.HitInfo.Column.Fixed = FixedStyle.None, Nothing, AddressOf GridSale_Column_DockColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(dockMenu.Items(dockMenu.Items.Add(New DXMenuCheckItem("Left", e.HitInfo.Column.Fixed = FixedStyle.Left, Nothing, AddressOf GridSale_Column_DockColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(dockMenu.Items(dockMenu.Items.Add(New DXMenuCheckItem("Right", e.HitInfo.Column.Fixed = FixedStyle.Right, Nothing, AddressOf GridSale_Column_DockColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column

            Dim formatMenu As DXSubMenuItem = CType(e.Menu.Items(e.Menu.Items.Add(New DXSubMenuItem("Format Column"))), DXSubMenuItem)
            ' Check marks come from the current format string, so a column with some other format
            ' string shows no check.
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_currency, e.HitInfo.Column.DisplayFormat.FormatString = "c2", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_currency & " (nearest dollar)", e.HitInfo.Column.DisplayFormat.FormatString = "c0", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_decimal, e.HitInfo.Column.DisplayFormat.FormatString = "n2", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem("Percent", e.HitInfo.Column.DisplayFormat.FormatString = "p1", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_integer, e.HitInfo.Column.DisplayFormat.FormatString = "n0", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            ' Text is checked only when there is no format string and no editor. Upper-case
            ' columns also have no format string but carry rtxtUpper, so they show Upper Case
            ' instead.
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_text, e.HitInfo.Column.DisplayFormat.FormatString = String.Empty And e.HitInfo.Column.ColumnEdit Is Nothing, Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column

            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_uppercase, e.HitInfo.Column.ColumnEdit Is rtxtUpper, Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column

            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_date, e.HitInfo.Column.DisplayFormat.FormatString = "dd/MMM/yy", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_datewithday, e.HitInfo.Column.DisplayFormat.FormatString = "ddd dd/MMM/yy", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_datetime24, e.HitInfo.Column.DisplayFormat.FormatString = "dd/MMM/yy HH:mm", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column
            CType(formatMenu.Items(formatMenu.Items.Add(New DXMenuCheckItem(cst_format_datetime12, e.HitInfo.Column.DisplayFormat.FormatString = "dd/MMM/yy hh:mm tt", Nothing, AddressOf Grid_Column_FormatColumn_CheckChanged))), DXMenuItem).Tag = e.HitInfo.Column

            ' Offered only for columns that already have an unbound expression. An empty edit
            ' leaves the expression unchanged.
            If Not String.IsNullOrEmpty(e.HitInfo.Column.UnboundExpression) Then
                e.Menu.Items.Add(New DXMenuItem("Change Unbound Expression...",
                                                              Sub(obj, arg)
                                                                  Dim exp = e.HitInfo.Column.UnboundExpression
                                                                  exp = XtraInputBoxHelper.ShowMemo("Change Expression", "Modify expression", exp)
                                                                  If Not String.IsNullOrEmpty(exp) Then e.HitInfo.Column.UnboundExpression = exp
                                                              End Sub))
            End If

            ' Data-type changes are offered for unbound columns only.
            If e.HitInfo.Column.UnboundType <> DevExpress.Data.UnboundColumnType.Bound Then
                e.Menu.Items.Add(New DXMenuItem("Change Data Type...",
                                                              Sub(obj, arg)
                                                                  Dim x = XtraInputBoxHelper.ShowLookupEnum(Of DevExpress.Data.UnboundColumnType)("Data Type", "Select Data Type of column", e.HitInfo.Column.UnboundType)
                                                                  If x IsNot Nothing Then e.HitInfo.Column.UnboundType = x.Value
                                                              End Sub))
            End If

            ' The picker starts at the column's current horizontal cell alignment.
            e.Menu.Items.Add(New DXMenuItem("Change Text Alignment...",
                                                          Sub(obj, arg)
                                                              Dim x = XtraInputBoxHelper.ShowLookupEnum(Of DevExpress.Utils.HorzAlignment)("Set Alignment", "Select Alignment", e.HitInfo.Column.AppearanceCell.TextOptions.HAlignment)
                                                              If x IsNot Nothing Then e.HitInfo.Column.AppearanceCell.TextOptions.HAlignment = x.Value
                                                          End Sub))

            ' Make Editable appears only when the security structure has an entry for the data
            ' type that allows Modify. It opens the whole view for editing and enables this one
            ' column.
            Dim securityAccess = SecuritySystem.Structure.FindForType(Of ISecurityAccess)(fDataType)
            If securityAccess IsNot Nothing Then
                If securityAccess.Access.Modify.Allowed Then
                    e.Menu.Items.Add(New DXMenuItem("Make Editable",
                                                                  Sub(obj, arg)
                                                                      GridView.OptionsBehavior.Editable = True
                                                                      GridView.OptionsBehavior.ReadOnly = False
                                                                      With e.HitInfo.Column
                                                                          .OptionsColumn.AllowEdit = True
                                                                          .OptionsColumn.AllowFocus = True
                                                                          .OptionsColumn.ReadOnly = False
                                                                      End With
                                                                  End Sub))
                End If
            End If

            ' The column is carried in the Tag, which RenameColumn reads.
            Dim renameCol = New DXMenuItem("Rename Column", AddressOf RenameColumn)
            renameCol.Tag = e.HitInfo.Column
            e.Menu.Items.Add(renameCol)
        End If

        ' Delete appears only when AllowDelete is set and the click is on a data row rather than a
        ' group row.
        If (AllowDelete AndAlso e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso fGridView.IsDataRow(e.HitInfo.RowHandle)) Then
            e.Menu.Items.Add(New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Resources.Images.Delete16) With {.Tag = e.HitInfo.RowHandle})
        End If
    End Sub

    ''' <summary>
    ''' Resets to the built-in layout. All columns are removed, the check column is re-added when a
    ''' selection helper is registered, and LoadDefaultView handlers add the default columns.
    ''' </summary>
    Private Sub OnLoadDefaultView()
        If fGridView IsNot Nothing Then
            fGridView.Columns.Clear()
            Selection?.AddCheckColumn
            RaiseEvent LoadDefaultView(Me, New System.EventArgs)
        End If
    End Sub

    Private Sub RenameColumn(sender As Object, e As EventArgs)
        Dim menuItem As DXMenuItem = TryCast(sender, DXMenuItem)
        Dim GridColumn = CType(menuItem.Tag, GridColumn)
        Dim newCaption = XtraInputBox.Show(fParentForm, "Enter new column name", "Rename Column", GridColumn.Caption)
        ' A Nothing result leaves the caption unchanged.
        If newCaption IsNot Nothing Then GridColumn.Caption = newCaption
    End Sub

    Private Sub ViewDefault_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' Assigning Nothing makes the property setter load the built-in layout.
        CurrentUICustomisation = Nothing
    End Sub

    Private Sub ViewSave(sender As Object, e As ItemClickEventArgs)
        ' The view ID comes from the Tag set in ReloadCustomViews.
        Using f As New frmUICustomisationManage(fUIKey, CInt(e.Item.Tag), GetGridViewCustomisationInfo.GetXml)
            If f.ShowDialog = DialogResult.OK Then
                fViewMenuButton.Tag = Nothing
                ReloadCustomViews.DoNotAwait
            End If
        End Using
    End Sub

#End Region

#Region "Properties"

    Public Property AllowDelete As Boolean
        Get
            Return fAllowDelete
        End Get
        Set(value As Boolean)
            fAllowDelete = value
        End Set
    End Property

    ''' <summary>
    ''' Taken from the View menu button, so it is Nothing until Attach receives one.
    ''' ReloadCustomViews creates its menu items with it.
    ''' </summary>
    Public ReadOnly Property BarManager As BarManager
        Get
            Return fViewMenuButton?.Manager
        End Get
    End Property

    ''' <summary>
    ''' Assigning a view applies it. Nothing, or data from an incompatible layout, loads the
    ''' built-in columns and hides Save Current View. Otherwise the layout is restored, the View
    ''' caption shows the view's title, and Save Current View is shown only if the user may write to
    ''' the view.
    ''' </summary>
    Public Property CurrentUICustomisation As UICustomisation
        Get
            Return fCurrentUICustomisation
        End Get
        Set(value As UICustomisation)
            fCurrentUICustomisation = value
            ' Saved data must contain the type name of the current customisation info class. With
            ' a Nothing value the comparison yields True rather than False, so no message is
            ' shown.
            If If(fCurrentUICustomisation?.Data?.Contains(GetGridViewCustomisationInfo.GetType.Name), fCurrentUICustomisation Is Nothing) = False Then
                XtraMessageBox.Show("This view is no longer compatible with this version of BMS, please recreate it", "Incorrect BMS Version")
                fCurrentUICustomisation = Nothing
            End If
            If fCurrentUICustomisation Is Nothing Then
                OnLoadDefaultView()

                ' The View menu button and Save Current View button must exist here, because the
                ' setter writes to them on both branches.
                fViewMenuButton.Caption = "View: <BMS Default>"
                fSaveCurrentViewButton.Visibility = BarItemVisibility.Never
            Else
                RestoreLayout(fCurrentUICustomisation.Data)
                fViewMenuButton.Caption = $"View: {fCurrentUICustomisation.Title}"
                If fSession IsNot Nothing Then
                    If fCurrentUICustomisation.CanWrite(fSession.UserId) Then
                        fSaveCurrentViewButton.Visibility = BarItemVisibility.Always
                    Else
                        fSaveCurrentViewButton.Visibility = BarItemVisibility.Never
                    End If
                    ' Set only when a session exists.
                    fIsDirty = True
                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' True only when the attached data type derives from BaseObject and customisation has not been
    ''' disabled. Attach disables it when a menu button is missing.
    ''' </summary>
    Public ReadOnly Property CustomisationEnabled As Boolean
        Get
            If fDataType IsNot Nothing AndAlso fDataType.IsSubclassOf(GetType(BaseObject)) AndAlso Not DisableCustomisation Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Attach sets this only to True, so a True value assigned before Attach is kept.
    ''' </summary>
    Public Property DisableCustomisation As Boolean
        Get
            Return fDisableCustomisation
        End Get
        Set(value As Boolean)
            fDisableCustomisation = value
        End Set
    End Property

    Public ReadOnly Property GridControl As DevExpress.XtraGrid.GridControl
        Get
            Return GridView?.GridControl
        End Get
    End Property

    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return fGridView
        End Get
    End Property

    Public ReadOnly Property IsDefaultViewLoaded As Boolean
        Get
            Return fIsDefaultViewLoaded
        End Get
    End Property

    ''' <summary>
    ''' Changing the value updates every existing column, and locked columns stay uneditable and
    ''' unfocusable either way. Columns added later get the value through the AddColumn calls.
    ''' </summary>
    Public Property IsEditable As Boolean
        Get
            Return fIsEditable
        End Get
        Set(value As Boolean)
            If fIsEditable <> value Then
                fIsEditable = value
                For Each col As GridColumn In fGridView.Columns
                    col.OptionsColumn.AllowEdit = IsEditable And Not LockedColumns.Contains(col)
                    col.OptionsColumn.AllowFocus = IsEditable And Not LockedColumns.Contains(col)
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created lazily, so reading through this property does not return Nothing, even though
    ''' Dispose clears the field.
    ''' </summary>
    Public ReadOnly Property LockedColumns As HashSet(Of GridColumn)
        Get
            If fLockedColumns Is Nothing Then fLockedColumns = New HashSet(Of GridColumn)
            Return fLockedColumns
        End Get
    End Property

    ''' <summary>
    ''' When False, hiding a column removes it from the view; see GridView_ColumnPositionChanged.
    ''' </summary>
    Public Property RetainColumnOnHide As Boolean
        Get
            Return fRetainColumnOnHide
        End Get
        Set(value As Boolean)
            fRetainColumnOnHide = value
        End Set
    End Property

    ''' <summary>
    ''' Set by RegisterGridCheckSelection and Nothing until it is called.
    ''' </summary>
    Public ReadOnly Property Selection As GridCheckSelectionBase
        Get
            Return fGridCheckSelection
        End Get
    End Property

#End Region

End Class
End Namespace
