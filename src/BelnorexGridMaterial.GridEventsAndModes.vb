' Drives a DevExpress grid of material lines, with a side panel for adding a line and toolbar
' editors that reprice every line at once. On load it binds the columns and group summaries, then
' lays out toolbar items, vendor grouping and column visibility for the current mode; changing
' Mode lays them out again. Edits made in the grid are saved as soon as a row is posted, unless
' the row's business object reports errors. A new line lives in its own nested unit of work,
' created by CreateNewMaterial and rolled back and disposed by CancelNewMaterial. The markup and
' sale-price editors rewrite UnitSellPrice for every material in the collection when Enter is
' pressed.
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.Utils.DragDrop
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports Belnorex.Data.Objects
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data
Imports Belnorex.Data.Objects.TransactionBase
Imports Belnorex.Data.Objects.BaseObject
Imports Belnorex.Data.Objects.Material
Imports Belnorex.xUi
Imports Belnorex.Actions

Partial Public Class BelnorexGridMaterial
    Inherits Belnorex.xUi.BaseDetailCollectionControl


#Region "UI Event Handler"
    ''' <summary>
    ''' Column bindings, summaries and vendor lookups are set up only at run time, but
    ''' RefreshModeView runs in the designer too, so the toolbar and columns there follow the Mode
    ''' property. Part is bound as an object while Vendor is bound by key.
    ''' </summary>
    Private Sub BelnorexGridMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            ' Each vendor group shows a line count and sums of cost, sell and gross profit,
            ' formatted as currency, for example "Cost $120.00".
            grdvMaterial.GroupSummary.Add(SummaryItemType.Count, Belnorex.Data.Objects.Material.Fields.ID.PropertyName, Nothing, "{0} Lines")
            grdvMaterial.GroupSummary.Add(SummaryItemType.Sum, Belnorex.Data.Objects.Material.Fields.TotalCostPrice.PropertyName, Nothing, "Cost {0:c2}")
            grdvMaterial.GroupSummary.Add(SummaryItemType.Sum, Belnorex.Data.Objects.Material.Fields.TotalSellPrice.PropertyName, Nothing, "Sell {0:c2}")
            grdvMaterial.GroupSummary.Add(SummaryItemType.Sum, Belnorex.Data.Objects.Material.Fields.TotalGrossProfit.PropertyName, Nothing, "GP {0:c2}")
            ' colQuantityArrived and colQuantityArrivedDetail both show QuantityArrived.
            Me.colPart.Bind(Belnorex.Data.Objects.Material.Fields.Part, SummaryItemType.None, xUtils.BindType.Object)
            Me.colQuantity.Bind(Data.Objects.Material.Fields.Quantity, SummaryItemType.Sum)
            Me.colUnitCost.Bind(Data.Objects.Material.Fields.UnitCostPrice)
            Me.colInventoryUnitCost.Bind(Belnorex.Data.Objects.Material.Fields.PartCost)
            Me.colVendor.Bind(Belnorex.Data.Objects.Material.Fields.Vendor, xUtils.BindType.Key)
            Me.colMarkup.Bind(Belnorex.Data.Objects.Material.Fields.Markup)
            Me.colUnitSellPrice.Bind(Data.Objects.Material.Fields.UnitSellPrice)
            Me.colTotalCostPrice.Bind(Belnorex.Data.Objects.Material.Fields.TotalCostPrice, DevExpress.Data.SummaryItemType.Sum)
            Me.colTotalSellPrice.Bind(Belnorex.Data.Objects.Material.Fields.TotalSellPrice, DevExpress.Data.SummaryItemType.Sum)
            Me.colTotalGrossProfit.Bind(Belnorex.Data.Objects.Material.Fields.TotalGrossProfit, DevExpress.Data.SummaryItemType.Sum)
            Me.colQuantityStock.Bind(Belnorex.Data.Objects.Material.Fields.QuantityStock)
            Me.colQuantityOrdered.Bind(Belnorex.Data.Objects.Material.Fields.QuantityOrdered)
            Me.colQuantityBackOrdered.Bind(Belnorex.Data.Objects.Material.Fields.QuantityBackOrdered)
            Me.colQuantityArrived.Bind(Belnorex.Data.Objects.Material.Fields.QuantityArrived)
            Me.colQuantityArrivedDetail.Bind(Belnorex.Data.Objects.Material.Fields.QuantityArrived)
            Me.colQuantityAllocated.Bind(Belnorex.Data.Objects.Material.Fields.QuantityAllocated)
            Me.colPOEtaComment.Bind(Belnorex.Data.Objects.Material.Fields.PurchaseOrderEtaComment)
            Me.colLink.Bind(Data.Objects.Material.Fields.LinkedTo)
            Me.colIsLocked.Bind(Belnorex.Data.Objects.Material.Fields.IsLocked)
            Me.colCreatedBy.Bind(Belnorex.Data.Objects.Material.Fields.CreatedByFullname)
            Me.colCreatedOn.Bind(Belnorex.Data.Objects.Material.Fields.CreatedOn)
            Me.colDescription.Bind(Belnorex.Data.Objects.Material.Fields.Description)
            Me.colPurchaseOrder.Bind(Belnorex.Data.Objects.Material.Fields.PurchaseOrderId)
            Me.colComment.Bind(Belnorex.Data.Objects.Material.Fields.Comment)
            ' rluVendor is the grid's in-cell vendor lookup; luVendor is the editor on the add
            ' panel.
            Me.SetupLookupEdit(Of Belnorex.Data.Objects.Vendor)(rluVendor, Nothing, False, True)
            Me.SetupLookupEdit(Of Belnorex.Data.Objects.Vendor)(luVendor, Nothing, False, False)
        End If
        Me.RefreshModeView()
    End Sub

    ''' <summary>
    ''' Rebuilds the mode-dependent toolbar and column layout; called from Load and from the Mode
    ''' setter. Links are cleared first so repeated calls do not insert the same items twice, and
    ''' ForceInitialize makes the bar links exist before InsertItem uses them. Every insertion goes
    ''' in front of btnShowOrdering's first link, so that button must already have a link on Bar1.
    ''' </summary>
    Private Sub RefreshModeView()
        Me.btnAdd.Links.Clear()
        Me.mnuAddPO.Links.Clear()
        Me.mnuBatchCommands.Links.Clear()
        BarManager1.ForceInitialize()
        ' Standard mode shows Add and the batch commands (markup and sale price) in a new group;
        ' any other mode shows only the purchase-order add menu.
        If Me.Mode = GridMaterialModeEnum.Standard Then
            Bar1.InsertItem(btnShowOrdering.Links.Item(0), btnAdd)
            Bar1.InsertItem(btnShowOrdering.Links.Item(0), mnuBatchCommands).BeginGroup = True
        Else
            Bar1.InsertItem(btnShowOrdering.Links.Item(0), mnuAddPO)
        End If
        ' Grouping by vendor is removed only in PurchaseOrder mode, where the vendor column is
        ' also hidden.
        If Me.Mode = GridMaterialModeEnum.PurchaseOrder Then
            Me.colVendor.UnGroup()
        Else
            Me.colVendor.Group()
        End If
        ' AutoBelnorexGroup is shared, so every instance's button shows the same state.
        Me.btnAutoBelnorex.Down = Me.AutoBelnorexGroup

        Me.colPurchaseOrder.Visible = Mode = GridMaterialModeEnum.Standard
        Me.colPOEtaComment.Visible = Mode = GridMaterialModeEnum.Standard
        Me.colVendor.Visible = Mode = GridMaterialModeEnum.Standard
        Me.colLink.Visible = Mode = GridMaterialModeEnum.PurchaseOrder
        Me.btnShowOrdering.Down = Mode = GridMaterialModeEnum.PurchaseOrder
        ' The ordering band is reset to a narrow width on every refresh.
        Me.bandOrdering.Width = 30

    End Sub

    ''' <summary>
    ''' Hides the price columns for rows that have a vendor. Only the shown text is blanked; the
    ''' cell values, and the sums in summaries, still include them. ListSourceRowIndex is negative
    ''' for rows that are not data rows, and the check skips them before MaterialCollection is
    ''' indexed.
    ''' </summary>
    Private Sub grdvMaterial_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles grdvMaterial.CustomColumnDisplayText
        If e.ListSourceRowIndex >= 0 AndAlso _
             (e.Column Is colUnitCost Or e.Column Is colUnitSellPrice Or e.Column Is colMarkup Or _
              e.Column Is colTotalCostPrice Or e.Column Is colTotalSellPrice Or e.Column Is colTotalGrossProfit) AndAlso _
             Me.MaterialCollection.Object(e.ListSourceRowIndex).Vendor IsNot Nothing Then
            e.DisplayText = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Posting an edited row saves its object at once; rows that are not BaseObject are left alone.
    ''' </summary>
    Private Sub grdvMaterial_RowUpdated(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles grdvMaterial.RowUpdated
        If e.Row IsNot Nothing AndAlso TypeOf (e.Row) Is Belnorex.Data.Objects.BaseObject Then
            DirectCast(e.Row, Belnorex.Data.Objects.BaseObject).Save(False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Vendor rows get a FloralWhite background unless selected, so the selection colour still
    ''' shows. HighPriority lets this colour override other appearance settings.
    ''' </summary>
    Private Sub grdvMaterial_RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles grdvMaterial.RowStyle
        If (grdvMaterial.IsDataRow(e.RowHandle)) Then
            Dim Row As Material = TryCast(grdvMaterial.GetRow(e.RowHandle), Material)
            If e.State <> GridRowCellState.Selected AndAlso Row.Vendor IsNot Nothing Then
                e.Appearance.BackColor = Color.FloralWhite
                e.HighPriority = True
            End If
        End If
    End Sub

#End Region

#Region " Local Methods "

    ''' <summary>
    ''' Standard is the default mode, as the Mode property declares.
    ''' </summary>
    Public Enum GridMaterialModeEnum
        Standard
        PurchaseOrder
    End Enum


    ''' <summary>
    ''' Finds a part first by exact code, then through the search dialog if there was no code or no
    ''' match. SelectingPart blocks re-entry while the dialog is open, and Finally clears it even if
    ''' the search throws. SelectedPart is replaced only when a part is found, so cancelling the
    ''' dialog keeps the previous part. Session must be a UnitOfWork for the dialog call.
    ''' </summary>
    Private Sub SelectPart(ByRef SelectedPart As Part, Optional ByVal CodeSearch As String = "")
        If SelectingPart Then Exit Sub
        SelectingPart = True
        Try
            Dim Part As Belnorex.Data.Objects.Part = Nothing
            If Not String.IsNullOrEmpty(CodeSearch) Then _
                Part = Session.FindObject(Of Belnorex.Data.Objects.Part)(Belnorex.Data.Objects.Part.Fields.Code = CodeSearch)

            If Part Is Nothing Then _
                frmSelectPart.Search(DirectCast(Session, DevExpress.Xpo.UnitOfWork), Part, CodeSearch, True)

            If Part IsNot Nothing Then SelectedPart = Part
        Finally
            SelectingPart = False
        End Try
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Typed view over the base class's Collection; the repricing handlers loop over all of it.
    ''' </summary>
    Public ReadOnly Property MaterialCollection() As DevExpress.Xpo.XPCollection(Of Belnorex.Data.Objects.Material)
        Get
            Return Me.Collection
        End Get
    End Property

    ''' <summary>
    ''' Setting Mode relays out the grid and toolbar at once.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GridMaterialModeEnum.Standard)> _
    Public Property Mode() As GridMaterialModeEnum
        Get
            Return Me.fMode
        End Get
        Set(ByVal value As GridMaterialModeEnum)
            Me.fMode = value
            RefreshModeView()
        End Set
    End Property

    ''' <summary>
    ''' A non-null material becomes the error provider's data source, so the add-panel editors show
    ''' its validation errors. Setting Nothing leaves the provider on the previous object.
    ''' </summary>
    Public Property NewMaterial() As Belnorex.Data.Objects.Material
        Get
            Return _newMaterial
        End Get
        Set(ByVal value As Belnorex.Data.Objects.Material)
            _newMaterial = value
            If NewMaterial IsNot Nothing Then Me.DxErrorProvider1.DataSource = NewMaterial
        End Set
    End Property

    ''' <summary>
    ''' Shared, so one value applies to every instance of the control.
    ''' </summary>
    Public Shared Property AutoBelnorexGroup() As Boolean
        Get
            Return _AutoBelnorexGroup
        End Get
        Set(ByVal value As Boolean)
            _AutoBelnorexGroup = value
        End Set
    End Property

    ''' <summary>
    ''' Tells the base class which grid control it binds data to.
    ''' </summary>
    Protected Overrides ReadOnly Property DatasourceControl() As DevExpress.XtraGrid.GridControl
        Get
            Return grdMaterial
        End Get
    End Property

#End Region


#Region " Key Press Methods "

    ''' <summary>
    ''' Any pending new line is discarded first, so only one nested unit of work is open at a time.
    ''' The new Material is created in a nested unit of work of the control's session, which keeps
    ''' its changes apart from the parent session until they are committed elsewhere.
    ''' </summary>
    Private Sub CreateNewMaterial()

        If NewMaterial IsNot Nothing Then CancelNewMaterial()

        Me.NewMaterial = New Belnorex.Data.Objects.Material(Me.Session.This.BeginNestedUnitOfWork)

        Me.panAdd.Visible = True
        Me.Bind(Me.btnePart, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.Part, xUtils.BindType.Object, "")

        Me.Bind(Me.luVendor, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.Vendor, xUtils.BindType.Key, "")
        Me.Bind(Me.txtDescription, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.Description, xUtils.BindType.Normal, "")

        Me.Bind(Me.txtUnitCost, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.UnitCostPrice, xUtils.BindType.Normal, "")
        Me.Bind(Me.txtQuantity, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.Quantity, xUtils.BindType.Normal, "")
        Me.Bind(Me.txtUnitSell, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.UnitSellPrice, xUtils.BindType.Normal, "")
        Me.Bind(Me.txtTotalCost, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.TotalCostPrice, xUtils.BindType.Normal, "")
        ' Totals are derived from quantity and unit prices, so their editors are display-only.
        Me.txtTotalCost.Properties.ReadOnly = True
        Me.Bind(Me.txtTotalSell, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.TotalSellPrice, xUtils.BindType.Normal, "")
        Me.txtTotalSell.Properties.ReadOnly = True

        Me.Bind(Me.txtComment, Me.NewMaterial, Belnorex.Data.Objects.Material.Fields.Comment, xUtils.BindType.Normal, "")

        Me.btnePart.Focus()
    End Sub

    ''' <summary>
    ''' Rolls back and disposes the nested session owned by the new line, then hides the panel and
    ''' releases the Add button. When no line is pending it still hides the panel.
    ''' </summary>
    Private Sub CancelNewMaterial()
        If Me.NewMaterial IsNot Nothing Then
            If Me.NewMaterial.Session.InTransaction Then Me.NewMaterial.Session.RollbackTransaction()
            Me.NewMaterial.Session.Dispose()
            Me.NewMaterial = Nothing
        End If
        Me.panAdd.Hide()
        Me.btnAdd.Down = False
    End Sub

    ''' <summary>
    ''' DoValidate on every key pushes the typed text into EditValue before it is read. On Enter a
    ''' positive number is taken as the target total sale for the whole collection. Each unit cost
    ''' is multiplied by the ratio of that target to the sum of total costs. Example: total costs
    ''' add up to 200 and 300 is entered, giving a ratio of 1.5, so a unit cost of 10 gets a unit
    ''' sell price of 15.
    ''' </summary>
    Private Sub rtxtSalePrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtxtSalePrice.KeyDown
        DirectCast(sender, DevExpress.XtraEditors.TextEdit).DoValidate()
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            Dim Value = DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue
            If String.IsNullOrEmpty(Value) = False Then
                ' Non-numeric, zero or negative entries are rejected and the editor keeps its text
                ' so it can be corrected.
                If Not IsNumeric(Value) OrElse CDec(Value) <= 0 Then
                    DevExpress.XtraEditors.XtraMessageBox.Show("Invalid Sale Price, please re-enter")
                    e.Handled = True
                    Exit Sub
                End If

                Dim TotalCostSelected As Decimal = 0
                For Each mat In Me.MaterialCollection
                    TotalCostSelected += mat.TotalCostPrice
                Next
                ' A zero total cost would divide by zero, so no price changes in that case.
                If TotalCostSelected <> 0 Then
                    Dim RetailMarkup As Decimal = CDec(Value) / TotalCostSelected


                    For Each mat In Me.MaterialCollection
                        mat.UnitSellPrice = (mat.UnitCostPrice * RetailMarkup)
                    Next
                End If
            End If
            'handles when errors so return invokes "click" of post function
            DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue = String.Empty
            ' Both the in-place editor and the bar item are cleared, so the next entry starts
            ' empty.
            DirectCast(sender, DevExpress.XtraEditors.TextEdit).DoValidate()
            Me.miSalePrice.EditValue = String.Empty
            e.Handled = True

        End If
    End Sub


    ''' <summary>
    ''' On Enter a numeric entry is read as a percentage markup on cost and applied to every
    ''' material: sell = cost × (1 + markup / 100). Example: 25 turns a unit cost of 8 into a unit
    ''' sell price of 10. An empty entry changes nothing, but the editor is still cleared.
    ''' </summary>
    Private Sub rtxtMarkup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtxtMarkup.KeyDown
        DirectCast(sender, DevExpress.XtraEditors.TextEdit).DoValidate()
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            If String.IsNullOrEmpty(DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue) = False Then
                If Not IsNumeric(DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue) Then
                    DevExpress.XtraEditors.XtraMessageBox.Show("Invalid markup, please re-enter")
                    e.Handled = True
                    Exit Sub
                End If

                For Each mat In Me.MaterialCollection

                    mat.UnitSellPrice = (mat.UnitCostPrice * (1 + CDec(DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue) / 100))
                Next
            End If
            'handles when errors so return invokes "click" of post function
            DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue = String.Empty
            DirectCast(sender, DevExpress.XtraEditors.TextEdit).DoValidate()
            Me.miMarkup.EditValue = String.Empty
            e.Handled = True

        End If
    End Sub

#End Region


    ''' <summary>
    ''' A row whose object reports errors is not posted, so the save in RowUpdated is not reached
    ''' for it.
    ''' </summary>
    Private Sub grdvMaterial_ValidateRow(sender As Object, e As ValidateRowEventArgs) Handles grdvMaterial.ValidateRow
        Dim Row As Data.Objects.BaseObject = TryCast(e.Row, Data.Objects.BaseObject)
        If Row IsNot Nothing AndAlso Row.HasErrors Then e.Valid = False
    End Sub

    ''' <summary>
    ''' Adds one item to the row context menu of data rows: "Remove" without an icon in
    ''' PurchaseOrder mode, and "Delete" with an icon in other modes. Both go to the same click
    ''' handler. Items.Add returns an index, which is used to get the item back, and its Tag holds
    ''' the row handle the handler acts on.
    ''' </summary>
    Private Sub grdvMaterial_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles grdvMaterial.PopupMenuShowing
        If e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso grdvMaterial.IsDataRow(e.HitInfo.RowHandle) Then
            Dim DeleteMenu As DevExpress.Utils.Menu.DXMenuItem = Nothing
            If Mode = GridMaterialModeEnum.PurchaseOrder Then
                DeleteMenu = DirectCast(e.Menu, DXSubMenuItem).Items.Item(
                            DirectCast(e.Menu, DXSubMenuItem).Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Remove", AddressOf DeleteMaterialRow_ItemClick,
                            DirectCast(Nothing, System.Drawing.Image))))
            Else

                DeleteMenu = DirectCast(e.Menu, DXSubMenuItem).Items.Item(
                          DirectCast(e.Menu, DXSubMenuItem).Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Delete", AddressOf DeleteMaterialRow_ItemClick,
                          Resources.Images.Delete16)))

            End If
            DeleteMenu.Tag = e.HitInfo.RowHandle
        End If
    End Sub

    ''' <summary>
    ''' Bold font for vendor cells, created once from the first such cell's font and reused; it is
    ''' disposed with the control.
    ''' </summary>
    Private fVendorBoldFont As Font

    ''' <summary>
    ''' Vendor cells that have a value are drawn in bold.
    ''' </summary>
    Private Sub grdvMaterial_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles grdvMaterial.RowCellStyle
        If e.Column Is colVendor AndAlso e.CellValue IsNot Nothing Then
            If fVendorBoldFont Is Nothing Then fVendorBoldFont = New Font(e.Appearance.Font, FontStyle.Bold)
            e.Appearance.Font = fVendorBoldFont
        End If
    End Sub

    Private Sub BelnorexGridMaterial_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If fVendorBoldFont IsNot Nothing Then fVendorBoldFont.Dispose()
        fVendorBoldFont = Nothing
    End Sub

    ''' <summary>
    ''' The Part cell's editor is forced to be editable each time it opens, whatever its read-only
    ''' setting.
    ''' </summary>
    Private Sub grdvMaterial_ShownEditor(sender As Object, e As EventArgs) Handles grdvMaterial.ShownEditor
        If Me.grdvMaterial.FocusedColumn Is colPart Then
            Me.grdvMaterial.ActiveEditor.Properties.ReadOnly = False
        End If
    End Sub


    ''' <summary>
    ''' The lookup's first button clears the vendor.
    ''' </summary>
    Private Sub luVendor_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles luVendor.ButtonClick
        If e.Button.Index = 0 Then luVendor.EditValue = Nothing
    End Sub

    Private Sub rbtnePart_KeyUp(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Opens the record the focused line belongs to, checking Job, then Sale, then mobile contract,
    ''' then mobile contract phone; the first link that is set wins. Mobile links open the parent
    ''' sale with actions to show that mobile item and open it nested.
    ''' </summary>
    Private Sub rbtnLink_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbtnLink.ButtonClick
        Dim Material As Material = TryCast(Me.grdvMaterial.GetFocusedRow(), Material)
        If Material Is Nothing Then Exit Sub
        If Material.JobId IsNot Nothing Then
            DefaultFormHandler.Handler.OpenDetailForm(Of Job)(Material.JobId.Value, Nothing)
        ElseIf Material.SaleId IsNot Nothing Then
            DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(Material.SaleId.Value, Nothing)
        ElseIf Material.MobileContractId IsNot Nothing Then

            DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(Material.MobileContract.Sale.ID, New FormActionCollection(New ActionView(ActionView.ItemTypeEnum.Mobiles, Material.MobileContractId), New ActionOpenNested))
        ElseIf Material.MobileContractPhoneId IsNot Nothing Then
            DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(Material.MobileContractPhone.Sale.ID, New FormActionCollection(New ActionView(ActionView.ItemTypeEnum.Mobiles, Material.MobileContractPhoneId.Value), New ActionOpenNested))
        End If
    End Sub

    ''' <summary>
    ''' Any change to ReadOnly reapplies the security-driven UI state.
    ''' </summary>
    Private Sub ReadOnly_Changed() Handles Me.ReadOnlyChanged
        Me.UpdateSecuredUI()
    End Sub

    ''' <summary>
    ''' Groups by purchase order with null values placed after all real ones. Example: Value1
    ''' Nothing and Value2 = 5 gives 1, so the row without a purchase order goes after the one with
    ''' 5. Two non-null values compare through IComparable. Handled tells the grid to use this
    ''' result.
    ''' </summary>
    Private Sub grdvMaterial_CustomColumnGroup(sender As Object, e As CustomColumnSortEventArgs) Handles grdvMaterial.CustomColumnGroup
        If Object.ReferenceEquals(e.Column, colPurchaseOrder) Then
            If e.Value1 Is Nothing And e.Value2 Is Nothing Then
                e.Result = 0
            ElseIf e.Value1 Is Nothing And e.Value2 IsNot Nothing Then
                e.Result = 1
            ElseIf e.Value1 IsNot Nothing And e.Value2 Is Nothing Then
                e.Result = -1
            Else
                e.Result = DirectCast(e.Value1, IComparable).CompareTo(e.Value2)
            End If
            e.Handled = True
        End If
    End Sub

End Class
