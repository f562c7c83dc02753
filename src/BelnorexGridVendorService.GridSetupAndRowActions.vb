' Sets up the vendor-service band grid and its row actions. SetupColumns binds each band column to
' a VendorService field path. The Sale property finds the owning Sale through the collection's
' association and keeps change handlers hooked so that site lists stay current. Popup menus put
' the right-clicked row handle in each item's Tag, and the cancel and delete handlers read it back
' to fetch the row. The flyout applies order details in bulk to the checked rows. Load saves a
' default layout without the check column before it attaches grid customisation.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Belnorex.Core
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Extensions.Linq
Imports Belnorex.Utils
Imports Belnorex.xUi
Imports Belnorex.XUi.Extensions
Imports Belnorex.XUtils

Partial Public Class BelnorexGridVendorService
    Inherits BaseDetailCollectionControl

#Region "Setup Columns"

    ''' <summary>
    ''' Binds each band column to a field path. Dotted paths such as Product.Category show a
    ''' property of a related object. Site is the only column bound with BindType.Object, and the
    ''' next column shows that site's Address as a normal binding.
    ''' </summary>
    Sub SetupColumns()

        colBandAnnualRevenue.Bind(VendorService.Fields.AnnualRetailRevenue, BindType.Normal)
        colBandCancelledBy.Bind(VendorService.Fields.CancelledBy.DisplayName, BindType.Normal)
        colBandCancelledOn.Bind(VendorService.Fields.CancelledOn, BindType.Normal)
        colBandCategory.Bind(VendorService.Fields.Product.Category, BindType.Normal)
        colBandCode.Bind(VendorService.Fields.Product.ProductCode, BindType.Normal)
        colBandDescription.Bind(VendorService.Fields.Product.Description, BindType.Normal)
        colBandGroup.Bind(VendorService.Fields.Product.Group, BindType.Normal)
        colBandIsCancelled.Bind(VendorService.Fields.IsCancelled, BindType.Normal)
        colBandIsComplete.Bind(VendorService.Fields.IsCompleted, BindType.Normal)
        colBandIsReadyForProcessing.Bind(VendorService.Fields.IsReadyForProcessing, BindType.Normal)
        colBandIsSubmitted.Bind(VendorService.Fields.IsSubmitted, BindType.Normal)
        colBandIsSuperceded.Bind(VendorService.Fields.IsSuperceded, BindType.Normal)
        colBandContractType.Bind(VendorService.Fields.ContractType, BindType.Normal)
        colBandMroProduct.Bind(VendorService.Fields.MroProduct.Title, BindType.Normal)
        colBandAroProduct.Bind(VendorService.Fields.AroProduct.Title, BindType.Normal)

        colBandMultiplier.Bind(VendorService.Fields.SaleCommissionMultiplier, BindType.Normal)

        colBandMobileProvisionDate.Bind(VendorService.Fields.ProvisionedDate, BindType.Normal)
        colBandOrderLineNumber.Bind(VendorService.Fields.OrderLineNumber, BindType.Normal)
        colBandOrderNumber.Bind(VendorService.Fields.OrderNumber, BindType.Normal)
        colBandClaimReference.Bind(VendorService.Fields.ClaimReference, BindType.Normal)
        colBandProduct.Bind(VendorService.Fields.Product.Title, BindType.Normal)
        colBandProposedDevice.Bind(VendorService.Fields.ProposedDevice, BindType.Normal)
        colBandProposedSerialNumber.Bind(VendorService.Fields.ProposedSerialNumber, BindType.Normal)
        colBandAssignedDevice.Bind(VendorService.Fields.DeviceProduct.Title, BindType.Normal)
        colBandAssignedStock.Bind(VendorService.Fields.DeviceProductStock.SerialNumber, BindType.Normal)
        colBandQuantity.Bind(VendorService.Fields.Quantity, BindType.Normal)
        colBandSaleRevision.Bind(VendorService.Fields.SaleRevision, BindType.Normal)
        colBandServiceNumber.Bind(VendorService.Fields.ServiceNumber, BindType.Normal)
        colBandSite.Bind(VendorService.Fields.Site, BindType.Object)
        colBandSiteAddress.Bind(VendorService.Fields.Site.Address, BindType.Normal)
        colBandSubmittedBy.Bind(VendorService.Fields.SubmittedBy.Fullname, BindType.Normal)
        colBandSubmittedOn.Bind(VendorService.Fields.SubmittedOn, BindType.Normal)

        colBandTotalSalesCommission.Bind(VendorService.Fields.TotalSaleCommissions, BindType.Normal)
        colBandTotalVendorCommission.Bind(VendorService.Fields.TotalVendorCommissionsSubmitted, BindType.Normal)

        colBandTotalSaleCommissionEstimated.Bind(VendorService.Fields.TotalSaleCommissions, BindType.Normal)
        colBandTotalVendorCommissionEstimated.Bind(VendorService.Fields.TotalVendorCommissions, BindType.Normal)

        colBandUpgrade.Bind(VendorService.Fields.UpgradeFromService.Title, BindType.Normal)
        colBandManualCommission.Bind(VendorService.Fields.IsManualCommission, BindType.Normal)
        colBandIsSinglePayment.Bind(VendorService.Fields.IsSinglePayment, BindType.Normal)
        colBandSubmissionDate.Bind(VendorService.Fields.SubmissionDate, BindType.Normal)
        colBandProvisionedDate.Bind(VendorService.Fields.ProvisionedDate, BindType.Normal)
        colBandReferenceNumber.Bind(VendorService.Fields.ReferenceNumber, BindType.Normal)
        colBandAttachment.Bind(VendorService.Fields.QuoteToolAttachment.Name, BindType.Normal)
        colBandOnceOffRevenue.Bind(VendorService.Fields.OnceOffRetailRevenue, BindType.Normal)

    End Sub

    ''' <summary>
    ''' Adds the two column items only when the right-click lands on a column header. Reading
    ''' GenericTypeArguments(0) expects the view's DataSource to be an instance of a generic type.
    ''' </summary>
    Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        If e.HitInfo.InColumn Then
            Dim view = DirectCast(sender, GridView)
            Dim MyColumnType = view.DataSource.GetType().GenericTypeArguments(0)
            e.Menu.Items.Add(New DXMenuItem("Add Column", AddressOf AddException))
            e.Menu.Items.Add(New DXMenuItem("Add Calculated Field", AddressOf AddCalculated))
        End If
    End Sub

    ''' <summary>
    ''' Only a change to the Client property refreshes the site list. Every other property change on
    ''' the sale is ignored here.
    ''' </summary>
    Private Sub Sale_Changed(sender As Object, e As ObjectChangeEventArgs)
        If e.Reason = ObjectChangeReason.PropertyChanged AndAlso e.PropertyName = Sale.Fields.Client.PropertyName Then
            UpdateSitesCollection()
        End If
    End Sub

    ''' <summary>
    ''' Holds the site collection that carries Sites_CollectionChanged, so that unhooking targets
    ''' that exact instance.
    ''' </summary>
    Private fHookedSites As XPCollection(Of Entity)

    ''' <summary>
    ''' The getter has side effects. Each read works out the related Sale again, and if it is a
    ''' different instance it moves both event subscriptions to it. The result is Nothing when
    ''' VendorServiceCollection is not an association collection or its related object is not a
    ''' Sale.
    ''' </summary>
    Public ReadOnly Property Sale As Sale
        Get
            Dim newSale As Sale = Nothing
            If TypeOf VendorServiceCollection Is IBelnorexAssociationCollection Then
                Dim relatedObject As BaseObject = DirectCast(VendorServiceCollection, IBelnorexAssociationCollection).RelatedObject
                If TypeOf relatedObject Is Sale Then newSale = DirectCast(relatedObject, Sale)
            End If
            ' This is a reference comparison, so any other Sale instance causes a full unhook and
            ' rehook, even one holding the same data.
            If fCurrentSale IsNot Nothing AndAlso fCurrentSale IsNot newSale Then
                ' The site collection is the one kept when it was hooked, even if the client has
                ' changed since. This keeps RemoveHandler aimed at the collection that holds the
                ' handler.
                If fHookedSites IsNot Nothing Then RemoveHandler fHookedSites.CollectionChanged, AddressOf Sites_CollectionChanged
                fHookedSites = Nothing
                RemoveHandler fCurrentSale.Changed, AddressOf Sale_Changed
                fCurrentSale = Nothing
            End If
            ' fCurrentSale is Nothing here on the first read and right after the previous sale was
            ' unhooked above. Otherwise the hooks stay as they are.
            If fCurrentSale Is Nothing Then
                fCurrentSale = newSale
                If fCurrentSale IsNot Nothing Then
                    AddHandler fCurrentSale.Changed, AddressOf Sale_Changed
                    If fCurrentSale.Client IsNot Nothing Then
                        Dim siteCollection As XPCollection(Of Entity) = Nothing
                        ' A client with a parent entity watches the parent's site list instead of
                        ' its own. For example, a branch client hooks its head entity's Sites.
                        If fCurrentSale.Client.ParentEntity IsNot Nothing Then
                            siteCollection = fCurrentSale.Client.ParentEntity.Sites
                        Else
                            siteCollection = fCurrentSale.Client.Sites
                        End If
                        ' Sites are hooked only if the sale already had a client when it was
                        ' hooked. A client assigned later reaches UpdateSitesCollection through
                        ' Sale_Changed, but this getter does not add a site handler for it.
                        AddHandler siteCollection.CollectionChanged, AddressOf Sites_CollectionChanged
                        fHookedSites = siteCollection
                    End If
                End If
            End If
            Return fCurrentSale
        End Get
    End Property

    ''' <summary>
    ''' Only AfterAdd and AfterRemove refresh the sites. The other change types pass through without
    ''' work.
    ''' </summary>
    Private Sub Sites_CollectionChanged(sender As Object, e As XPCollectionChangedEventArgs)
        If e.CollectionChangedType = XPCollectionChangedType.AfterAdd Or e.CollectionChangedType = XPCollectionChangedType.AfterRemove Then
            UpdateSitesCollection()
        End If
    End Sub

#End Region

#Region "Read Only"

    ''' <summary>
    ''' The base handler runs first, then adding and both menus follow IsReadOnly. Going editable
    ''' clears every lock, while going read-only adds gcService to LockedControls.
    ''' </summary>
    Protected Overrides Sub OnReadOnlyChanged()
        MyBase.OnReadOnlyChanged()
        AllowNew = Not IsReadOnly
        mnuAdd.Enabled = Not IsReadOnly
        mnuUpdate.Enabled = Not IsReadOnly
        If Not IsReadOnly Then LockedControls.RemoveAll() Else LockedControls.Add(gcService, False, False)
    End Sub


#End Region

#Region "Cancel Row"

	''' <summary>
	''' Closing the product grid collapses the split to Panel2 alone, the same state that Load
	''' starts in.
	''' </summary>
	Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles gridProduct.CloseButtonClick
		SplitContainerControl1.PanelVisibility = SplitPanelVisibility.Panel2
	End Sub

	''' <summary>
	''' The Tag holds the row handle put there by gvServiceBand_PopupMenuShowing. Only Yes goes
	''' ahead, so No and Cancel both abort. Only IsCancelled is set; nothing is saved here.
	''' </summary>
	Private Sub CancelRow_ItemClick(sender As Object, e As EventArgs)
		Dim menuItem As DXMenuItem = TryCast(sender, DXMenuItem)
		If menuItem IsNot Nothing AndAlso (menuItem.Tag IsNot Nothing And IsNumeric(menuItem.Tag)) Then
			If XtraMessageBox.Show($"Are you sure you wish to cancel the current item?{Environment.NewLine}{Environment.NewLine}Once saved this cannot be undone, ", "Cancel Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
				Dim callPlan As VendorService = TryCast(gvServiceBand.GetRow(CInt(menuItem.Tag)), VendorService)
				If callPlan IsNot Nothing Then
					callPlan.IsCancelled = True
				End If
			End If
		End If
	End Sub

#End Region

#Region "Delete Row"

	''' <summary>
	''' Works in two modes. When any rows are checked, Cancel aborts everything, Yes removes the
	''' eligible checked rows, and No falls through to delete only the right-clicked row.
	''' </summary>
	Private Sub DeleteRow_ItemClick(sender As Object, e As EventArgs)
		Dim menuItem As DXMenuItem = TryCast(sender, DXMenuItem)
		If menuItem IsNot Nothing Then
			If selectionHelper.SelectedCount > 0 Then
				Dim results As DialogResult = XtraMessageBox.Show($"You have marked multiple items, do you wish to delete all {selectionHelper.SelectedCount} items?", "Delete all marked items", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If results = DialogResult.Cancel Then
					Return
				ElseIf results = DialogResult.Yes Then
					gcService.ShowBusyOverlay(True)
					' Eligible rows are gathered before any removal, so the loop over selection
					' indices runs against an unchanged selection.
					Dim ListToDelete As New List(Of VendorService)
					For i As Integer = 0 To selectionHelper.SelectedCount - 1
						Dim vServie As VendorService = TryCast(selectionHelper.GetSelectedRow(i), VendorService)
						If vServie IsNot Nothing Then
							' Cancelled, submitted and superseded rows are skipped without notice.
							' For example, with 5 rows marked and 2 of them submitted, the prompt
							' says 5 but only 3 are removed.
							If Not vServie.IsCancelled AndAlso Not vServie.IsSubmitted AndAlso Not vServie.IsSuperceded Then
								ListToDelete.Add(vServie)
							End If
						End If
					Next

					For Each callplan In ListToDelete
						' The flag is set before each Remove and stays True once the loop ends, so
						' any later Remove on this collection also runs with it.
						VendorServiceCollection.DeleteObjectOnRemove = True
						VendorServiceCollection.Remove(callplan)
					Next

					' The overlay is shown and hidden only on the bulk path. Exit Sub keeps the
					' single-row branch below from running as well.
					gcService.HideBusyOverlay()
					Exit Sub
				End If
			End If

			' A numeric Tag is a row handle. That row is fetched as a BaseObject and deleted after
			' a Yes, and a row that is not a BaseObject is ignored.
			If menuItem.Tag IsNot Nothing And IsNumeric(menuItem.Tag) Then
				If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
					Dim rowObject As BaseObject = TryCast(gvServiceBand.GetRow(CInt(menuItem.Tag)), BaseObject)
					If rowObject IsNot Nothing Then rowObject.Delete(False)
				End If
			Else
				' A non-numeric Tag equal to "all" deletes the whole Collection through
				' Session.This after confirmation.
				If menuItem.Tag IsNot Nothing AndAlso Not String.IsNullOrEmpty(CStr(menuItem.Tag)) AndAlso menuItem.Tag.ToString() = "all" Then
					If XtraMessageBox.Show("Are you sure you wish to delete ALL contracts?", "Delete All Contracts", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
						Session.This.Delete(Collection)
					End If
				End If
			End If
		End If
	End Sub

#End Region

#Region "Flyout"


	''' <summary>
	''' Each flyout button's Tag is parsed as an integer. Tag 1 applies the editor values to every
	''' checked row, and any other number just closes the panel. A Tag that does not parse leaves
	''' the panel open.
	''' </summary>
	Private Sub FlyoutPanel1_ButtonClick(sender As Object, e As FlyoutPanelButtonClickEventArgs) Handles pnlUpdateOrder.ButtonClick
		Dim btnIndex As Integer
		If Integer.TryParse(CStr(e.Button.Tag), btnIndex) Then
			If btnIndex = 1 Then
				For i As Integer = 0 To selectionHelper.SelectedCount - 1
					Dim vServie As VendorService = TryCast(selectionHelper.GetSelectedRow(i), VendorService)
					If vServie IsNot Nothing Then
						vServie.IsSubmitted = True
						' Empty order and reference editors store String.Empty rather than
						' Nothing.
						vServie.OrderNumber = If(txtOrderNumber.EditValue?.ToString(), String.Empty)
						vServie.ReferenceNumber = If(txtOrderReferenceNumber.EditValue?.ToString(), String.Empty)
						' An empty date editor gives Nothing and clears SubmissionDate. DirectCast
						' throws if EditValue holds anything other than a Date.
						vServie.SubmissionDate = DirectCast(dteOrderSubmissionDate.EditValue, Date?)
					End If
				Next
				' The checks are cleared after applying, so the next bulk action starts from an
				' empty selection.
				selectionHelper.ClearSelection()
			End If
			pnlUpdateOrder.HidePopup()
		End If
	End Sub

	Private Sub FlyoutPanel1_Shown(sender As Object, e As FlyoutPanelEventArgs)
	End Sub

