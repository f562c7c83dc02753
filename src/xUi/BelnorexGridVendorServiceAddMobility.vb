' Builds an editor for mobility vendor services: plan, device, ARO and MRO products are picked
' from lookups that are filled by XPO views, and the chosen values are bound to the current
' VendorService. The base class drives the sequence through its overridden hooks: a service change
' rebinds the editors, showing the form starts the lookup loads and sets the group header buttons,
' and saving runs validation. The plan list depends on the chosen plan family and reloads when
' that family changes. Collapsible layout groups with checkable header buttons show or hide the
' optional sections, and the host form is resized to fit after each change.
Imports System.Runtime.CompilerServices
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.xForms
Imports Belnorex.xUtils
Imports Belnorex.xWinforms

Namespace xUi
Public Class BelnorexGridVendorServiceAddMobility
	Inherits BelnorexGridVendorServiceAddBase

	''' <summary>
	''' One customisation helper drives the columns of each searchable lookup's popup grid, and the
	''' plan and device grids keep separate layout keys.
	''' </summary>
	Private gridDeviceCustomisation As New GridCustomisationHelper
	Private gridPlanCustomisation As New GridCustomisationHelper

	Public Sub New()
		MyBase.new

		' This call is required by the designer.
		InitializeComponent()
		' The plan popup lists each product's title and commission, with its description shown as
		' a preview line under the row, while ValueMember makes the editor's value the product ID.
		gridPlanCustomisation.Attach(GetType(VendorServiceProduct), "BelnorexGridVendorServiceAddMobility", sluPlan.Properties.View, Nothing, Nothing, Nothing, Nothing)
		gridPlanCustomisation.AddColumn(VendorServiceProduct.Fields.Title, False, BindType.Normal, Nothing).Width = 400
		gridPlanCustomisation.AddColumn(VendorServiceProduct.Fields.TotalBaseSaleCommission, False, BindType.Normal, Nothing).Width = 100
		gridPlanCustomisation.AddColumn(VendorServiceProduct.Fields.TotalBaseSaleCommission, False, BindType.Normal, Nothing).Width = 100
		sluPlan.Properties.View.PreviewFieldName = VendorServiceProduct.Fields.Description.PropertyName
		sluPlan.Properties.View.OptionsView.ShowPreview = True
		sluPlan.Properties.View.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.False
		sluPlan.Properties.DisplayMember = VendorServiceProduct.Fields.Title.PropertyName
		sluPlan.Properties.ValueMember = VendorServiceProduct.Fields.ID.PropertyName

		' The device popup follows the plan setup but with a separate layout key and only a title
		' and commission column.
		gridDeviceCustomisation.Attach(GetType(VendorServiceProduct), "BelnorexGridViewServiceAddMobilityDevice", sluDevice.Properties.View, Nothing, Nothing, Nothing, Nothing)
		gridDeviceCustomisation.AddColumn(VendorServiceProduct.Fields.Title, False, BindType.Normal, Nothing).Width = 400
		gridDeviceCustomisation.AddColumn(VendorServiceProduct.Fields.TotalBaseSaleCommission, False, BindType.Normal, Nothing).Width = 100
		sluDevice.Properties.View.PreviewFieldName = VendorServiceProduct.Fields.Description.PropertyName
		sluDevice.Properties.DisplayMember = VendorServiceProduct.Fields.Title.PropertyName
		sluDevice.Properties.ValueMember = VendorServiceProduct.Fields.ID.PropertyName

		luPlanFamily.Properties.DisplayMember = VendorServiceProductDescriptor.Fields.Description.PropertyName
		luPlanFamily.Properties.ValueMember = VendorServiceProductDescriptor.Fields.ID.PropertyName

		luARO.Properties.DisplayMember = VendorServiceProduct.Fields.Title.PropertyName
		luARO.Properties.ValueMember = VendorServiceProduct.Fields.ID.PropertyName
		luARO.Properties.Columns.Add(New LookUpColumnInfo("Title", "Title"))
		luMRO.Properties.DisplayMember = VendorServiceProduct.Fields.Title.PropertyName
		luMRO.Properties.ValueMember = VendorServiceProduct.Fields.ID.PropertyName
		luMRO.Properties.Columns.Add(New LookUpColumnInfo("Title", "Title"))

		' The optional sections start collapsed, and AutoSize lets PreferredSize track them as the
		' header buttons expand or collapse them.
		lcgMobileDevice.Expanded = False
		lcgMRO.Expanded = False
		lcgPlan.Expanded = False
		Me.AutoSize = True
	End Sub

	''' <summary>
	''' Every service change rebinds all editors, so the form always edits whichever object
	''' CurrentService now holds.
	''' </summary>
	Protected Overrides Sub OnCurrentServiceChanged()
		MyBase.OnCurrentServiceChanged()
		BindService()
	End Sub
	Protected Overrides Sub OnAfterShowForm()
		MyBase.OnAfterShowForm()
		gridPlanCustomisation.SetParentForm(CurrentDisplayForm)
	End Sub
	Protected Sub BindService()

		' Product fields use BindType.Key, so the lookup's ID value is bound to the product
		' reference on the service, matching the ValueMember set in the constructor.
		sluPlan.Bind(CurrentService, VendorService.Fields.Product, BindType.Key, Nothing)
		txtServiceNumber.Bind(CurrentService, VendorService.Fields.ServiceNumber, BindType.Normal, Nothing)
		optOrderType.Bind(CurrentService, VendorService.Fields.ContractType, BindType.Normal, Nothing)
		chkSubmitted.Bind(CurrentService, VendorService.Fields.IsSubmitted, BindType.Normal, Nothing)
		dteSubmitted.Bind(CurrentService, VendorService.Fields.SubmissionDate, BindType.Normal, Nothing)
		txtOrderRef.Bind(CurrentService, VendorService.Fields.ReferenceNumber, BindType.Normal, Nothing)
		txtDeviceCost.Bind(CurrentService, VendorService.Fields.DeviceProductCost, BindType.Normal, Nothing)
		txtDeviceRRP.Bind(CurrentService, VendorService.Fields.DeviceProductSell, BindType.Normal, Nothing)
		sluDevice.Bind(CurrentService, VendorService.Fields.DeviceProduct, BindType.Key, Nothing)
		luARO.Bind(CurrentService, VendorService.Fields.AroProduct, BindType.Key, Nothing)
		luMRO.Bind(CurrentService, VendorService.Fields.MroProduct, BindType.Key, Nothing)
		txtSerial.Bind(CurrentService, VendorService.Fields.ProposedSerialNumber, BindType.Normal, Nothing)

		' Focus goes to the service number first, since it is the one field every save needs.
		LayoutControl1.Focus()
		LayoutControl1.FocusHelper.FocusElement(txtServiceNumber, False)
	End Sub
	Protected Overrides Sub OnBeforeShowForm()
		MyBase.OnBeforeShowForm()

		' The loads are started but not awaited, so the form opens at once and each lookup fills
		' when its query ends.
		LoadFamiliesAsync.DoNotAwait
		LoadMROsAsync.DoNotAwait
		LoadAROsAsync.DoNotAwait
		LoadDevicesAsync.DoNotAwait

		' Header buttons are set to match the data: a group is marked checked only when its
		' products are set, and the plan family lookup is preset from the current plan's
		' descriptor.
		If CurrentService.Product Is Nothing Then
			luPlanFamily.EditValue = Nothing
			lcgPlan.CustomHeaderButtons(0).Properties.Checked = False
		Else
			luPlanFamily.EditValue = CurrentService.Product.Descriptor.ID
			lcgPlan.CustomHeaderButtons(0).Properties.Checked = True
		End If
		' The MRO section counts as filled only when both the MRO and the ARO products are set.
		If CurrentService?.MroProduct Is Nothing Or CurrentService?.AroProduct Is Nothing Then
			lcgMRO.CustomHeaderButtons(0).Properties.Checked = False
		Else
			lcgMRO.CustomHeaderButtons(0).Properties.Checked = True
		End If
		If CurrentService?.DeviceProduct Is Nothing Then
			lcgMobileDevice.CustomHeaderButtons(0).Properties.Checked = False
		Else
			lcgMobileDevice.CustomHeaderButtons(0).Properties.Checked = True
		End If

	End Sub
	Protected Overrides Sub SetupNewVendorService(ByVal wasSaveAndNew As Boolean)

		' These locals carry the previous entry's values across the base call, which sets up the
		' new service.
		Dim product As VendorServiceProduct = Nothing
		Dim proposedProduct As VendorServiceProduct = Nothing
		Dim passedARO As VendorServiceProduct = Nothing
		Dim deviceProduct As VendorServiceProduct = Nothing
		Dim submissionNumber As String = Nothing
		Dim submissionDate As Date? = Nothing
		Dim contractType As String = Nothing
		Dim submitted As Boolean = False
		Dim deviceCost As Decimal = 0
		Dim deviceSell As Decimal = 0

		' On save-and-new the plan, device, ARO, MRO, submission and contract details are kept,
		' but the service number and proposed serial are not, so each new entry needs its own.
		If wasSaveAndNew Then

			contractType = CurrentService.ContractType
			product = CurrentService.Product
			proposedProduct = CurrentService.MroProduct
			passedARO = CurrentService.AroProduct
			deviceProduct = CurrentService.DeviceProduct
			submissionNumber = CurrentService.ReferenceNumber
			submissionDate = CurrentService.SubmissionDate
			submitted = CurrentService.IsSubmitted
			deviceProduct = CurrentService.DeviceProduct
			deviceCost = CurrentService.DeviceProductCost
			deviceSell = CurrentService.DeviceProductSell

		End If

		MyBase.SetupNewVendorService(wasSaveAndNew)
		' The service type is set after the base setup so that every new service from this editor
		' is marked as mobile.
		CurrentService.ServiceType = VendorServiceTypeEnum.Mobile
		If wasSaveAndNew Then
			CurrentService.Product = product
			CurrentService.MroProduct = proposedProduct
			CurrentService.AroProduct = passedARO
			CurrentService.ReferenceNumber = submissionNumber
			CurrentService.SubmissionDate = submissionDate
			CurrentService.IsSubmitted = submitted
			CurrentService.ContractType = contractType
			CurrentService.DeviceProduct = deviceProduct
			CurrentService.DeviceProductCost = deviceCost
			CurrentService.DeviceProductSell = deviceSell

		Else
			' On a fresh start the family lookup is cleared so that no family from an earlier
			' service is shown.
			luPlanFamily.EditValue = Nothing
		End If

	End Sub
	Protected Overrides Sub OnNewVendorService()
		MyBase.OnNewVendorService()
	End Sub
	''' <summary>
	''' Every check runs even after one fails, so all error markers appear together, and the base
	''' result is folded into the same flag.
	''' </summary>
	Protected Overrides Function OnValidateService() As Boolean

		Dim valid As Boolean = True

		' Clearing first removes markers left by an earlier failed save.
		baseErrorProvider.ClearErrors()
		valid = MyBase.OnValidateService()
		' A serial number is needed only when a device is chosen; with no device, an empty serial
		' passes.
		If CurrentService.DeviceProduct IsNot Nothing AndAlso String.IsNullOrEmpty(CurrentService.ProposedSerialNumber) Then
			baseErrorProvider.SetError(txtSerial, "Require serial number")
			valid = False
		End If
		If String.IsNullOrEmpty(CurrentService.ServiceNumber) Then
			baseErrorProvider.SetError(txtServiceNumber, "Require service number")
			valid = False
		End If

		Return valid

	End Function
	''' <summary>
	''' Checking a header button expands its group and loads that section's lookups; the plan group
	''' loads nothing here because plans load when a family is picked.
	''' </summary>
	Private Sub lcg_CustomButtonChecked(ByVal sender As Object, ByVal e As BaseButtonEventArgs) Handles lcgPlan.CustomButtonChecked,
																											lcgMRO.CustomButtonChecked,
																											lcgMobileDevice.CustomButtonChecked
		If e.Button.Properties.Visible Then
			CType(sender, LayoutControlGroup).Expanded = True
			If sender Is lcgMobileDevice Then LoadDevicesAsync.DoNotAwait
			If sender Is lcgMRO Then
				LoadAROsAsync.DoNotAwait
				LoadMROsAsync.DoNotAwait
			End If
			' The form is resized to the control's new preferred size and recentred over its
			' parent, so expanding a group does not push the form off its place.
			CurrentDisplayForm.ClientSize = PreferredSize
			CurrentDisplayForm.CenterForm(CurrentParentForm)
		End If
	End Sub
	Private Sub lcgPlan_CustomButtonUnchecked(ByVal sender As Object, ByVal e As BaseButtonEventArgs) Handles lcgPlan.CustomButtonUnchecked,
																									  lcgMRO.CustomButtonUnchecked,
																									  lcgMobileDevice.CustomButtonUnchecked
		' Unchecking collapses the group and shrinks and recentres the form the same way.
		If e.Button.Properties.Visible Then
			CType(sender, LayoutControlGroup).Expanded = False
			CurrentDisplayForm.ClientSize = PreferredSize
			CurrentDisplayForm.CenterForm(CurrentParentForm)
		End If
	End Sub
	Private Sub luPlanFamily_Closed(ByVal sender As Object, ByVal e As ClosedEventArgs) Handles luPlanFamily.Closed
		' Only a normal close, where the user accepts a value, can change the plan list. For
		' example, with a plan under family 5, choosing family 7 clears the plan and reloads plans
		' for family 7, while choosing 5 again changes nothing.
		If e.CloseMode = PopupCloseMode.Normal Then
			' The ID comparison runs only when a family is selected and the current plan has a
			' descriptor.
			If luPlanFamily.EditValue IsNot Nothing AndAlso (CurrentService.Product?.Descriptor Is Nothing OrElse CurrentService.Product.Descriptor.ID <> luPlanFamily.EditValue) Then
				sluPlan.EditValue = Nothing
				LoadPlansAsync.DoNotAwait
			End If
		End If
	End Sub

	Private Sub txtServiceNumber_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtServiceNumber.KeyUp
		' Ctrl+Enter in the service number box saves and opens a new entry; Enter and Return are
		' the same key code in WinForms.
		If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return) And Control.ModifierKeys.HasFlag(Keys.Control) Then
			SaveAndNew()
		End If
	End Sub

	''' <summary>
	''' Each view is kept in a field and replaced on every load, and its TargetCollection is what
	''' the matching lookup is bound to.
	''' </summary>
	Dim viewMROs As XPView
	Dim viewAROs As xpview
	Dim viewDevices As XPView
	Dim viewFamilies As XPView
	Dim viewPlans As XPView


	Public Async Function LoadAROsAsync() As Task
		' ARO products are those whose IsAro flag is true.
		viewAROs = ProductView(New BinaryOperator(VendorServiceProduct.Fields.IsAro, New OperandValue(True), BinaryOperatorType.Equal))
		' Reading Count inside Task.Run makes the view fetch its rows on a worker thread, so the
		' later bind on the UI thread finds the data already loaded.
		Await Task.Run(Sub()

						   Dim loadedCount As Integer = viewAROs.Count

					   End Sub)
		Await xAPI.Bind(luARO, viewAROs.TargetCollection)
	End Function
	Public Async Function LoadDevicesAsync() As Task
		' Device products are those whose IsDevice flag is true; the view is loaded in the
		' background before being bound to the device lookup.
		viewDevices = ProductView(New BinaryOperator(VendorServiceProduct.Fields.IsDevice, New OperandValue(True), BinaryOperatorType.Equal))
		Await Task.Run(Sub()
						   Dim loadedCount As Integer = viewDevices.Count
					   End Sub)
		Await xAPI.Bind(sluDevice, viewDevices.TargetCollection)
	End Function
	Public Async Function LoadFamiliesAsync() As Task
		' Families are descriptors of the mobility service type, and only their ID and Description
		' are fetched, which are the two members the family lookup uses.
		viewFamilies = New XPView(fSession.This, GetType(VendorServiceProductDescriptor), "ID;Description", New BinaryOperator(VendorServiceProductDescriptor.Fields.ServiceType, New OperandValue(VendorServiceTypeEnum.Mobility), BinaryOperatorType.Equal))
		Await Task.Run(Sub()

						   Dim loadedCount As Integer = viewFamilies.Count

					   End Sub)
		Await xAPI.Bind(luPlanFamily, viewFamilies.TargetCollection)
	End Function
	Public Async Function LoadMROsAsync() As Task
		' MRO products are those whose IsMro flag is true, loaded and bound the same way as the
		' ARO list.
		viewMROs = ProductView(New BinaryOperator(VendorServiceProduct.Fields.IsMro, New OperandValue(True), BinaryOperatorType.Equal))
		Await Task.Run(Sub()

						   Dim loadedCount As Integer = viewMROs.Count

					   End Sub)
		Await xAPI.Bind(luMRO, viewMROs.TargetCollection)
	End Function
	Public Async Function LoadPlansAsync() As Task
		' Plans are filtered by the family selected at call time, so this load must follow a
		' family change; with no family chosen, the criteria gets Nothing as the family.
		viewPlans = ProductView(VendorServiceProductQuery.ProductCriteria(VendorServiceTypeEnum.Mobility, luPlanFamily.EditValue, Nothing, Nothing, Nothing, False))
		Await Task.Run(Sub()

						   Dim loadedCount As Integer = viewPlans.Count

					   End Sub)
		Await xAPI.Bind(sluPlan, viewPlans.TargetCollection)
	End Function
End Class
End Namespace
