' Shows expense records from the base control's collection in a grid where they can be edited and
' deleted. The constructor binds each column to an expense field. When the collection changes, the
' creator's full name is made displayable for its column. Right-clicking a data row adds a Delete
' item that carries that row's handle. The click handler reads the handle back to find and delete
' the record once the user confirms.
Imports DevExpress.Utils.Menu
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi
Imports Belnorex.xUtils
Public Class BelnorexGridExpense

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        colDate.Bind(Expense.Fields.DateOfExpense, BindType.Normal)
        colSupplier.Bind(Expense.Fields.Code, BindType.Normal)
        colComment.Bind(Expense.Fields.Comment, BindType.Normal)
        colDescription.Bind(Expense.Fields.Description, BindType.Normal)
        colUnitCost.Bind(Expense.Fields.UnitCostPrice, BindType.Normal)
        colUnitSellPrice.Bind(Expense.Fields.UnitSellPrice, BindType.Normal)
        colIsLocked.Bind(Expense.Fields.IsLocked, BindType.Normal)
        ' This column binds a nested path through the creator, which is why OnCollectionChanged
        ' also asks the collection to make this path displayable.
        colCreatedBy.Bind(Expense.Fields.CreatedBy.Fullname, BindType.Normal)
        colCreatedOn.Bind(Expense.Fields.CreatedOn, BindType.Normal)
        colID.Bind(Expense.Fields.ID, BindType.Normal)
        colRef.Bind(Expense.Fields.Reference, BindType.Normal)
    End Sub

    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        ' Skipped when there is no collection, so clearing the data source does not reach the
        ' expense-specific call.
        If ExpenseCollection IsNot Nothing Then
            ExpenseCollection.EnsureDisplayable(Expense.Fields.CreatedBy.Fullname)
        End If
    End Sub

    Private Sub DeleteExpenseRow_ItemClick(sender As Object, e As EventArgs)
        If IsReadOnly Then Exit Sub
        Dim item = TryCast(sender, DXMenuItem)
        ' The tag holds the row handle stored when the menu was built, and only a numeric tag is
        ' used. Only a Yes answer deletes, so No and Cancel both leave the row.
        If item IsNot Nothing AndAlso (item.Tag IsNot Nothing And IsNumeric(item.Tag)) Then
            If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                CType(grdvExpense.GetRow(CInt(item.Tag)), BaseObject).Delete(False)
            End If
        End If
    End Sub

    Private Sub grdvExpense_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles grdvExpense.FocusedRowChanged
    End Sub

    Private Sub grdvMaterial_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles grdvExpense.PopupMenuShowing
        If e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso grdvExpense.IsDataRow(e.HitInfo.RowHandle) Then
            Dim index = e.Menu.Items.Add(New DXMenuItem("Delete", AddressOf DeleteExpenseRow_ItemClick, Images.Delete16))
            ' The handler is shared by every menu, so the handle has to travel on the item itself.
            e.Menu.Items(index).Tag = e.HitInfo.RowHandle
        End If
    End Sub

    Private Sub grdvMaterial_ValidateRow(sender As Object, e As ValidateRowEventArgs) Handles grdvExpense.ValidateRow
        Dim row = TryCast(e.Row, BaseObject)
        ' A row whose object reports errors is marked invalid, so the grid does not accept the
        ' edit.
        If row IsNot Nothing AndAlso row.HasErrors Then
            e.Valid = False
        End If
    End Sub

    Private Sub ReadOnly_Changed() Handles MyBase.ReadOnlyChanged
        grdvExpense.OptionsBehavior.Editable = Not IsReadOnly
        ' In read-only mode editing is off and the new-item row is hidden. Otherwise new expenses
        ' are entered in a row at the top.
        grdvExpense.OptionsView.NewItemRowPosition = If(IsReadOnly, NewItemRowPosition.None, NewItemRowPosition.Top)
    End Sub

    Public ReadOnly Property ExpenseCollection As XPCollection(Of Expense)
        Get
            Return CType(Collection, XPCollection(Of Expense))
        End Get
    End Property

    Protected Overrides ReadOnly Property DatasourceControl As GridControl
        Get
            Return grdExpense
        End Get
    End Property

End Class
