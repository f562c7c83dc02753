' Edits a collection of SaleFee objects in a grid. On load it sets up the category lookup and
' binds each column to a fee field, with the four result-amount columns summed in the footer. The
' read-only state turns editing and the bottom new-item row on or off together. Right-clicking a
' data row adds a Delete item that carries that row's handle in its Tag, and clicking it deletes
' that fee after confirmation.
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi
Imports Belnorex.xUtils

Public Class BelnorexGridSaleFee
    Inherits BaseDetailCollectionControl

    ''' <summary>
    ''' Typed view of the base Collection; the cast only holds while the bound collection is an
    ''' XPCollection of SaleFee.
    ''' </summary>
    Public ReadOnly Property FeeCollection As DevExpress.Xpo.XPCollection(Of SaleFee)
        Get
            Return CType(Collection, DevExpress.Xpo.XPCollection(Of SaleFee))
        End Get
    End Property
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
    End Sub
    Private Sub BMSSaleFeeGrid_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetupLookupEdit(Of SaleFeeCategory)(luFeeCategory, Nothing, False, False)

        colFeeCategory.Bind(SaleFee.Fields.Category, BindType.Key)
        colContract.Bind(SaleFee.Fields.IsContractFee, BindType.Normal)
        colInstall.Bind(SaleFee.Fields.IsInstallFee, BindType.Normal)
        colEquipment.Bind(SaleFee.Fields.IsEquipmentFee, BindType.Normal)
        colAmount.Bind(SaleFee.Fields.AppliedAmount, BindType.Normal)
        colPercent.Bind(SaleFee.Fields.AppliedPercent, BindType.Normal)

        ' Sum summaries give a footer total for each result column across all fee rows.
        colEquipmentResultAmount.Bind(SaleFee.Fields.EquipmentAmount, DevExpress.Data.SummaryItemType.Sum, BindType.Normal)
        colInstallResultAmount.Bind(SaleFee.Fields.InstallAmount, DevExpress.Data.SummaryItemType.Sum, BindType.Normal)
        colContractResultAmount.Bind(SaleFee.Fields.ContractAmount, DevExpress.Data.SummaryItemType.Sum, BindType.Normal)
        colResultTotalAmount.Bind(SaleFee.Fields.TotalAmount, DevExpress.Data.SummaryItemType.Sum, BindType.Normal)
    End Sub

    Private Sub DeleteRow_ItemClick(sender As Object, e As EventArgs)

        If Not IsReadOnly Then
            Dim item = TryCast(sender, DXMenuItem)
            ' Tag is the row handle stored by the popup handler, and the numeric check guards the
            ' CInt below.
            If item IsNot Nothing AndAlso item.Tag IsNot Nothing And IsNumeric(item.Tag) Then
                ' Only Yes deletes; No and Cancel both keep the row.
                If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    TryCast(grdvFee.GetRow(CInt(item.Tag)), SaleFee).Delete(False)
                End If
            End If
        End If
    End Sub


    Private Sub BelnorexGridSaleFee_ReadOnlyChanged() Handles Me.ReadOnlyChanged
        ' With read-only set, the new-item row is removed as well, so no fee can be added, edited
        ' or deleted.
        grdvFee.OptionsBehavior.Editable = Not IsReadOnly
        grdvFee.OptionsView.NewItemRowPosition = If(IsReadOnly, NewItemRowPosition.None, NewItemRowPosition.Bottom)
    End Sub

    Private Sub grdvFee_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles grdvFee.PopupMenuShowing
        If e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow Then
            ' IsDataRow skips group rows and the new-item row, which have no SaleFee to delete.
            If grdvFee.IsDataRow(e.HitInfo.RowHandle) Then
                Dim deleteItem = New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Images.Delete16)
                deleteItem.Tag = e.HitInfo.RowHandle
                DirectCast(e.Menu, DXSubMenuItem).Items.Add(deleteItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands grdFee to the base class as its data source control.
    ''' </summary>
    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return grdFee
        End Get
    End Property
End Class
