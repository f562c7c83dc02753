' Handles the service grid's menus, cell drawing and master-detail commission views for a sale's
' vendor services. Menu actions work on the rows picked through selectionHelper and change flags
' such as cancelled, superseded or the commission multiplier on each VendorService, then clear the
' selection. mnuUpdate_Popup enables those actions only when at least one row is selected. A
' product chosen in gridProduct becomes a new VendorService in VendorServiceCollection, while
' add-service forms come from a per-type control cache. Expanding a service row is served by the
' MasterRow handlers, which use copies of caller-supplied commission views or built-in fallback
' views. When the data source changes, the filter is refreshed and the site lookup is rebuilt from
' the sale's client and its parent's sites.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi

Partial Public Class BelnorexGridVendorService
    Inherits BaseDetailCollectionControl

    ''' <summary>
    ''' Restores the saved default layout into the banded view. The Using block disposes the stream
    ''' once the restore is done.
    ''' </summary>
    Private Sub GridCustomisation_LoadDefaultView(ByVal sender As Object, ByVal e As EventArgs)
        Using data As IO.MemoryStream = DefaultView.AsStream
            ' The check column is taken out before the layout is restored and added back
            ' afterwards, so the restored layout does not include the selection column.
            selectionHelper.RemoveCheckColumn()
            gvServiceBand.RestoreLayoutFromStream(data, GridViewCustomisationInfo.GetLayoutOptions(gvServiceBand))
            selectionHelper.AddCheckColumn()
        End Using
    End Sub

    Private Sub gvService_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles gvServiceBand.CustomDrawCell

        ' Only the icon column is drawn here; every other cell keeps its default drawing.
        If e.Column.Name = colBandIcon.Name Then
            Dim obj As VendorService = TryCast(TryCast(gcService.MainView, ColumnView).GetRow(e.RowHandle), VendorService)
            ' Centers a 16x16 icon in the cell. For example, with X=100 and Width=40 this gives
            ' 100+20-8=112, so the icon spans 112 to 128 and is centered on 120. Y is worked out
            ' the same way.
            Dim x As Integer = CInt(e.Bounds.X + e.Bounds.Width / 2 - 8)
            Dim y As Integer = CInt(e.Bounds.Y + e.Bounds.Height / 2 - 8)

            ' The green fill is drawn before the icon so that the icon sits on top of it. Mobile
            ' services show the mobile icon and all others show the agreement icon.
            If obj.IsSubmitted Then e.Cache.FillRectangle(e.Cache.GetSolidBrush(Color.Green), e.Bounds)
            If obj.IsMobile Then
                e.Cache.DrawImage(Images.Mobile16, x, y, 16, 16)
            Else
                e.Cache.DrawImage(Images.Agreement16, x, y, 16, 16)
            End If
            ' A red diagonal from the top-left to the bottom-right corner is drawn last, so it
            ' crosses both the fill and the icon.
            If obj.IsCancelled Then e.Cache.DrawLine(e.Cache.GetPen(Color.Red, 2), New Point(e.Bounds.X, e.Bounds.Y), New Point(e.Bounds.X + e.Bounds.Width, e.Bounds.Y + e.Bounds.Height))
        End If
    End Sub

    Private Sub mnubNewServices_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnubNewServices.ItemClick
        SplitContainerControl1.PanelVisibility = SplitPanelVisibility.Both
        ' Gives the first panel two thirds of the width. A width of 900 gives 900/3*2=600. VB's
        ' "/" is floating-point division, so a width of 1000 gives 666.67, which is rounded to 667
        ' when it is stored.
        SplitContainerControl1.SplitterPosition = SplitContainerControl1.Width / 3 * 2
    End Sub

    Private Sub mnubSetOrdered_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnubSetOrdered.ItemClick
        pnlUpdateOrder.ShowPopup()
    End Sub

    Private Sub mnubSetSuperceded_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnubSetSuperceded.ItemClick
        ' First pass: if any selected row is cancelled or submitted, the user is asked once. Any
        ' answer other than Yes aborts the whole action, and Exit For stops the prompt from
        ' repeating.
        For i As Int32 = 0 To selectionHelper.SelectedCount - 1
            Dim service As VendorService = TryCast(selectionHelper.GetSelectedRow(i), VendorService)
            If service.IsCancelled Or service.IsSubmitted Then
                If XtraMessageBox.Show("You have services selected that are cancelled or submitted, you will not be able to supercede these services, do you wish to proceed and skip these rows?", "Proceed?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Exit Sub
                Exit For
            End If
        Next
        ' Second pass: only rows that are neither cancelled nor submitted are marked superseded,
        ' so ineligible rows are left untouched.
        For i As Int32 = 0 To selectionHelper.SelectedCount - 1
            Dim service As VendorService = TryCast(selectionHelper.GetSelectedRow(i), VendorService)
            If Not service.IsCancelled AndAlso Not service.IsSubmitted Then service.IsSuperceded = True

        Next
        selectionHelper.ClearSelection()
    End Sub

    Private Sub mnubSetCancelled_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnubSetCancelled.ItemClick
        ' Every selected VendorService is marked cancelled, with no check on its current state.
        ' Rows that are not VendorService objects are skipped.
        If XtraMessageBox.Show("Are you sure you wish to cancel the selected services, this cannot be undone, do you wish to proceed and skip these rows?", "Proceed?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

            For i As Int32 = 0 To selectionHelper.SelectedCount - 1
                Dim service As VendorService = TryCast(selectionHelper.GetSelectedRow(i), VendorService)
                If service IsNot Nothing Then
                    service.IsCancelled = True
                End If
            Next

            selectionHelper.ClearSelection()
        End If

    End Sub

    Private Sub OpenVendorService(ByVal VendorService As VendorService)
        ' Opens the grid's focused row as a nested detail form under the parent form.
        DefaultFormHandler.Handler.OpenNestedDetailForm(DirectCast(gvServiceBand.GetFocusedRow, VendorService), ParentForm)
    End Sub

    Public Property ShowMobile As Boolean
        Get
            ' Visibility of the mobile band is the stored state. The setter also keeps the product
            ' grid's Mobile filter flag in step with it.
            Return bandMobile.Visible
        End Get
        Set(value As Boolean)
            bandMobile.Visible = value
            ' The Mobile flag is added when value is True and removed when False. Other flags
            ' are kept as they are.
            If value Then
                gridProduct.Filter = gridProduct.Filter Or BelnorexGridVendorServiceProduct.ProductFilterEnum.Mobile
            Else
                gridProduct.Filter = gridProduct.Filter And Not BelnorexGridVendorServiceProduct.ProductFilterEnum.Mobile
            End If
        End Set
    End Property

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtQty_KeyUp(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub BelnorexGridVendorService_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' Column setup runs once the control's window handle exists.
        Me.SetupColumns()
    End Sub

    Public Property AllowNew As Boolean
        Get
            ' Backing field for this flag; the setter has no side effects.
            Return fAllowNew
        End Get
        Set(value As Boolean)
            fAllowNew = value
        End Set
    End Property

    Public ReadOnly Property VendorServiceCollection As DevExpress.Xpo.XPCollection(Of VendorService)
        Get
            ' Returns Nothing when the bound collection is not an XPCollection of VendorService.
            Return TryCast(Collection, DevExpress.Xpo.XPCollection(Of VendorService))
        End Get
    End Property
    Protected Overrides Sub OnDatasourceChanged()
        ' The base handling runs first. The grid is then refreshed, and the site lookup is bound
        ' to SitesCollection before its contents are synced, so the editor shows the updated list.
        MyBase.OnDatasourceChanged()
        UpdateServiceFilter()
        rluSites.DataSource = SitesCollection
        UpdateSitesCollection()
    End Sub

    Protected Overrides ReadOnly Property DatasourceControl As GridControl
        Get
            Return gcService
        End Get
    End Property

    Private Sub BarCheckItem1_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles BarCheckItem1.CheckedChanged
    End Sub
    Private Sub rbteChangeSite_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbteChangeSite.ButtonClick
        Dim VendorService As VendorService = TryCast(gvServiceBand.GetFocusedRow, VendorService)
        If VendorService IsNot Nothing Then
            ' Search returns a tuple whose first item is the chosen key, or -1 when nothing was
            ' chosen. On -1 the site is left unchanged.
            Dim result = frmSelectClient.Search(False)
            If result.Item1 <> -1 Then

                ' The entity is loaded in this control's Session, so the assigned site belongs to
                ' the same session as the service.
                VendorService.Site = Session.GetObjectByKey(Of Entity)(result.Item1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Syncs SitesCollection to the sale's client plus the sites of its parent entity, or of the
    ''' client itself when it has no parent. Example: client C whose parent P has sites S1 and S2,
    ''' and a collection holding C, S1 and X, ends up as C, S1 and S2 with X removed. Nothing
    ''' changes when Sale is Nothing.
    ''' </summary>
    Private Sub UpdateSitesCollection()
        If Sale IsNot Nothing Then
            Dim sitecollection As DevExpress.Xpo.XPCollection(Of Entity) = Nothing
            Dim parent As Entity = Sale.Client
            If parent?.ParentEntity IsNot Nothing Then parent = parent.ParentEntity
            If parent IsNot Nothing Then sitecollection = parent.Sites
            ' The client is always kept in the list, even when it is not one of the parent's
            ' sites.
            If Not Me.SitesCollection.Contains(Sale.Client) Then SitesCollection.Add(Sale.Client)
            If sitecollection IsNot Nothing Then
                For Each o In sitecollection.ToArray
                    If Not Me.SitesCollection.Contains(o) Then SitesCollection.Add(o)
                Next
            End If
            ' Iterates over a snapshot so that removing items does not disturb the loop. When no
            ' site list was found, every entry except the client is removed.
            For Each site As Data.Objects.Entity In Me.SitesCollection.ToList
                If site IsNot Sale.Client Then
                    If sitecollection Is Nothing OrElse Not sitecollection.Contains(site) Then
                        SitesCollection.Remove(site)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub rluSites_EditValueChanged(sender As Object, e As EventArgs) Handles rluSites.EditValueChanged
        ' Pushes the editor's new site into the row right away and commits the row, instead of
        ' waiting for the cell to lose focus.
        gvServiceBand.PostEditor()
        gvServiceBand.UpdateCurrentRow()
    End Sub

    Public Sub UpdateServiceFilter()
        ' Re-evaluates the view's rows so that any filter or display state depending on the
        ' show-cancelled and show-superseded toggles takes effect.
        gvServiceBand.RefreshData()
    End Sub

    Private Sub chkShow_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles chkShowCancelled.CheckedChanged, chkShowSuperceded.CheckedChanged
        UpdateServiceFilter()
    End Sub

    Private Sub gvServiceBand_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles gvServiceBand.RowCellStyle
        If gvServiceBand.IsDataRow(e.RowHandle) Then
            Dim row As VendorService = TryCast(gvServiceBand.GetRow(e.RowHandle), VendorService)
            If row IsNot Nothing Then
                ' Cancelled or superseded rows are struck through. Assigning the value replaces
                ' any earlier style delta for the cell.
                If row.IsCancelled Or row.IsSuperceded Then e.Appearance.FontStyleDelta = FontStyle.Strikeout
                ' Bold is ORed in, so a submitted row that is also cancelled shows both bold and
                ' strikeout.
                If row.IsSubmitted Then e.Appearance.FontStyleDelta = e.Appearance.FontStyleDelta Or FontStyle.Bold

            End If
        End If
    End Sub

    Private Sub mnubImportDPT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnubImportDPT.ItemClick
        ' Opens the import dialog modally, centered over the owning form. The Using block disposes
        ' it after it closes.
        Using f As New frmBelnorexGridVendorServiceDPTResult(Me.FindForm, Sale, Nothing, "", True)
            f.StartPosition = FormStartPosition.CenterParent
            f.ShowDialog(Me.FindForm)
        End Using
    End Sub

    Private Sub mnubDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnubDelete.ItemClick
        If XtraMessageBox.Show("Are you sure you wish to delete the selected services, this cannot be undone, do you wish to proceed and skip these rows?", "Proceed?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

            For i As Int32 = 0 To selectionHelper.SelectedCount - 1
                Dim rows As New List(Of VendorService)
                Dim service As VendorService = TryCast(selectionHelper.GetSelectedRow(i), VendorService)
                ' Submitted and cancelled services are skipped, so only open services are removed.
                If service IsNot Nothing AndAlso Not service.IsSubmitted AndAlso Not service.IsCancelled Then
                    rows.Add(service)
                End If
                ' With DeleteObjectOnRemove set, XPO deletes each removed object from the session
                ' instead of only detaching it from the collection.
                VendorServiceCollection.DeleteObjectOnRemove = True
                For Each service In rows
                    Me.VendorServiceCollection.Remove(service)
                Next
            Next

            selectionHelper.ClearSelection()
        End If
    End Sub

    Private Sub gvProduct_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs)

    End Sub


    Public Sub gridProduct_AddProduct(sender As Object, e As AddProductEventArgs) Handles gridProduct.AddProduct
        ' The product is loaded by its key in this control's session. The quantity is converted to
        ' Decimal before it is assigned.
        Dim product = Session.GetObjectByKey(Of VendorServiceProduct)(e.ProductID)
        Dim qty = New Decimal(e.Quantity)
        Dim service = New VendorService(Session)
        ' Mobility products start as mobile services with a preset contract type.
        If product.ServiceType = VendorServiceTypeEnum.Mobility Then
            service.ContractType = "Recontract outside terms"
            service.IsMobile = True
        End If
        ' A product whose lookup code is "custom" makes the service's commission manual.
        If product.LookupCode = "custom" Then
            service.IsManualCommission = True
        End If
        service.Product = product
        service.Quantity = qty
        VendorServiceCollection.Add(service)
        ' After the add, the new row is found, focused and scrolled into view. GetRowHandle maps
        ' the collection index to the view's row handle, which can differ when the view is sorted
        ' or grouped.
        Dim index As Int32 = VendorServiceCollection.IndexOf(service)
        If index > -1 Then
            gvServiceBand.FocusedRowHandle = gvServiceBand.GetRowHandle(index)
            gvServiceBand.MakeRowVisible(gvServiceBand.GetRowHandle(index))
        End If
    End Sub

    Private Sub mnuUpdateMultiplier_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuUpdateMultiplier.ItemClick
        Dim inargs = New XtraInputBoxArgs()
        inargs.Caption = "Update Multitplier"
        inargs.Prompt = "Enter in desired multiplier"
        inargs.DefaultButtonIndex = 0
        AddHandler inargs.Showing, Sub(o, a)
                                   End Sub
        Dim ed As New TextEdit()
        ' The numeric mask with "0.00" and a default of 1.0 keeps the input to a two-decimal
        ' number.
        ed.Properties.Mask.MaskType = Mask.MaskType.Numeric
        ed.Properties.Mask.EditMask = "0.00"
        inargs.Editor = ed
        inargs.DefaultResponse = 1.0
        ' The result is Nothing when the box is cancelled, so nothing is changed in that case.
        Dim result = XtraInputBox.Show(inargs)?.ToString()

        If result IsNot Nothing AndAlso Not String.IsNullOrEmpty(result) Then
            Try
                ' A failed conversion or update falls into the empty Catch. Rows updated before
                ' the failure keep the new value, and the selection is cleared only when every row
                ' was updated.
                Dim value As Decimal = CDec(result)
                For i As Int32 = 0 To selectionHelper.SelectedCount - 1
                    TryCast(selectionHelper.GetSelectedRow(i), VendorService).SaleCommissionMultiplier = value
                Next
                selectionHelper.ClearSelection()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub mnuUpdate_GetItemData(sender As Object, e As EventArgs) Handles mnuUpdate.GetItemData

    End Sub

    Private Sub mnuUpdate_Popup(sender As Object, e As EventArgs) Handles mnuUpdate.Popup
        ' All bulk actions in the menu are enabled only when at least one row is checked.
        Dim enabled As Boolean = selectionHelper.SelectedCount > 0

        mnubDelete.Enabled = enabled
        mnubSetCancelled.Enabled = enabled
        mnubSetOrdered.Enabled = enabled
        mnubSetSuperceded.Enabled = enabled
        mnuUpdateMultiplier.Enabled = enabled

    End Sub

    Private Sub rbteChangeProduct_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbteChangeProduct.ButtonClick
        Dim VendorService As VendorService = TryCast(gvServiceBand.GetFocusedRow, VendorService)
        If VendorService IsNot Nothing Then

            ' The focused column selects which product slot is changed: service, MRO, ARO or
            ' assigned device. Any other column does nothing.
            If gvServiceBand.FocusedColumn.Name = colBandProduct.Name Then
                Me.UpdateVendorServiceProduct(VendorService, VendorServiceCommission.ProductTypeEnum.Service)
                Exit Sub
            End If
            If gvServiceBand.FocusedColumn.Name = colBandMroProduct.Name Then
                Me.UpdateVendorServiceProduct(VendorService, VendorServiceCommission.ProductTypeEnum.MRC)
                Exit Sub
            End If
            If gvServiceBand.FocusedColumn.Name = colBandAroProduct.Name Then
                Me.UpdateVendorServiceProduct(VendorService, VendorServiceCommission.ProductTypeEnum.ARC)
                Exit Sub
            End If
            If gvServiceBand.FocusedColumn.Name = colBandAssignedDevice.Name Then
                Me.UpdateVendorServiceProduct(VendorService, VendorServiceCommission.ProductTypeEnum.Device)
                Exit Sub
            End If

        End If
    End Sub

    Public Property DealerCommissionView As DevExpress.XtraGrid.Views.Base.BaseView
        Get
            Return fDealerCommissionView
        End Get
        Set(value As DevExpress.XtraGrid.Views.Base.BaseView)
            ' When the value changes, the old copy is removed from gcService and disposed if the
            ' grid holds it. A new GridView owned by gcService is then filled from the value's
            ' settings without copying its events. The stored view is therefore a copy, and the
            ' caller keeps ownership of the view it passed in.
            If Not Object.Equals(value, fDealerCommissionView) Then
                If fDealerCommissionView IsNot Nothing Then
                    If gcService?.Views.Contains(fDealerCommissionView) Then
                        gcService.ViewCollection.Remove(fDealerCommissionView)
                        fDealerCommissionView.Dispose()
                        fDealerCommissionView = Nothing
                    End If
                End If
                If value IsNot Nothing Then
                    fDealerCommissionView = New GridView(gcService)
                    fDealerCommissionView.Assign(value, False)
                Else
                    fDealerCommissionView = Nothing
                End If

            End If
        End Set
    End Property

    Public Property DealerPaymentView As DevExpress.XtraGrid.Views.Base.BaseView
        Get
            Return fDealerPaymentView
        End Get
        Set(value As DevExpress.XtraGrid.Views.Base.BaseView)
            ' Follows the same copy-and-replace rules as DealerCommissionView.
            If Not Object.Equals(value, fDealerPaymentView) Then
                If fDealerPaymentView IsNot Nothing Then
                    If gcService?.Views.Contains(fDealerPaymentView) Then
                        gcService.ViewCollection.Remove(fDealerPaymentView)
                        fDealerPaymentView.Dispose()
                        fDealerPaymentView = Nothing
                    End If
                End If
                If value IsNot Nothing Then
                    fDealerPaymentView = New GridView(gcService)
                    fDealerPaymentView.Assign(value, False)
                Else
                    fDealerPaymentView = Nothing
                End If

            End If
        End Set
    End Property

    Public Property VendorCommissionView As DevExpress.XtraGrid.Views.Base.BaseView
        Get
            Return fVendorCommissionView
        End Get
        Set(value As DevExpress.XtraGrid.Views.Base.BaseView)
            ' Follows the same copy-and-replace rules as DealerCommissionView.
            If Not Object.Equals(value, fVendorCommissionView) Then
                If fVendorCommissionView IsNot Nothing Then
                    If gcService?.Views.Contains(fVendorCommissionView) Then
                        gcService.ViewCollection.Remove(fVendorCommissionView)
                        fVendorCommissionView.Dispose()
                        fVendorCommissionView = Nothing
                    End If
                End If
                If value IsNot Nothing Then
                    fVendorCommissionView = New GridView(gcService)
                    fVendorCommissionView.Assign(value, False)
                Else
                    fVendorCommissionView = Nothing
                End If

            End If
        End Set
    End Property

    Public Property VendorPaymentView As DevExpress.XtraGrid.Views.Base.BaseView
        Get
            Return fVendorPaymentView
        End Get
        Set(value As DevExpress.XtraGrid.Views.Base.BaseView)
            ' Follows the same copy-and-replace rules as DealerCommissionView.
            If Not Object.Equals(value, fVendorPaymentView) Then
                If fVendorPaymentView IsNot Nothing Then
                    If gcService?.Views.Contains(fVendorPaymentView) Then
                        gcService.ViewCollection.Remove(fVendorPaymentView)
                        fVendorPaymentView.Dispose()
                        fVendorPaymentView = Nothing
                    End If
                End If
                If value IsNot Nothing Then
                    fVendorPaymentView = New GridView(gcService)
                    fVendorPaymentView.Assign(value, False)
                Else
                    fVendorPaymentView = Nothing
                End If

            End If
        End Set
    End Property


    Private Sub gvServiceBand_MasterRowGetRelationCount(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationCountEventArgs) Handles gvServiceBand.MasterRowGetRelationCount
        ' A row handle equal to Integer.MinValue gets one relation. Every other row gets two, at
        ' indexes 0 and 1.
        If e.RowHandle = Integer.MinValue Then
            e.RelationCount = 1
        Else
            e.RelationCount = 2
        End If
    End Sub

    Private Sub gvServiceBand_MasterRowGetRelationName(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationNameEventArgs) Handles gvServiceBand.MasterRowGetRelationName
        ' Index 0 is the vendor commission relation and index 1 is the dealer commission relation.
        ' Indexes 2 and 3 name the payment relations.
        Select Case e.RelationIndex
            Case 1
                e.RelationName = "DealerCommission"
            Case 2
                e.RelationName = "DealerPayment"
            Case 0
                e.RelationName = "VendorCommission"
            Case 3
                e.RelationName = "VendorPayment"
        End Select
    End Sub

    Private Sub gvServiceBand_MasterRowGetChildList(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetChildListEventArgs) Handles gvServiceBand.MasterRowGetChildList
        Dim service As VendorService = TryCast(gvServiceBand.GetRow(e.RowHandle), VendorService)

        If service IsNot Nothing Then
            Select Case e.RelationIndex
                Case 1
                    ' Flattens the sale commissions of every commission into one list. For
                    ' example, two commissions with 2 and 3 sale commissions give a list of 5.
                    e.ChildList = service.Commissions.SelectMany(Function(c) c.SaleCommissions.ToArray).ToList
                Case 0
                    ' The vendor relation lists the service's commissions themselves. Indexes 2
                    ' and 3 leave the child list unset.
                    e.ChildList = service.Commissions.ToList
                Case 2

                Case 3

            End Select
        End If
    End Sub

    Private Sub gvServiceBand_MasterRowGetLevelDefaultView(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetLevelDefaultViewEventArgs) Handles gvServiceBand.MasterRowGetLevelDefaultView
        Select Case e.RelationIndex
            Case 1
                ' Uses the caller-supplied copy when one is set, and falls back to the designer
                ' view otherwise.
                If DealerCommissionView Is Nothing Then
                    e.DefaultView = gvCommission
                Else
                    e.DefaultView = DealerCommissionView
                End If
            Case 2
                e.DefaultView = DealerPaymentView
            Case 0
                If VendorCommissionView Is Nothing Then
                    e.DefaultView = gvVendorCommissions
                Else
                    e.DefaultView = VendorCommissionView
                End If
            Case 3
                e.DefaultView = VendorPaymentView
        End Select


    End Sub

    Private Sub gvServiceBand_MasterRowExpanding(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowCanBelnorexEventArgs) Handles gvServiceBand.MasterRowExpanding
    End Sub

    Private Sub gvServiceBand_MasterRowGetRelationDisplayCaption(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationNameEventArgs) Handles gvServiceBand.MasterRowGetRelationDisplayCaption
        ' Sets the captions shown on the detail tabs. Indexes 0 and 3 are the vendor-side expected
        ' commission and payments.
        Select Case e.RelationIndex
            Case 1
                e.RelationName = "Dealer Commission Expected"
            Case 2
                e.RelationName = "Dealer Payments"
            Case 0
                e.RelationName = "Telstra Commission Expected"
            Case 3
                e.RelationName = "Telstra Payments"
        End Select
    End Sub

    Private ReadOnly Property AddServiceControlsCache As Dictionary(Of VendorServiceTypeEnum, BelnorexGridVendorServiceAddBase)
        Get
            ' The dictionary is created on first access.
            If fAddServiceControlsCache Is Nothing Then
                fAddServiceControlsCache = New Dictionary(Of VendorServiceTypeEnum, BelnorexGridVendorServiceAddBase)
            End If
            Return fAddServiceControlsCache
        End Get
    End Property
    Private Function GetAddControl(ByVal servicetype As VendorServiceTypeEnum) As BelnorexGridVendorServiceAddBase
        ' One add control is built per service type on first request and reused on later calls.
        ' Mobility and Direct have their own controls, and every other type gets a generic control
        ' tagged with that type.
        If Not AddServiceControlsCache.ContainsKey(servicetype) Then
            Dim cProduct As BelnorexGridVendorServiceAddBase = Nothing
            Select Case servicetype
                Case VendorServiceTypeEnum.Mobility
                    cProduct = New BelnorexGridVendorServiceAddMobility
                Case VendorServiceTypeEnum.Direct
                    cProduct = New BelnorexGridVendorServiceAddDirect
                Case Else
                    cProduct = New BelnorexGridVendorServiceAddGeneric With {.ServiceType = servicetype}
            End Select
            If cProduct Is Nothing Then Return Nothing Else AddServiceControlsCache.Add(servicetype, cProduct)
        End If
        Return AddServiceControlsCache.Item(servicetype)
    End Function

    Private Sub BarButtonItem6_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        ' Opens the Fixed add form over the owning form, passing the control's session and service
        ' collection.
        GetAddControl(VendorServiceTypeEnum.Fixed).ShowForm(MyBase.FindForm, Session, VendorServiceCollection, Nothing)
    End Sub

    Private Sub BarButtonItem8_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem8.ItemClick
        ' Opens the Mobility add form in the same way.
        GetAddControl(VendorServiceTypeEnum.Mobility).ShowForm(MyBase.FindForm, Session, VendorServiceCollection, Nothing)
    End Sub

    Private Sub OfficeNavigationBar1_SelectedItemChanged(sender As Object, e As DevExpress.XtraBars.Navigation.NavigationBarItemEventArgs) Handles OfficeNavigationBar1.SelectedItemChanged

    End Sub
End Class
