' Designer-generated partial declaration of a material grid control built on a detail-collection
' base control. It declares the banded grid views, their columns and bands, repository editors,
' toolbar items, a layout group and item, and a part editor. Because the fields are WithEvents,
' handlers elsewhere in the class can attach to them with Handles clauses. Private fields hold
' per-instance state, plus one flag shared by every instance. Dispose releases the designer's
' component container before handing off to the base control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BelnorexGridMaterial
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Main banded view for the material rows; the column fields below are the columns it can show.
    ''' </summary>
    Friend WithEvents grdvMaterial As Belnorex.BelnorexBandedGridView
    Friend WithEvents colPart As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantity As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colUnitCost As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colInventoryUnitCost As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colVendor As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colMarkup As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colUnitSellPrice As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colTotalSellPrice As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colTotalGrossProfit As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colIsLocked As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedOn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colComment As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colPurchaseOrder As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    ''' <summary>
    ''' A second banded view of the same custom type, kept apart from the main view.
    ''' </summary>
    Friend WithEvents BmsBandedGridView1 As Belnorex.BelnorexBandedGridView
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents mnuAddPO As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnAddOrderTransaction As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAddOrderStock As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colTotalCostPrice As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantityOrdered As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantityBackOrdered As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantityArrived As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantityAllocated As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantityStock As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents btnShowOrdering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colLink As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colPOEtaComment As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantityArrivedDetail As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    ''' <summary>
    ''' Bands group the banded columns under shared headers; the ordering and detail bands are
    ''' declared separately from the first band.
    ''' </summary>
    Friend WithEvents gridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bandOrdering As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bandDetail As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents btnAutoBelnorex As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents rbtnLink As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents ff As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents rbtnePart As Belnorex.xUi.RepositoryItemPartEdit
    Friend WithEvents RepositoryItemPartEdit1 As Belnorex.xUi.RepositoryItemPartEdit
    Friend WithEvents btnePart As Belnorex.xUi.PartEdit
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' Holds one Material object for the control; nothing in this file sets or reads it.
    ''' </summary>
    Private _newMaterial As Belnorex.Data.Objects.Material
    ''' <summary>
    ''' Mode value typed by an enum nested in this class.
    ''' </summary>
    Private fMode As BelnorexGridMaterial.GridMaterialModeEnum
    Private Security As Belnorex.Security.MaterialSecurityGroup
    Private SelectingPart As Boolean
    ''' <summary>
    ''' Shared, so one value is seen by all instances of the grid, unlike the per-instance fields
    ''' above.
    ''' </summary>
    Private Shared _AutoBelnorexGroup As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose, when disposing is True. The
        ' Nothing check covers a designer that created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base control is always disposed, whether disposing is True or False, so its own
        ' resources are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

End Class
