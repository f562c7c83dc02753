' A modal picker that lists purchase orders in a grid and passes the chosen order back to the
' caller. Callers use the shared SelectPurchaseOrder overloads, which show the single lazily
' created Instance. Double-clicking a data row stores that row's ID in _SelectedPO, sets the
' result to OK and hides the form. LoadData builds a view of five fields, filtered by the two
' toggle buttons, swaps it into the grid and disposes the previous view.
#Region " Imports "

Imports Belnorex.Data
Imports Belnorex.Extensions

#End Region


Namespace xUi
Public Class frmSelectPurchaseOrder

#Region " Methods : Public Shared "

	''' <summary>
	''' Returns -1 on OK and 0 otherwise. The holder is written only on OK, so after a cancel it
	''' keeps whatever value it had.
	''' </summary>
	Public Shared Function SelectPurchaseOrder(ByVal Session As IBelnorexSession, ByRef PurchaseOrderHolder As Integer) As Integer
		Dim ret As Integer
		If Instance.ShowDialog = DialogResult.OK Then
			PurchaseOrderHolder = Instance.SelectedPO

			ret = -1
		Else
			ret = 0
		End If

		Return ret
	End Function

	''' <summary>
	''' On OK this loads the full PurchaseOrder for the selected ID through the given session. After
	''' a cancel the holder is left unchanged.
	''' </summary>
	Public Shared Function SelectPurchaseOrder(ByVal Session As IBelnorexSession, ByRef PurchaseOrderHolder As Data.Objects.PurchaseOrder) As Boolean
		Dim ret As Boolean
		If Instance.ShowDialog = DialogResult.OK Then
			PurchaseOrderHolder = Session.GetObjectByKey(Of Data.Objects.PurchaseOrder)(Instance.SelectedPO)
			ret = True
		Else
			ret = False
		End If

		Return ret
	End Function


	''' <summary>
	''' Any of the three buttons rebuilds the grid query, so the current toggle states take effect.
	''' </summary>
	Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnShowSent.ItemClick, btnShowClosed.ItemClick, BarButtonItem1.ItemClick
		LoadData()
	End Sub

#End Region

#Region " Methods : Private "

	Private Sub frmSelectPurchaseOrder_Load(sender As Object, e As EventArgs) Handles Me.Load
		If Not DesignMode Then
			colID.Bind(Data.Objects.PurchaseOrder.Fields.ID, Belnorex.xUtils.BindType.Normal)
			colCreated.Bind(Data.Objects.PurchaseOrder.Fields.CreatedOn, Belnorex.xUtils.BindType.Normal)
			colCreatedBy.Bind(Data.Objects.PurchaseOrder.Fields.CreatedBy.Fullname, Belnorex.xUtils.BindType.Normal)
			colSupplier.Bind(Data.Objects.PurchaseOrder.Fields.Supplier.Company, Belnorex.xUtils.BindType.Normal)
			colStatus.Bind(Data.Objects.PurchaseOrder.Fields.Status.Title, Belnorex.xUtils.BindType.Normal)
			LoadData()
		End If
	End Sub

	Private Sub grdvPO_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles grdvPO.RowClick
		' Only a double-click selects. The hit test skips clicks that land outside a row or on a
		' row that is not a data row.
		If CType(e, MouseEventArgs).Clicks > 1 Then
			If grdvPO.CalcHitInfo(CType(e, MouseEventArgs).Location).InRow AndAlso grdvPO.IsDataRow(grdvPO.CalcHitInfo(CType(e, MouseEventArgs).Location).RowHandle) Then
				_SelectedPO = CInt(grdvPO.GetFocusedRowCellValue(colID))
				Me.DialogResult = DialogResult.OK
				Me.Hide()
			End If
		End If
	End Sub

	Private Sub LoadData()
		Dim xpo As DevExpress.Xpo.XPView = Session.GetView(Of Data.Objects.PurchaseOrder)(Nothing, False, False, False)

		' Each button that is not pressed adds an AND filter, so with both up only orders that are
		' neither closed nor ordered appear.
		If Not btnShowClosed.Down Then
			xpo.Criteria = xpo.Criteria.AddWith(Data.Objects.PurchaseOrder.Fields.Status.IsClosed = False, DevExpress.Data.Filtering.GroupOperatorType.And)
		End If
		If Not btnShowSent.Down Then
			xpo.Criteria = xpo.Criteria.AddWith(Data.Objects.PurchaseOrder.Fields.Status.IsOrdered = False, DevExpress.Data.Filtering.GroupOperatorType.And)
		End If

		xpo.AddProperty(Data.Objects.PurchaseOrder.Fields.ID)
		xpo.AddProperty(Data.Objects.PurchaseOrder.Fields.Supplier.Company)
		xpo.AddProperty(Data.Objects.PurchaseOrder.Fields.Status.Title)
		xpo.AddProperty(Data.Objects.PurchaseOrder.Fields.CreatedBy.Fullname)
		xpo.AddProperty(Data.Objects.PurchaseOrder.Fields.CreatedOn)

		' The old view is captured before it is replaced and is disposed only after the grid
		' points at the new one.
		Dim xpv As DevExpress.Xpo.XPView = grdPO.DataSource

		grdPO.DataSource = xpo

		If Not xpv Is Nothing Then xpv.Dispose()
	End Sub

#End Region

#Region " Declarations "

	Private Shared fInstance As frmSelectPurchaseOrder
	Private _SelectedPO As Integer

#End Region

#Region " Properties : Public "

	Public ReadOnly Property SelectedPO As Integer
		Get
			Return _SelectedPO
		End Get
	End Property

#End Region

#Region " Properties : Public Shared "

	Public Shared ReadOnly Property Instance As frmSelectPurchaseOrder
		Get
			' The form is created on first access and reused afterwards, so button states and
			' _SelectedPO carry over between calls.
			If fInstance Is Nothing Then
				fInstance = New frmSelectPurchaseOrder()
			End If

			Return fInstance
		End Get
	End Property

#End Region

End Class
End Namespace
