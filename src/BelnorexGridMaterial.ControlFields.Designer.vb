Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports Belnorex.xUi

Partial Class BelnorexGridMaterial
    Inherits BaseDetailCollectionControl

    Friend WithEvents repoGrid As PersistentRepository
    Friend WithEvents rluVendor As RepositoryItemLookUpEdit
    Friend WithEvents calcUnit As RepositoryItemCalcEdit
    Friend WithEvents rluStatus As RepositoryItemLookUpEdit
    Friend WithEvents BarManager1 As BarManager
    Friend WithEvents barDockControlTop As BarDockControl
    Friend WithEvents barDockControlBottom As BarDockControl
    Friend WithEvents barDockControlLeft As BarDockControl
    Friend WithEvents barDockControlRight As BarDockControl
    Friend WithEvents rbtneRemove As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rbtneAccept As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rbtneCancel As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents panAdd As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents layoutAddMaterial As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents txtDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtQuantity As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents luVendor As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents txtComment As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtTotalSell As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtUnitSell As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTotalCost As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtUnitCost As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents chkSaveAndNew As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents mnuBatchCommands As DevExpress.XtraBars.BarSubItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents rspeMarkup As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents miMarkup As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rtxtMarkup As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents miSalePrice As DevExpress.XtraBars.BarEditItem
    Friend WithEvents rtxtSalePrice As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents grdMaterial As BelnorexGridControl
End Class
