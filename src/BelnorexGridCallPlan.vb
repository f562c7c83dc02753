' Shows a collection of call plans in a grid that can switch between a normal editing view
' (grdvCallplan) and a reconciliation view (gvReconcilliation), with a payments view handled by
' the same events. When a collection is assigned, SetupColumns binds both views' columns, and an
' unbound-column handler reads and writes the multiplier and reconciliation columns.
' Reconciliation state lives in a dictionary that pairs each ticked call plan with a pending
' AgreementPayment. The expected order is Reconcile from the row menu, then ticking rows and
' editing amounts or dates, then Finish or Cancel, which clear the dictionary and switch the grid
' back to the normal view. A flyout panel collects a quantity for adding several plans of one
' product at once.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Filtering
Imports DevExpress.Utils.Menu
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Belnorex.Data.Db.ObjectUpgrader
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi
Imports Belnorex.xUtils

Public Class BelnorexGridCallPlan
    Inherits BaseDetailCollectionControl

    ''' <summary>
    ''' Backs AllowNew; the new-item row and Append button only change when the property setter
    ''' runs, for example from OnReadOnlyChanged.
    ''' </summary>
    Private fAllowNew As Boolean = True
    ''' <summary>
    ''' Backs AllowQuickEdit; when False, ShowingEditor lets editors open only in the Sold On column
    ''' or in the new-item row.
    ''' </summary>
    Private fAllowQuickEdit As Boolean = True

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf BelnorexGridCallPlan_Load
    End Sub

    ''' <summary>
    ''' Both the normal and the reconciliation columns are bound to the same CallPlan fields, so the
    ''' two views show the same figures; the last four bindings target AgreementPayment fields for
    ''' the payments view. OnCollectionChanged calls this again on every non-null collection, which
    ''' rebinds the same fields.
    ''' </summary>
    Public Sub SetupColumns()
        colProduct.Bind(CallPlan.Fields.Product, SummaryItemType.None, BindType.Object)
        colRecProduct.Bind(CallPlan.Fields.Product, SummaryItemType.None, BindType.Object)
        colProductTitle.Bind(CallPlan.Fields.ProductDescription, BindType.Normal)
        colRecProductTitle.Bind(CallPlan.Fields.ProductDescription, BindType.Normal)
        colRepGP.Bind(CallPlan.Fields.TotalRepGrossProfit, SummaryItemType.Sum, BindType.Normal)
        colRecRepGP.Bind(CallPlan.Fields.TotalRepGrossProfit, SummaryItemType.Sum, BindType.Normal)
        colRevenue.Bind(CallPlan.Fields.TotalRevenue, SummaryItemType.Sum, BindType.Normal)
        colRecRevenue.Bind(CallPlan.Fields.TotalRevenue, SummaryItemType.Sum, BindType.Normal)
        colPayments.Bind(CallPlan.Fields.TotalPayments, SummaryItemType.Sum, BindType.Normal)
        colRecPayments.Bind(CallPlan.Fields.TotalPayments, SummaryItemType.Sum, BindType.Normal)
        colBalance.Bind(CallPlan.Fields.Balance, SummaryItemType.Sum, BindType.Normal)
        colRecBalance.Bind(CallPlan.Fields.Balance, SummaryItemType.Sum, BindType.Normal)
        colRecBase.Bind(CallPlan.Fields.RepGrossProfit, SummaryItemType.Sum, BindType.Normal)
        colBase.Bind(CallPlan.Fields.RepGrossProfit, SummaryItemType.Sum, BindType.Normal)

        colIsMigrated.Bind(CallPlan.Fields.IsUpgraded, BindType.Normal)

        colCallPlanStart.Bind(CallPlan.Fields.StartDate, BindType.Normal)
        colCallPlanPeriod.Bind(CallPlan.Fields.Period, BindType.Normal)
        colCallPlanExpires.Bind(CallPlan.Fields.EndDate, BindType.Normal)
        colSoldOn.Bind(CallPlan.Fields.SaleId, BindType.Normal)

        colDate.Bind(AgreementPayment.Fields.PaymentDate, BindType.Normal)
        colPaymentType.Bind(AgreementPayment.Fields.Category, BindType.Key)
        colAmount.Bind(AgreementPayment.Fields.Amount, BindType.Normal)
        colComment.Bind(AgreementPayment.Fields.Comment, BindType.Normal)
    End Sub

    ''' <summary>
    ''' Columns are bound and the product editor is given the collection's session only when a
    ''' collection is present, so products picked in the editor come from the same session as the
    ''' call plans.
    ''' </summary>
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        If CallPlanCollection IsNot Nothing Then
            SetupColumns()
            RepositoryItemCallplanProductEdit1.Session = Collection.Session
        End If
    End Sub

    Protected Overrides Sub OnReadOnlyChanged()
        MyBase.OnReadOnlyChanged()
        ' A read-only control therefore hides the new-item row and the navigator's Append button,
        ' and an editable one shows them again.
        AllowNew = Not IsReadOnly
    End Sub

    Private Sub AddMultipleItems_ItemClick(sender As Object, e As EventArgs)
        ' If the lookup returns Nothing, the flyout stays closed and nothing is added.
        Dim ci = RepositoryItemCallplanProductEdit.PerformFindCallplanProduct(Session, Nothing, "")
        If ci IsNot Nothing Then
            ' The bounds of the product cell in the new-item row place the flyout directly below
            ' that cell.
            Dim locRect = CType(grdvCallplan.GetViewInfo, GridViewInfo).GetGridCellInfo(GridControl.NewItemRowHandle, colProduct).Bounds

            FlyoutPanel1.Options.AnchorType = Win.PopupToolWindowAnchor.BottomLeft
            FlyoutPanel1.Options.Location = New System.Drawing.Point(locRect.Left, locRect.Bottom)
            ' The chosen product rides on the quantity box's Tag until the Add button handler
            ' reads it back and clears it.
            txtQty.Tag = ci
            txtQty.EditValue = 0
            FlyoutPanel1.ShowPopup()
        End If
    End Sub

    Private Sub btneMigrate_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btneMigrate.ButtonClick
        ' Only data rows are upgraded; the new-item row and group rows are ignored.
        If grdvCallplan.IsDataRow(grdvCallplan.FocusedRowHandle) Then
            Dim ci = TryCast(grdvCallplan.GetFocusedRow, CallPlan)
            Dim upg As New CallplanObjectUpgrader
            ' The refresh runs only when Upgrade reports success, which lets CustomRowCellEdit
            ' re-check whether this row still gets the Migrate button.
            If upg.Upgrade(ci) Then
                grdvCallplan.RefreshData()
                grdvCallplan.CloseEditor()
            End If
        End If
    End Sub

    Private Sub btneSoldOn_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btneSoldOn.ButtonClick
        Dim callPlanItem = TryCast(grdvCallplan.GetFocusedRow, CallPlan)
        If callPlanItem IsNot Nothing Then
            ' A plan with no SaleId opens nothing.
            If callPlanItem.SaleId.HasValue Then
                DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(callPlanItem.SaleId.Value, Nothing)
            End If
        End If
    End Sub

    Private Sub btnMultiplier_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btnMultiplier.ButtonClick
        Dim ci = TryCast(grdvCallplan.GetFocusedRow, CallPlan)
        If ci IsNot Nothing Then
            ' Only Yes copies the focused row's multiplier to every plan in the collection; No and
            ' Cancel both leave the values unchanged. For example, a focused multiplier of 0.2
            ' sets all plans to 0.2.
            Dim result = XtraMessageBox.Show("Do you wish to set all agreement multipliers to this value?", "Set All", MessageBoxButtons.YesNoCancel)
            If result = DialogResult.Yes Then
                For i = 0 To CallPlanCollection.Count - 1
                    CallPlanCollection(i).RepGrossProfitMultiplier = ci.RepGrossProfitMultiplier
                Next
            End If
        End If

    End Sub

    Private Sub DeleteRow_ItemClick(sender As Object, e As EventArgs)
        Dim mni = TryCast(sender, DXMenuItem)
        If mni IsNot Nothing Then
            ' A numeric Tag is the row handle from the single-row Delete item, while the string
            ' "all" comes from the Delete All item; both paths ask for confirmation first.
            If mni.Tag IsNot Nothing And IsNumeric(mni.Tag) Then
                If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim bo = TryCast(grdvCallplan.GetRow(CInt(mni.Tag)), BaseObject)
                    If bo IsNot Nothing Then
                        bo.Delete(False)
                    End If
                End If
            ElseIf mni.Tag IsNot Nothing AndAlso Not String.IsNullOrEmpty(mni.Tag) Then
                If mni.Tag.ToString = "all" Then
                    If XtraMessageBox.Show("Are you sure you wish to delete ALL contracts?", "Delete All Contracts", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Delete All removes the whole collection through the session rather than
                        ' row by row.
                        Session.This.Delete(Collection)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub FlyoutPanel1_Shown(sender As Object, e As FlyoutPanelEventArgs) Handles FlyoutPanel1.Shown
        ' Focusing and selecting the box lets typing replace the previous quantity straight away.
        txtQty.Focus()
        txtQty.SelectAll()
    End Sub

    Private Sub grdCallplan_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grdCallplan.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            Dim GV = DirectCast(grdCallplan.FocusedView, GridView)
            Dim hitInfo As GridHitInfo = GV.CalcHitInfo(e.Location)
            ' The click must land on a data row; the focused row is then opened, since the
            ' double-click has just focused it.
            If hitInfo.InRow AndAlso GV.IsDataRow(hitInfo.RowHandle) AndAlso GV.GetFocusedRow IsNot Nothing Then
                Dim CurRow As CallPlan = GV.GetFocusedRow
                OpenCallplan(CurRow)
            End If
        End If
    End Sub

    Private Sub grdvCallplan_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs) Handles grdvCallplan.CustomRowCellEdit
        ' The Sold On button editor is used only for cells with a value, so empty cells keep their
        ' plain editor.
        If e.Column Is colSoldOn AndAlso Not String.IsNullOrEmpty(e.CellValue) Then
            e.RepositoryItem = btneSoldOn
        End If

        ' Only rows not yet migrated get the Migrate button; migrated rows keep the column's
        ' default editor.
        If e.Column Is colMigrate AndAlso grdvCallplan.IsDataRow(e.RowHandle) Then
            Dim callPlanItem = TryCast(grdvCallplan.GetRow(e.RowHandle), CallPlan)
            If Not callPlanItem.IsMigrated Then
                e.RepositoryItem = btneMigrate
            End If
        End If
    End Sub

    Private Sub grdvCallplan_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles grdvCallplan.CustomRowFilter, gvReconcilliation.CustomRowFilter
        ' Both main views show only list items whose type is CallPlan, indexing the collection by
        ' list source row.
        e.Visible = TypeOf CallPlanCollection(e.ListSourceRow) Is CallPlan
    End Sub

    Private Sub grdvCallplan_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles grdvCallplan.PopupMenuShowing, gvReconcilliation.PopupMenuShowing, gvPayments.PopupMenuShowing
        ' No menu items are added at all while the control is read-only.
        If Not IsReadOnly Then
            ' The normal view's row menu edits the plans and starts a reconciliation; the
            ' reconciliation view's row menu finishes or cancels it.
            If grdCallplan.MainView Is grdvCallplan Then
                If e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso grdvCallplan.IsDataRow(e.HitInfo.RowHandle) Then
                    ' The row handle stored in Tag is what DeleteRow_ItemClick tests with
                    ' IsNumeric.
                    TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Images.Delete16) With {.Tag = e.HitInfo.RowHandle})
                    Dim CurRow = TryCast(grdvCallplan.GetRow(e.HitInfo.RowHandle), CallPlan)
                    If CurRow IsNot Nothing AndAlso CurRow.Sale IsNot Nothing Then
                        ' Delete All is offered only when the row's sale has a status and that
                        ' status is not sold.
                        If CurRow.Sale.Status IsNot Nothing AndAlso Not CurRow.Sale.Status.IsSold Then
                            TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Delete All", AddressOf DeleteRow_ItemClick, Images.Cancel16) With {.Tag = "all", .BeginGroup = True})
                        End If
                    End If
                    TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Reconcile", AddressOf ReconciliationStart_ItemClick, Images.Agreement16) With {.BeginGroup = True})
                End If
                ' Right-clicking the new-item row offers the bulk add that opens the quantity
                ' flyout.
                If e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso grdvCallplan.IsNewItemRow(e.HitInfo.RowHandle) Then
                    TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Add Muliple Items", AddressOf AddMultipleItems_ItemClick, Images.Add16) With {.Tag = e.HitInfo})
                End If
            ElseIf sender Is gvReconcilliation AndAlso e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow Then
                TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Finish Reconciliation", AddressOf ReconciliationFinish_ItemClick, Images.Agreement16))
                TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Cancel Reconciliation", AddressOf ReconciliationCancel_ItemClick, Images.Cancel16))
            End If
            ' The payments view is recognised by name; its Delete item removes the row at once
            ' without asking.
            If e.HitInfo.View.Name Is gvPayments.Name Then
                If e.HitInfo.InDataRow AndAlso e.MenuType = GridMenuType.Row Then
                    ' The lambda captures the sender and the row handle at the moment the menu
                    ' opens.
                    TryCast(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Delete", (Sub() DirectCast(sender, GridView).DeleteRow(e.HitInfo.RowHandle)), Images.Delete16) With {.Tag = e.HitInfo.RowHandle})
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typed view of the base class's Collection, used for indexing, adding and counting plans.
    ''' </summary>
    Public ReadOnly Property CallPlanCollection As XPCollection(Of CallPlan)
        Get
            Return Collection
        End Get
    End Property

    ''' <summary>
    ''' Tells the base class which grid control carries the data source.
    ''' </summary>
    Protected Overrides ReadOnly Property DatasourceControl As GridControl
        Get
            Return grdCallplan
        End Get
    End Property

    Private Sub grdvCallplan_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles grdvCallplan.RowCellStyle, gvReconcilliation.RowCellStyle
        ' Only the new-item row is tinted, with a stronger green when grdvCallplan has it focused;
        ' reconciliation rows are checked against grdvCallplan's focus too.
        If e.RowHandle = GridControl.NewItemRowHandle Then
            If grdvCallplan.FocusedRowHandle = e.RowHandle Then
                e.Appearance.BackColor = Color.FromArgb(212, 251, 211)
            Else
                e.Appearance.BackColor = Color.FromArgb(255, 245, 251, 245)
            End If
            e.Appearance.Options.UseBackColor = True
        End If
    End Sub

    Private Sub grdvCallplan_ShowingEditor(sender As Object, e As CancelEventArgs) Handles grdvCallplan.ShowingEditor
        ' The Sold On column always opens its editor, so its button works regardless of the
        ' quick-edit setting.
        If grdvCallplan.FocusedColumn IsNot colSoldOn Then
            If Not AllowQuickEdit Then
                ' With quick edit off, editing is limited to the new-item row, and only while
                ' AllowNew is True.
                If Not (AllowNew And grdvCallplan.FocusedRowHandle = GridControl.NewItemRowHandle) Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub gvPayments_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvPayments.CellValueChanged
        Dim xPayment = DirectCast(TryCast(sender, GridView)?.GetRow(e.RowHandle), AgreementPayment)
        ' Only a change of category recalculates the amount. With a default percent above zero,
        ' the amount is revenue times percent, rounded to two places; for example, 1200 × 0.15
        ' gives 180.00. Otherwise the amount is set to the agreement's balance.
        If e.Column.Name = colPaymentType.Name AndAlso xPayment IsNot Nothing AndAlso xPayment.Category IsNot Nothing Then
            If xPayment.Category.DefaultPercent > 0 Then
                xPayment.Amount = Math.Round(xPayment.Agreement.TotalRevenue * xPayment.Category.DefaultPercent, 2)
            Else
                xPayment.Amount = xPayment.Agreement.Balance
            End If
        End If
    End Sub

    Private Sub gvReconcilliation_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles grdvCallplan.CustomUnboundColumnData, gvReconcilliation.CustomUnboundColumnData
        If e.IsGetData Then
            If e.Column Is colReconcile Then
                ' The Reconcile tick shows whether the plan has a pending payment in the
                ' dictionary.
                e.Value = ReconciliationData.ContainsKey(e.Row)
            ElseIf e.Column Is colRepGPMultiplier Or e.Column Is colRecRepGPMultiplier Then
                e.Value = 1 + DirectCast(e.Row, CallPlan).RepGrossProfitMultiplier
            ElseIf e.Column Is colPayment Then
                If ReconciliationData.ContainsKey(e.Row) Then
                    ' Payment and date cells read from the plan's pending payment; rows without
                    ' one show 0 and Nothing.
                    e.Value = CType(ReconciliationData(e.Row), Payment).Amount
                Else
                    e.Value = 0
                End If
            ElseIf e.Column Is colPaymentDate Then
                If ReconciliationData.ContainsKey(e.Row) Then
                    e.Value = CType(ReconciliationData(e.Row), Payment).PaymentDate
                Else
                    e.Value = Nothing
                End If
            End If
        ElseIf e.IsSetData Then
            If e.Column Is colReconcile Then
                If e.Value = True Then
                    If Not ReconciliationData.ContainsKey(e.Row) Then
                        ' Ticking creates one pending payment in the control's session, with the
                        ' plan's balance as its amount and the last used date; ticking an
                        ' already-ticked plan adds nothing.
                        ReconciliationData.Add(e.Row, New AgreementPayment(Session) With {.Amount = CType(e.Row, CallPlan).Balance, .PaymentDate = LastPaymentDate, .Agreement = e.Row})
                    End If
                Else
                    If ReconciliationData.ContainsKey(e.Row) Then
                        ' Unticking deletes the pending payment before dropping its entry, so no
                        ' orphaned payment remains.
                        CType(ReconciliationData(e.Row), BaseObject).Delete(False)
                        ReconciliationData.Remove(e.Row)
                    End If
                End If

            ElseIf e.Column Is colRepGPMultiplier Or e.Column Is colRecRepGPMultiplier Then
                CType(e.Row, CallPlan).RepGrossProfitMultiplier = e.Value - 1
            ElseIf e.Column Is colPayment Then
                If ReconciliationData.ContainsKey(e.Row) Then
                    ' Amount and date edits apply only to ticked rows and are ignored otherwise.
                    CType(ReconciliationData(e.Row), Payment).Amount = e.Value
                End If
            ElseIf e.Column Is colPaymentDate Then
                If ReconciliationData.ContainsKey(e.Row) Then
                    CType(ReconciliationData(e.Row), Payment).PaymentDate = e.Value
                    ' The date is remembered, so the next row ticked defaults to the same payment
                    ' date.
                    LastPaymentDate = e.Value
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Opens the plan in a detail form nested under this control's parent form.
    ''' </summary>
    Private Sub OpenCallplan(selectedCallplan As CallPlan)
        Dim CurObj As BaseObject = selectedCallplan
        DefaultFormHandler.Handler.OpenNestedDetailForm(CurObj, ParentForm)
    End Sub

    ''' <summary>
    ''' Pairs each call plan being reconciled with its pending payment; it is created on first use
    ''' and cleared by both Finish and Cancel.
    ''' </summary>
    Private fReconciliationData As Dictionary(Of CallPlan, AgreementPayment)

    Private ReadOnly Property ReconciliationData As Dictionary(Of CallPlan, AgreementPayment)
        Get
            If fReconciliationData Is Nothing Then
                fReconciliationData = New Dictionary(Of CallPlan, AgreementPayment)
            End If
            Return fReconciliationData
        End Get
    End Property

    Private Sub ReconciliationCancel_ItemClick(sender As Object, e As EventArgs)
        ' With nothing ticked, cancelling simply leaves reconciliation mode without a prompt.
        If ReconciliationData.Count > 0 Then
            If XtraMessageBox.Show("Are you sure you wish to cancel current reconciliation? Any new payments will be removed", "Cancel Reconcilitation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Yes deletes every pending payment; No or Cancel exits and keeps both the mode
                ' and the entries.
                For Each itm In ReconciliationData.Values
                    itm.Delete(False)
                Next
            Else
                Exit Sub
            End If
        End If
        ReconciliationData.Clear()
        ReconciliationMode = False

    End Sub

    Private Sub ReconciliationFinish_ItemClick(sender As Object, e As EventArgs)
        ' Each ticked plan adds its gross profit scaled by the share of its upfront amount being
        ' paid. For example, gross profit 300, upfront 1000 and payment 250 give 300 × 0.25 = 75.
        ' Plans with a zero payment or zero upfront amount add nothing, which also avoids dividing
        ' by zero.
        If ReconciliationData.Count > 0 Then
            Dim dAmount As Decimal = 0
            For Each itm In ReconciliationData.Keys
                Dim xPayment = ReconciliationData(itm)
                If xPayment.Amount > 0 And itm.UpfrontAmount > 0 Then
                    dAmount += (itm.RepGrossProfit * (xPayment.Amount / itm.UpfrontAmount))
                End If
            Next

            ' The sale of the first plan in the dictionary's key order stands for the whole
            ' reconciliation.
            Dim xSale As Sale = ReconciliationData.Keys.ElementAtOrDefault(0).Sale
            If xSale IsNot Nothing Then
                Dim vrsSaleStatus As SaleStatus
                If vrsSaleStatus Is Nothing Then
                    vrsSaleStatus = xSale.Status
                End If

                Dim rDialogResult As DialogResult = XtraMessageBox.Show($"Do you wish to create a dealer payment for {dAmount:c2} and set the sale to {vrsSaleStatus?.Title} status", "Create Dealer Payment", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Cancel returns with the mode and pending payments intact. No skips the sale
                ' payment but still clears the dictionary below, and the pending payments are not
                ' deleted. Yes adds a sale payment for the total, dated today.
                If rDialogResult = DialogResult.Cancel Then
                    Exit Sub
                ElseIf rDialogResult = DialogResult.Yes Then
                    If xSale IsNot Nothing Then
                        Dim newPayment As New SalePayment(xSale.Session)
                        newPayment.Amount = dAmount
                        newPayment.PaymentDate = Today
                        newPayment.Comment = String.Empty
                        xSale.Payments.Add(newPayment)
                        xSale.Status = vrsSaleStatus

                    End If
                End If
            Else
                ' When no sale is found, every pending payment is deleted before the dictionary is
                ' cleared.
                XtraMessageBox.Show("Was unable to determine which sale this reconciliation is attached to, cancelling", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                For Each itm In fReconciliationData.Values
                    itm.Delete(False)
                Next
            End If
        End If
        ReconciliationData.Clear()
        ReconciliationMode = False
    End Sub

    Private fShowGrossProfit As Boolean = True
    Private _reconciliationMode As Boolean

    ''' <summary>
    ''' The setter swaps the grid's MainView, and the popup menu handler checks MainView to decide
    ''' which row actions to offer.
    ''' </summary>
    Public Property ReconciliationMode As Boolean
        Get
            Return _reconciliationMode
        End Get
        Set(value As Boolean)
            _reconciliationMode = value
            If ReconciliationMode Then
                grdCallplan.MainView = gvReconcilliation
            Else
                grdCallplan.MainView = grdvCallplan
            End If
        End Set
    End Property

    Private Sub ReconciliationStart_ItemClick(sender As Object, e As EventArgs)
        ReconciliationMode = True
    End Sub

    Private Sub rlePaymentCategory_EditValueChanged(sender As Object, e As EventArgs) Handles rlePaymentCategory.EditValueChanged
        ' Posts the lookup's new value to the reconciliation view at once instead of waiting for
        ' the editor to close.
        gvReconcilliation.PostEditor()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim vrsQty As Integer = 0

        ' Only a whole number above zero is accepted. Answering Yes keeps the flyout open for
        ' another try; any other answer closes it and resets the box and its Tag.
        If txtQty.EditValue Is Nothing OrElse String.IsNullOrEmpty(txtQty.EditValue) OrElse Not (Integer.TryParse(txtQty.EditValue.ToString, vrsQty) AndAlso vrsQty > 0) Then
            If XtraMessageBox.Show("Invalid entry, please enter a valid number. Do you wish to try again?", "Invalid", MessageBoxButtons.YesNoCancel) <> DialogResult.Yes Then
                FlyoutPanel1.HidePopup()
                txtQty.EditValue = 0
                txtQty.Tag = Nothing
            Else
                txtQty.Focus()
                txtQty.SelectAll()
                Exit Sub
            End If
            Exit Sub
        End If

        ' One new plan is created per unit of quantity, with the chosen product and the current
        ' time as its start date; a quantity of 3 adds three plans.
        Dim productType As CallPlanProduct = txtQty.Tag
        For a = 0 To vrsQty - 1
            Dim xItem As CallPlan = New CallPlan(Session)
            xItem.Product = productType
            xItem.StartDate = Date.Now
            CallPlanCollection.Add(xItem)
        Next a
        FlyoutPanel1.HidePopup()
        txtQty.EditValue = 0
        txtQty.Tag = Nothing
    End Sub

    Private Sub txtQty_KeyUp(sender As Object, e As KeyEventArgs) Handles txtQty.KeyUp
        If e.KeyCode = Keys.Escape Then
            ' Escape sets the box to -1 and closes the flyout without adding anything; the Tag is
            ' not cleared on this path.
            txtQty.EditValue = -1
            FlyoutPanel1.HidePopup()
        End If

    End Sub

    ''' <summary>
    ''' Starts at the time the control was created and is updated whenever a reconciliation payment
    ''' date is edited.
    ''' </summary>
    Private _lastPaymentDate As Date = Date.Now
    <EditorBrowsable(EditorBrowsableState.Never)>
    Property LastPaymentDate As Date
        Get
            Return _lastPaymentDate
        End Get
        Set(value As Date)
            _lastPaymentDate = value
        End Set
    End Property

    ''' <summary>
    ''' A plain flag that ShowingEditor reads each time an editor is about to open.
    ''' </summary>
    Public Property AllowQuickEdit As Boolean
        Get
            Return fAllowQuickEdit
        End Get
        Set(value As Boolean)
            fAllowQuickEdit = value
        End Set
    End Property

    Public Property AllowNew As Boolean
        Get
            Return fAllowNew
        End Get
        Set(value As Boolean)
            fAllowNew = value
            ' Switching this moves the new-item row between the bottom of the grid and hidden, and
            ' the Append button follows the same value.
            If AllowNew Then
                grdvCallplan.OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
            Else
                grdvCallplan.OptionsView.NewItemRowPosition = NewItemRowPosition.None
            End If
            grdCallplan.EmbeddedNavigator.Buttons.Append.Visible = AllowNew
        End Set
    End Property

    Public Property ShowGrossProfit As Boolean
        Get
            Return fShowGrossProfit
        End Get
        Set(value As Boolean)
            fShowGrossProfit = value
        End Set
    End Property

    Private _showSoldOn As Boolean

    Public Property ShowSoldOn As Boolean
        Get
            Return _showSoldOn
        End Get
        Set(value As Boolean)
            _showSoldOn = value
            ' The Sold On column's visibility follows the property as soon as it is set.
            colSoldOn.Visible = value
        End Set
    End Property
End Class
