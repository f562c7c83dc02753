' A grid control that lists and edits the item values attached to one related object, showing each
' value's field, comments, order and a typed value cell. When a collection is assigned,
' OnCollectionChanged derives ItemType from the related object's type name and then filters the
' field and template lookups by that link type, so SetTaskParentType has to run before those
' lookups are set up. The value column is unbound: CustomUnboundColumnData reads and writes
' whichever typed property matches the row's ValueType, and CustomRowCellEditForEditing picks a
' matching editor. ShowingEditor keeps cells closed until a field is chosen, and the template
' flyout copies a template's rows into the collection.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data
Imports Belnorex.Extensions

Namespace xUi
Public Class BelnorexGridItemValue
    Public Sub New()
        InitializeComponent()
        ' The grid columns and the tile columns are bound to the same three fields, so both views
        ' show ItemField, Comments and Order; the field columns use the Key binding type and the
        ' others use Normal.
        colField.Bind(Objects.ItemValue.Fields.ItemField, xUtils.BindType.Key)
        colDescription.Bind(Objects.ItemValue.Fields.Comments, xUtils.BindType.Normal)
        colOrder.Bind(Objects.ItemValue.Fields.Order, xUtils.BindType.Normal)
        tilecolTaskType.Bind(Objects.ItemValue.Fields.ItemField, xUtils.BindType.Key)
        tilecolDescription.Bind(Objects.ItemValue.Fields.Comments, xUtils.BindType.Normal)
        tilecolNumber.Bind(Objects.ItemValue.Fields.Order, xUtils.BindType.Normal)
        AddHandler gvTask.PopupMenuShowing, AddressOf grdvTask_PopupMenuShowing
    End Sub

    ''' <summary>
    ''' Written only through its backing field by SetTaskParentType, so it follows the related
    ''' object of the most recently assigned collection.
    ''' </summary>
    ReadOnly Property ItemType As Data.Objects.ItemValue.ItemValueLinkTypeEnum

    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return gcTask
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the base Collection that exposes RelatedObject and indexing by position as
    ''' ItemValue rows.
    ''' </summary>
    Private ReadOnly Property TaskCollection() As Data.BelnorexAssociationCollection(Of Objects.ItemValue)
        Get
            Return Collection
        End Get
    End Property

    Public Sub ShowNotes(tasknotes As DevExpress.Xpo.XPCollection(Of Objects.Note))
    End Sub

    ''' <summary>
    ''' The Nothing check must come first because SetTaskParentType reads RelatedObject from the
    ''' collection.
    ''' </summary>
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        If Collection Is Nothing Then Exit Sub
        SetTaskParentType()
        ' Only fields whose LinkType equals ItemType as an integer are offered; for a collection
        ' owned by a Sale, only Sale fields appear. The next line builds the same kind of
        ' condition for templates with operator syntax instead of a BinaryOperator.
        SetupLookupEdit(Of Objects.ItemField)(luCategory, New BinaryOperator(Objects.ItemField.Fields.LinkType, New OperandValue(CInt(ItemType)), BinaryOperatorType.Equal), False, False)
        SetupLookupEdit(Of Objects.ItemValueTemplate)(luTemplate, Objects.ItemValueTemplate.Fields.LinkType = CInt(ItemType), False, False)
        MyBase.SetupLookupEdit(Of Objects.User)(rleUser, Nothing, False, True)
        ' The same refresh runs again whenever ReadOnly changes.
        UpdateSecuredUI()
    End Sub

    ''' <summary>
    ''' Clearing the selection means the flyout opens empty next time.
    ''' </summary>
    Private Sub btnCloseTemplate_Click(sender As Object, e As EventArgs) Handles btnCloseTemplate.Click
        luTemplate.EditValue = Nothing
        FlyoutPanel1.HidePopup(True)
    End Sub

    ''' <summary>
    ''' Rows from the template are appended and existing rows are kept, so loading a three-row
    ''' template onto two rows leaves five.
    ''' </summary>
    Private Sub btnLoadTemplate_Click(sender As Object, e As EventArgs) Handles btnLoadTemplate.Click
        If luTemplate.EditValue Is Nothing Then
            XtraMessageBox.Show("Select a template before continuing", "No Template Selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The lookup's edit value is used as the key; when no template has that key, the result is
        ' Nothing, which the next check reports.
        Dim selTemplate = Session.GetObjectByKey(Of Objects.ItemValueTemplate)(luTemplate.EditValue)
        If selTemplate Is Nothing Then
            XtraMessageBox.Show("Error Occurred, Template was null")
            Exit Sub
        End If
        For Each tk In selTemplate.Tasks
            ' Each copy is created in the control's Session and added to the collection before its
            ' field, comments, order and value are copied from the template row.
            Dim newtk = New Objects.ItemValue(Session)
            TaskCollection.Add(newtk)
            newtk.ItemField = tk.ItemField
            newtk.Comments = tk.Comments
            newtk.Order = tk.Order
            newtk.Value = tk.Value
        Next
        luTemplate.EditValue = Nothing
        FlyoutPanel1.HidePopup(True)
    End Sub

    ''' <summary>
    ''' Menu items pass their target in Tag: a numeric Tag is a row handle in gvTask, and the text
    ''' "all" asks to delete every row.
    ''' </summary>
    Private Sub DeleteTaskRow_ItemClick(sender As Object, e As EventArgs)
        Dim mnu = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        If mnu Is Nothing Then Exit Sub
        If mnu.Tag IsNot Nothing And IsNumeric(mnu.Tag) Then
            ' Only Yes deletes; No and Cancel both leave the row in place.
            If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim dr = TryCast(gvTask.GetRow(mnu.Tag), Objects.BaseObject)
                dr.Delete(False)
            End If
        ElseIf Not String.IsNullOrEmpty(mnu.Tag) Then
            If mnu.Tag = "all" Then
                If XtraMessageBox.Show("Are you sure you wish to delete all values?", "Delete all values", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' The loop bound is read once before the first pass, and each pass deletes
                    ' whatever row then sits at index 0.
                    For i = 0 To Collection.Count - 1
                        CType(TaskCollection(0), Objects.BaseObject).Delete(False)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub BelnorexGridAction_ReadOnlyChanged() Handles Me.ReadOnlyChanged
        UpdateSecuredUI()
    End Sub

    Private Sub BelnorexGridTask_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Assigned at load so the field column edits through luCategory, whose list
        ' OnCollectionChanged filters by link type.
        colField.ColumnEdit = luCategory
    End Sub

    Private Sub grdvTask_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles gvTask.InitNewRow
    End Sub

    Private Sub grdvTask_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles gvTask.RowCellStyle
    End Sub

    Private Sub gvTask_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles gvTask.CustomDrawCell
    End Sub

    ''' <summary>
    ''' One cboPreset item is shared by every row, so it is cleared and refilled from the row's
    ''' field values each time an editor opens. List hides the text box so only listed values can be
    ''' picked, while Text allows free typing with the list as suggestions. None assigns no
    ''' repository item.
    ''' </summary>
    Private Sub gvTask_CustomRowCellEditForEditing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles gvTask.CustomRowCellEditForEditing
        If e.Column Is colValue Then
            Dim item = CType(gvTask.GetRow(e.RowHandle), Objects.ItemValue)
            Select Case item.ValueType
                Case Objects.ItemField.ValueTypeEnum.None
                Case Objects.ItemField.ValueTypeEnum.List
                    cboPreset.Items.Clear()
                    cboPreset.Items.AddRange(item.ItemField.Values)
                    cboPreset.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
                    e.RepositoryItem = cboPreset
                Case Objects.ItemField.ValueTypeEnum.Text
                    cboPreset.Items.Clear()
                    cboPreset.Items.AddRange(item.ItemField.Values)
                    cboPreset.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                    e.RepositoryItem = cboPreset
                Case Objects.ItemField.ValueTypeEnum.Bit
                    e.RepositoryItem = chkValue
                Case Objects.ItemField.ValueTypeEnum.Date
                    e.RepositoryItem = dteValueDate
                Case Objects.ItemField.ValueTypeEnum.Number
                    e.RepositoryItem = txtValueNumber
                Case Objects.ItemField.ValueTypeEnum.DateTime
                    e.RepositoryItem = dteValueDateTime
                Case Objects.ItemField.ValueTypeEnum.IsNull
                    e.RepositoryItem = txtValueText
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Maps the single value column onto typed storage. Date and DateTime share ValueDate, while
    ''' List, Text and IsNull all use the text Value.
    ''' </summary>
    Private Sub gvTask_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles gvTask.CustomUnboundColumnData
        If e.Column Is colValue Then
            If e.IsGetData Then
                Dim tsk = CType(e.Row, Objects.ItemValue)
                Select Case tsk.ValueType
                    Case Objects.ItemField.ValueTypeEnum.None
                        e.Value = String.Empty
                    Case Objects.ItemField.ValueTypeEnum.List
                        e.Value = tsk.Value
                    Case Objects.ItemField.ValueTypeEnum.Text
                        e.Value = tsk.Value
                    Case Objects.ItemField.ValueTypeEnum.Bit
                        e.Value = tsk.ValueBoolean
                    Case Objects.ItemField.ValueTypeEnum.Date, Objects.ItemField.ValueTypeEnum.DateTime
                        e.Value = tsk.ValueDate
                    Case Objects.ItemField.ValueTypeEnum.Number
                        e.Value = tsk.ValueNumber
                    Case Objects.ItemField.ValueTypeEnum.IsNull
                        e.Value = tsk.Value
                End Select
            ElseIf e.IsSetData Then
                Dim tsk = CType(e.Row, Objects.ItemValue)
                Select Case tsk.ValueType
                    ' Writes to a row whose field type is None are ignored.
                    Case Objects.ItemField.ValueTypeEnum.None
                    Case Objects.ItemField.ValueTypeEnum.List
                        tsk.Value = e.Value
                    Case Objects.ItemField.ValueTypeEnum.Text
                        tsk.Value = e.Value
                    Case Objects.ItemField.ValueTypeEnum.Bit
                        tsk.ValueBoolean = e.Value
                    Case Objects.ItemField.ValueTypeEnum.Date, Objects.ItemField.ValueTypeEnum.DateTime
                        tsk.ValueDate = e.Value
                    ' Input that is not numeric, such as an empty string, clears the number to
                    ' Nothing instead of failing on conversion; "12.5" becomes 12.5D.
                    Case Objects.ItemField.ValueTypeEnum.Number
                        ' The masked text editor hands the number over as text.
                        tsk.ValueNumber = If(IsNumeric(e.Value), CDec(e.Value), CType(Nothing, Decimal?))
                    Case Objects.ItemField.ValueTypeEnum.IsNull
                        tsk.Value = e.Value
                End Select
            End If
        End If
    End Sub

    Private Sub gvTask_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvTask.FocusedRowChanged
        Dim tskVal = TryCast(gvTask.GetFocusedRow, Objects.ItemValue)
    End Sub

    ''' <summary>
    ''' A row with no field yet can only edit the field column, and a None-typed row cannot open its
    ''' value cell. The new-item row is not an ItemValue, so it falls to the Else branch and gets
    ''' the same field-only rule.
    ''' </summary>
    Private Sub gvTask_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles gvTask.ShowingEditor
        Dim tskVal = TryCast(gvTask.GetFocusedRow, Objects.ItemValue)
        If tskVal IsNot Nothing Then
            If tskVal.ItemField Is Nothing Then
                e.Cancel = Not gvTask.FocusedColumn Is colField
                Exit Sub
            End If
            If gvTask.FocusedColumn Is colValue AndAlso tskVal.ValueType = Objects.ItemField.ValueTypeEnum.None Then
                e.Cancel = True
            End If
        Else
            If gvTask.IsNewItemRow(gvTask.FocusedRowHandle) Then
                e.Cancel = Not gvTask.FocusedColumn Is colField
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the flyout where a template is chosen; both flyout buttons close it again.
    ''' </summary>
    Private Sub LoadTemplate_ItemClick(sender As Object, e As EventArgs)
        FlyoutPanel1.ShowPopup()
    End Sub

    ''' <summary>
    ''' Enter posts the editor's value to the row at once, and marking it handled stops the grid
    ''' from acting on the same key.
    ''' </summary>
    Private Sub rdteEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles dteValueDate.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Return Or e.KeyCode = System.Windows.Forms.Keys.Return) Then
            gvTask.PostEditor()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The runtime type name of the related object picks the link type. A template owner uses the
    ''' template's own LinkType, so its rows draw on that link type's fields. Names not listed leave
    ''' the previous value unchanged.
    ''' </summary>
    Private Sub SetTaskParentType()
        Select Case TaskCollection.RelatedObject.GetType.Name
            Case "Dealer" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.Dealer
            Case "Sale" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.Sale
            Case "User" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.User
            Case "Project" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.Project
            Case "Entity" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.Entity
            Case "Supplier" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.Supplier
            Case "Job" : _itemType = Objects.ItemValue.ItemValueLinkTypeEnum.Job
            Case "ItemValueTemplate" : _itemType = CType(TaskCollection.RelatedObject, Objects.ItemValueTemplate).LinkType
        End Select
    End Sub

End Class
End Namespace