#End Region

#Region "Mouse Click Belnorex Grid"

	''' <summary>
	''' A left double-click on a data row passes that row's handle to BelnorexMasterRow. It returns
	''' early when the view has no focused row object.
	''' </summary>
	Private Sub gcService_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles gcService.MouseDoubleClick
		If e.Button = MouseButtons.Left Then
			Dim gridView As GridView = DirectCast(gcService.FocusedView, GridView)
			Dim hInfo As GridHitInfo = gridView.CalcHitInfo(e.Location)
			If hInfo.InRow AndAlso gridView.IsDataRow(hInfo.RowHandle) Then
				If gridView.GetFocusedRow() Is Nothing Then Return
				gridView.BelnorexMasterRow(hInfo.RowHandle)
			End If
		End If
	End Sub

#End Region

#Region "Master Context Menu"

	''' <summary>
	''' Row items appear only when the control is editable, gvServiceBand is the main view, and the
	''' right-click is on a data row. Submitted rows get Cancel, the others get Delete, and both
	''' carry the row handle in Tag.
	''' </summary>
	Private Sub gvServiceBand_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles gvServiceBand.PopupMenuShowing
		If Not Me.IsReadOnly AndAlso gcService.MainView Is gvServiceBand AndAlso e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso gvServiceBand.IsDataRow(e.HitInfo.RowHandle) Then
			Dim vService As VendorService = DirectCast(gvServiceBand.GetRow(e.HitInfo.RowHandle), VendorService)
			If vService IsNot Nothing Then
				If vService.IsSubmitted Then
					e.Menu.Items.Add(New DXMenuItem("Cancel", AddressOf CancelRow_ItemClick, Resources.Images.Delete16) With {.Tag = e.HitInfo.RowHandle})
				Else
					e.Menu.Items.Add(New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Resources.Images.Delete16) With {.Tag = e.HitInfo.RowHandle})
				End If
				' The lambdas capture vService, so each item acts on the right-clicked row even if
				' focus moves before the click.
				e.Menu.Items.Add(New DXMenuItem("Simple Edit", Sub(o, a) DisplayEditForm(vService)))
				' The commission split items and Change Product need Modify permission on vendor
				' service commissions. Each split item appears only when its matching product is
				' set.
				If Allowed(Security.SecuritySystem.Structure.VendorServiceCommission.Access.Modify) Then
					If vService.Product IsNot Nothing Then
						e.Menu.Items.Add(New DXMenuItem("Split Service Commission", Sub(o, a) ShowSaleCommissionForm(vService, vService.Product, SaleCommissionType.Standard)))
					End If
					If vService.BonusProduct IsNot Nothing Then
						e.Menu.Items.Add(New DXMenuItem("Split Bonus Commission", Sub(o, a) ShowSaleCommissionForm(vService, vService.BonusProduct, SaleCommissionType.Bonus)))
					End If
					If vService.InstallationProduct IsNot Nothing Then
						e.Menu.Items.Add(New DXMenuItem("Split Installation Commission", Sub(o, a) ShowSaleCommissionForm(vService, vService.InstallationProduct, SaleCommissionType.Installation)))
					End If
					e.Menu.Items.Add(New DXMenuItem("Change Product", Sub(o, a) ChangeProduct(vService)))
				End If
				e.Menu.Items.Add(New DXMenuItem("Update Commissions", Sub(o, a) SaleUtils.RecalculateSaleVendorCommission(vService)))

				e.Menu.Items.Add(New DXMenuItem("Update Multiplier", Sub(o, a) UpdateVendorMultiplier(vService)))
				' Set Commission Amount is offered only for manual-commission rows that are not
				' yet ready for processing.
				If vService.IsManualCommission And Not vService.IsReadyForProcessing Then
					e.Menu.Items.Add(New DXMenuItem("Set Commission Amount", Sub(o, a) SetManualCommissionAmount(vService)))
				End If
			End If
		End If

	End Sub

#End Region

#Region "Grid Editor"

	''' <summary>
	''' Nothing runs in the designer. The layout is saved with the selection check column taken out,
	''' so DefaultView never includes it, and the column is then added back.
	''' </summary>
	Private Sub BelnorexGridVendorService_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		If Not DesignMode Then
			SplitContainerControl1.PanelVisibility = SplitPanelVisibility.Panel2
			Using ms = New MemoryStream()
				selectionHelper.RemoveCheckColumn()
				gvServiceBand.SaveLayoutToStream(ms, GridViewCustomisationInfo.GetLayoutOptions(gvServiceBand))
				DefaultView = ms.AsString()
				selectionHelper.AddCheckColumn()
			End Using

			' The customisation key joins the parent form name and the control name. With no
			' parent form, the Nothing concatenates as empty and the key is just Name.
			GridCustomisation.Attach(GetType(VendorService), ParentForm?.Name & Name, gvServiceBand, mnuAddColumn, Nothing, mnuViews, Nothing)
			AddHandler GridCustomisation.LoadDefaultView, AddressOf GridCustomisation_LoadDefaultView
			AddHandler GridCustomisation.ViewChanged, Sub(o, a)
														  ' On each view change, the selected-row back colour
														  ' is set again from the skin's Highlight colour with
														  ' alpha 220.
														  gvServiceBand.Appearance.SelectedRow.BackColor = Color.FromArgb(220, CommonSkins.GetSkin(gcService.LookAndFeel).Colors.GetColor("Highlight"))
													  End Sub

			' The returned task is not awaited, so Load carries on before the user's view has
			' finished loading.
			GridCustomisation.LoadUserDefaultView().DoNotAwait()

			' Each contract type uses its display text as its key, so the value stored is the same
			' text that is shown.
			Dim contractTypes As New KeyValueList(Of String)
			contractTypes.Add("New", "New")
			contractTypes.Add("Recontract", "Recontract")
			contractTypes.Add("Recontract outside terms", "Recontract outside terms")
			contractTypes.Add("Casual", "Casual")

			' The band view is made editable before the lookup editor is set up with the contract
			' types.
			gvServiceBand.OptionsBehavior.Editable = True
			XUtils.LookupEditSetupProvider.SetupLookupEditKeyValue(contractTypes, rluContractType, False)

		End If
	End Sub

#End Region


End Class
