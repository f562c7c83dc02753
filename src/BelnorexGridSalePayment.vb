' Edits a sale's payments in a grid hosted by a detail collection control. When the bound
' collection changes, the columns are bound to payment fields. The read-only state drives
' AllowNew, which shows or hides both the new-item row and the navigator's Append button.
' Right-clicking a data row in an editable grid adds a Delete item whose Tag carries that row's
' handle. Confirming the prompt deletes the object in that row. The new-item row is tinted green,
' with a stronger tint while it has focus.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports Belnorex.Extensions

Public Class BelnorexGridSalePayment
    Inherits xUi.BaseDetailCollectionControl
    Private _lastPaymentDate As DateTime = DateTime.Now
    Private _reconciliationMode As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub SetupColumns()
        colDate.Bind(Data.Objects.SalePayment.Fields.PaymentDate, xUtils.BindType.Normal)
        colComment.Bind(Data.Objects.SalePayment.Fields.Comment, xUtils.BindType.Normal)
        ' Unlike the other columns, this one binds through a criteria operand that names the
        ' property by string rather than through a Fields member.
        colAmountInc.Bind(New OperandProperty("AmountIncGST"), Nothing, xUtils.BindType.Normal)
        colAmount.Bind(Data.Objects.SalePayment.Fields.Amount, Nothing, xUtils.BindType.Normal)
    End Sub
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        ' Columns are bound only once a payment collection is present.
        If PaymentCollection IsNot Nothing Then
            SetupColumns()
        End If
    End Sub
    Protected Overrides Sub OnReadOnlyChanged()
        MyBase.OnReadOnlyChanged()
        ' Assigning through the property reapplies the grid options, so the append row disappears
        ' as soon as the control becomes read-only.
        AllowNew = Not IsReadOnly
    End Sub


    Private Sub DeleteRow_ItemClick(sender As Object, e As EventArgs)
        Dim op As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        If op IsNot Nothing Then
            ' The Tag holds the row handle captured when the menu opened, so the delete targets
            ' the right-clicked row even if focus has moved since.
            If op.Tag IsNot Nothing And IsNumeric(op.Tag) Then
                ' Only Yes proceeds; No and Cancel both leave the row untouched.
                If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim xpObject As Data.Objects.BaseObject = TryCast(gvPayment.GetRow(CInt(op.Tag)), Data.Objects.BaseObject)
                    ' Rows whose object is not a BaseObject are skipped.
                    If xpObject IsNot Nothing Then
                        xpObject.Delete(False)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub BelnorexGridSalePayment_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub gvPayment_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles gvPayment.PopupMenuShowing
        Dim ro As Boolean = IsReadOnly
        ' The item is offered only when the grid is editable, the menu is a row menu, the click
        ' hit a row, and that row is a data row. Group rows and the new-item row fail the
        ' IsDataRow check.
        If Not ro AndAlso e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso gvPayment.IsDataRow(e.HitInfo.RowHandle) Then e.Menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Resources.Images.Delete16) With {.Tag = e.HitInfo.RowHandle})
    End Sub

    Private Sub grdvCallplan_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles gvPayment.RowCellStyle
        ' Only the append row is restyled; the other rows keep their default appearance.
        If e.RowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle Then
            If gvPayment.FocusedRowHandle = e.RowHandle Then
                ' While focused, the append row gets an opaque green. Otherwise it gets a paler,
                ' slightly translucent green.
                e.Appearance.BackColor = Color.FromArgb(212, 251, 211)
            Else
                e.Appearance.BackColor = Color.FromArgb(255, 245, 251, 245)
            End If
            e.Appearance.Options.UseBackColor = True
        End If
    End Sub

    Private Sub OpenCallplan(Callplan As Data.Objects.CallPlan)
        xUi.DefaultFormHandler.Handler.OpenNestedDetailForm(DirectCast(gvPayment.GetFocusedRow, Data.Objects.CallPlan), ParentForm)
    End Sub

    Private fAllowNew As Boolean = True
    Public Property AllowNew() As Boolean
        Get
            Return fAllowNew
        End Get
        Set(ByVal value As Boolean)
            ' The field is stored first because the lines below read it back through the getter.
            fAllowNew = value
            If AllowNew Then
                gvPayment.OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
            Else
                gvPayment.OptionsView.NewItemRowPosition = NewItemRowPosition.None
            End If
            ' The navigator's Append button follows the same flag, so there are not two different
            ' ways to add rows.
            gcPayment.EmbeddedNavigator.Buttons.Append.Visible = AllowNew
        End Set
    End Property

    Public ReadOnly Property PaymentCollection As DevExpress.Xpo.XPCollection(Of Data.Objects.SalePayment)
        Get
            ' DirectCast lets Nothing pass through but throws if the collection is of a different
            ' type.
            Return DirectCast(Collection, DevExpress.Xpo.XPCollection(Of Data.Objects.SalePayment))
        End Get
    End Property
    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return gcPayment
        End Get
    End Property
End Class
