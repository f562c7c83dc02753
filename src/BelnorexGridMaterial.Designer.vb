Partial Class BelnorexGridMaterial
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridMaterial))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.repoGrid = New DevExpress.XtraEditors.Repository.PersistentRepository(Me.components)
        Me.rluVendor = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.calcUnit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.rluStatus = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.rbtneRemove = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rbtneAccept = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rbtneCancel = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnShowOrdering = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAutoBelnorex = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuBatchCommands = New DevExpress.XtraBars.BarSubItem()
        Me.miMarkup = New DevExpress.XtraBars.BarEditItem()
        Me.rtxtMarkup = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.miSalePrice = New DevExpress.XtraBars.BarEditItem()
        Me.rtxtSalePrice = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.mnuAddPO = New DevExpress.XtraBars.BarSubItem()
        Me.btnAddOrderTransaction = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAddOrderStock = New DevExpress.XtraBars.BarButtonItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.rspeMarkup = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.panAdd = New DevExpress.XtraEditors.PanelControl()
        Me.layoutAddMaterial = New DevExpress.XtraLayout.LayoutControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.luVendor = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtComment = New DevExpress.XtraEditors.MemoEdit()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.txtTotalSell = New DevExpress.XtraEditors.TextEdit()
        Me.txtUnitSell = New DevExpress.XtraEditors.TextEdit()
        Me.chkSaveAndNew = New DevExpress.XtraEditors.CheckEdit()
        Me.txtTotalCost = New DevExpress.XtraEditors.TextEdit()
        Me.txtUnitCost = New DevExpress.XtraEditors.TextEdit()
        Me.txtDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.txtQuantity = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.grdMaterial = New Belnorex.BelnorexGridControl()
        Me.grdvMaterial = New Belnorex.BelnorexBandedGridView()
        Me.gridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bandOrdering = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colQuantityBackOrdered = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colQuantityArrivedDetail = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colQuantityOrdered = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colQuantityStock = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colLink = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rbtnLink = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colPurchaseOrder = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colPOEtaComment = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.bandDetail = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colQuantityAllocated = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colQuantity = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colPart = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colUnitCost = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colInventoryUnitCost = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colMarkup = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colUnitSellPrice = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colTotalCostPrice = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colTotalSellPrice = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colTotalGrossProfit = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colIsLocked = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedOn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colVendor = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colComment = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colQuantityArrived = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ff = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.BmsBandedGridView1 = New Belnorex.BelnorexBandedGridView()
        Me.btnePart = New Belnorex.xUi.PartEdit()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RepositoryItemPartEdit1 = New Belnorex.xUi.RepositoryItemPartEdit()
        Me.rbtnePart = New Belnorex.xUi.RepositoryItemPartEdit()
        CType(Me.rluVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.calcUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneAccept, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtxtMarkup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtxtSalePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rspeMarkup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panAdd.SuspendLayout()
        CType(Me.layoutAddMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.layoutAddMaterial.SuspendLayout()
        CType(Me.luVendor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalSell.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitSell.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSaveAndNew.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitCost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BmsBandedGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnePart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPartEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnePart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'repoGrid
        '
        Me.repoGrid.Items.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rluVendor, Me.calcUnit, Me.rluStatus, Me.rbtneRemove, Me.rbtneAccept, Me.rbtneCancel, Me.rbtnePart})
        '
        'rluVendor
        '
        Me.rluVendor.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.rluVendor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluVendor.Name = "rluVendor"
        Me.rluVendor.NullText = "You"
        '
        'calcUnit
        '
        Me.calcUnit.AutoHeight = False
        Me.calcUnit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.calcUnit.Name = "calcUnit"
        '
        'rluStatus
        '
        Me.rluStatus.AutoHeight = False
        Me.rluStatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluStatus.Name = "rluStatus"
        Me.rluStatus.NullText = "No Status"
        '
        'rbtneRemove
        '
        Me.rbtneRemove.AutoHeight = False
        Me.rbtneRemove.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtneRemove.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.rbtneRemove.Name = "rbtneRemove"
        Me.rbtneRemove.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'rbtneAccept
        '
        Me.rbtneAccept.AutoHeight = False
        Me.rbtneAccept.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtneAccept.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "", Nothing, Nothing, True)})
        Me.rbtneAccept.Name = "rbtneAccept"
        Me.rbtneAccept.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'rbtneCancel
        '
        Me.rbtneCancel.AutoHeight = False
        Me.rbtneCancel.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtneCancel.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, "", Nothing, Nothing, True)})
        Me.rbtneCancel.Name = "rbtneCancel"
        Me.rbtneCancel.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnAdd, Me.mnuBatchCommands, Me.miMarkup, Me.miSalePrice, Me.mnuAddPO, Me.btnAddOrderTransaction, Me.btnAddOrderStock, Me.btnShowOrdering, Me.btnAutoBelnorex})
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.rspeMarkup, Me.rtxtMarkup, Me.rtxtSalePrice})
        '
        'Bar1
        '
        Me.Bar1.BarName = "MainToolBar"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnShowOrdering), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAutoBelnorex)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "MainToolBar"
        '
        'btnShowOrdering
        '
        Me.btnShowOrdering.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnShowOrdering.Caption = "Show Ordering Details"
        Me.btnShowOrdering.Down = True
        Me.btnShowOrdering.Id = 14
        Me.btnShowOrdering.Name = "btnShowOrdering"
        '
        'btnAutoBelnorex
        '
        Me.btnAutoBelnorex.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnAutoBelnorex.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnAutoBelnorex.Caption = "Auto Belnorex Groups"
        Me.btnAutoBelnorex.Id = 15
        Me.btnAutoBelnorex.Name = "btnAutoBelnorex"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1370, 24)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 416)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1370, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 24)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 392)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1370, 24)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 392)
        '
        'btnAdd
        '
        Me.btnAdd.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnAdd.Caption = "Add Material"
        Me.btnAdd.Id = 2
        Me.btnAdd.Name = "btnAdd"
        '
        'mnuBatchCommands
        '
        Me.mnuBatchCommands.Caption = "Batch Commands"
        Me.mnuBatchCommands.Id = 4
        Me.mnuBatchCommands.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.miMarkup), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.miSalePrice, "", True, True, True, 50)})
        Me.mnuBatchCommands.Name = "mnuBatchCommands"
        '
        'miMarkup
        '
        Me.miMarkup.Caption = "Set all item Markup to:"
        Me.miMarkup.Edit = Me.rtxtMarkup
        Me.miMarkup.Id = 7
        Me.miMarkup.Name = "miMarkup"
        Me.miMarkup.Width = 70
        '
        'rtxtMarkup
        '
        Me.rtxtMarkup.AutoHeight = False
        Me.rtxtMarkup.Mask.EditMask = "\d+(\.\d+)?"
        Me.rtxtMarkup.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.rtxtMarkup.Name = "rtxtMarkup"
        '
        'miSalePrice
        '
        Me.miSalePrice.Caption = "Set Total Material Sale Price to:"
        Me.miSalePrice.Edit = Me.rtxtSalePrice
        Me.miSalePrice.Id = 8
        Me.miSalePrice.Name = "miSalePrice"
        Me.miSalePrice.Width = 70
        '
        'rtxtSalePrice
        '
        Me.rtxtSalePrice.AutoHeight = False
        Me.rtxtSalePrice.Mask.EditMask = "\d+(\.\d+)?"
        Me.rtxtSalePrice.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.rtxtSalePrice.Name = "rtxtSalePrice"
        '
        'mnuAddPO
        '
        Me.mnuAddPO.Caption = "Add"
        Me.mnuAddPO.Id = 9
        Me.mnuAddPO.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnAddOrderTransaction, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAddOrderStock, True)})
        Me.mnuAddPO.Name = "mnuAddPO"
        '
        'btnAddOrderTransaction
        '
        Me.btnAddOrderTransaction.Caption = "From Requested Parts"
        Me.btnAddOrderTransaction.Id = 10
        Me.btnAddOrderTransaction.Name = "btnAddOrderTransaction"
        '
        'btnAddOrderStock
        '
        Me.btnAddOrderStock.Caption = "Item for Stock"
        Me.btnAddOrderStock.Id = 11
        Me.btnAddOrderStock.Name = "btnAddOrderStock"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'rspeMarkup
        '
        Me.rspeMarkup.AutoHeight = False
        Me.rspeMarkup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.rspeMarkup.DisplayFormat.FormatString = "p3"
        Me.rspeMarkup.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.rspeMarkup.EditFormat.FormatString = "p3"
        Me.rspeMarkup.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.rspeMarkup.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.rspeMarkup.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.rspeMarkup.Mask.EditMask = "p3"
        Me.rspeMarkup.Name = "rspeMarkup"
        '
        'panAdd
        '
        Me.panAdd.Controls.Add(Me.layoutAddMaterial)
        Me.panAdd.Dock = System.Windows.Forms.DockStyle.Left
        Me.panAdd.Location = New System.Drawing.Point(0, 24)
        Me.panAdd.Name = "panAdd"
        Me.panAdd.Size = New System.Drawing.Size(307, 392)
        Me.panAdd.TabIndex = 4
        Me.panAdd.Visible = False
        '
        'layoutAddMaterial
        '
        Me.layoutAddMaterial.AllowCustomizationMenu = False
        Me.layoutAddMaterial.Controls.Add(Me.btnePart)
        Me.layoutAddMaterial.Controls.Add(Me.btnCancel)
        Me.layoutAddMaterial.Controls.Add(Me.luVendor)
        Me.layoutAddMaterial.Controls.Add(Me.txtComment)
        Me.layoutAddMaterial.Controls.Add(Me.btnSave)
        Me.layoutAddMaterial.Controls.Add(Me.txtTotalSell)
        Me.layoutAddMaterial.Controls.Add(Me.txtUnitSell)
        Me.layoutAddMaterial.Controls.Add(Me.chkSaveAndNew)
        Me.layoutAddMaterial.Controls.Add(Me.txtTotalCost)
        Me.layoutAddMaterial.Controls.Add(Me.txtUnitCost)
        Me.layoutAddMaterial.Controls.Add(Me.txtDescription)
        Me.layoutAddMaterial.Controls.Add(Me.txtQuantity)
        Me.layoutAddMaterial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layoutAddMaterial.Location = New System.Drawing.Point(2, 2)
        Me.layoutAddMaterial.Name = "layoutAddMaterial"
        Me.layoutAddMaterial.Root = Me.LayoutControlGroup1
        Me.layoutAddMaterial.Size = New System.Drawing.Size(303, 388)
        Me.layoutAddMaterial.TabIndex = 0
        Me.layoutAddMaterial.Text = "LayoutControl1"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(204, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 22)
        Me.btnCancel.StyleController = Me.layoutAddMaterial
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'luVendor
        '
        Me.luVendor.Location = New System.Drawing.Point(2, 260)
        Me.luVendor.MenuManager = Me.BarManager1
        Me.luVendor.Name = "luVendor"
        Me.luVendor.Properties.ActionButtonIndex = 1
        Me.luVendor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Reset to purchased by you", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject4, "", Nothing, Nothing, True), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luVendor.Properties.NullText = "You"
        Me.luVendor.Size = New System.Drawing.Size(289, 20)
        Me.luVendor.StyleController = Me.layoutAddMaterial
        Me.luVendor.TabIndex = 13
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(2, 300)
        Me.txtComment.MenuManager = Me.BarManager1
        Me.txtComment.MinimumSize = New System.Drawing.Size(0, 35)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(289, 35)
        Me.txtComment.StyleController = Me.layoutAddMaterial
        Me.txtComment.TabIndex = 12
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(2, 2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(91, 22)
        Me.btnSave.StyleController = Me.layoutAddMaterial
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        '
        'txtTotalSell
        '
        Me.txtTotalSell.Location = New System.Drawing.Point(200, 220)
        Me.txtTotalSell.MenuManager = Me.BarManager1
        Me.txtTotalSell.Name = "txtTotalSell"
        Me.txtTotalSell.Properties.DisplayFormat.FormatString = "c2"
        Me.txtTotalSell.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtTotalSell.Size = New System.Drawing.Size(91, 20)
        Me.txtTotalSell.StyleController = Me.layoutAddMaterial
        Me.txtTotalSell.TabIndex = 10
        '
        'txtUnitSell
        '
        Me.txtUnitSell.Location = New System.Drawing.Point(200, 196)
        Me.txtUnitSell.MenuManager = Me.BarManager1
        Me.txtUnitSell.Name = "txtUnitSell"
        Me.txtUnitSell.Properties.DisplayFormat.FormatString = "c2"
        Me.txtUnitSell.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtUnitSell.Size = New System.Drawing.Size(91, 20)
        Me.txtUnitSell.StyleController = Me.layoutAddMaterial
        Me.txtUnitSell.TabIndex = 9
        '
        'chkSaveAndNew
        '
        Me.chkSaveAndNew.Location = New System.Drawing.Point(2, 339)
        Me.chkSaveAndNew.MenuManager = Me.BarManager1
        Me.chkSaveAndNew.Name = "chkSaveAndNew"
        Me.chkSaveAndNew.Properties.Caption = "Don't close on save, continue adding materials"
        Me.chkSaveAndNew.Size = New System.Drawing.Size(289, 19)
        Me.chkSaveAndNew.StyleController = Me.layoutAddMaterial
        Me.chkSaveAndNew.TabIndex = 16
        '
        'txtTotalCost
        '
        Me.txtTotalCost.Location = New System.Drawing.Point(54, 220)
        Me.txtTotalCost.MenuManager = Me.BarManager1
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.Properties.DisplayFormat.FormatString = "c2"
        Me.txtTotalCost.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtTotalCost.Size = New System.Drawing.Size(90, 20)
        Me.txtTotalCost.StyleController = Me.layoutAddMaterial
        Me.txtTotalCost.TabIndex = 8
        '
        'txtUnitCost
        '
        Me.txtUnitCost.Location = New System.Drawing.Point(54, 196)
        Me.txtUnitCost.MenuManager = Me.BarManager1
        Me.txtUnitCost.Name = "txtUnitCost"
        Me.txtUnitCost.Properties.DisplayFormat.FormatString = "c2"
        Me.txtUnitCost.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtUnitCost.Size = New System.Drawing.Size(90, 20)
        Me.txtUnitCost.StyleController = Me.layoutAddMaterial
        Me.txtUnitCost.TabIndex = 7
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(2, 86)
        Me.txtDescription.MenuManager = Me.BarManager1
        Me.txtDescription.MinimumSize = New System.Drawing.Size(0, 35)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(289, 82)
        Me.txtDescription.StyleController = Me.layoutAddMaterial
        Me.txtDescription.TabIndex = 6
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(54, 172)
        Me.txtQuantity.MenuManager = Me.BarManager1
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(90, 20)
        Me.txtQuantity.StyleController = Me.layoutAddMaterial
        Me.txtQuantity.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem3, Me.EmptySpaceItem2, Me.LayoutControlItem4, Me.LayoutControlItem7, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem9, Me.EmptySpaceItem1, Me.LayoutControlGroup4, Me.LayoutControlItem10, Me.LayoutControlItem13, Me.LayoutControlItem8})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 10, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(303, 388)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtQuantity
        Me.LayoutControlItem1.CustomizationFormText = "Quantity"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 170)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(146, 24)
        Me.LayoutControlItem1.Text = "Quantity"
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem1.TextToControlDistance = 2
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtDescription
        Me.LayoutControlItem3.CustomizationFormText = "Description"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 68)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(293, 102)
        Me.LayoutControlItem3.Text = "Description"
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(65, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(146, 170)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(147, 24)
        Me.EmptySpaceItem2.Text = "EmptySpaceItem2"
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtUnitCost
        Me.LayoutControlItem4.CustomizationFormText = "Unit Cost"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 194)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(146, 24)
        Me.LayoutControlItem4.Text = "Unit Cost"
        Me.LayoutControlItem4.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem4.TextToControlDistance = 2
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtTotalSell
        Me.LayoutControlItem7.CustomizationFormText = "Total Sell"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(146, 218)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(147, 24)
        Me.LayoutControlItem7.Text = "Total Sell"
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem7.TextToControlDistance = 2
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtTotalCost
        Me.LayoutControlItem5.CustomizationFormText = "Total Cost"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 218)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(146, 24)
        Me.LayoutControlItem5.Text = "Total Cost"
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem5.TextToControlDistance = 2
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.txtUnitSell
        Me.LayoutControlItem6.CustomizationFormText = "Unit Sell"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(146, 194)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(147, 24)
        Me.LayoutControlItem6.Text = "Unit Sell"
        Me.LayoutControlItem6.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem6.TextToControlDistance = 2
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.txtComment
        Me.LayoutControlItem9.CustomizationFormText = "Comment"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 282)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(293, 55)
        Me.LayoutControlItem9.Text = "Comment"
        Me.LayoutControlItem9.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(65, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 360)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(293, 28)
        Me.EmptySpaceItem1.Text = "EmptySpaceItem1"
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "LayoutControlGroup4"
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11, Me.EmptySpaceItem3, Me.LayoutControlItem12})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(293, 26)
        Me.LayoutControlGroup4.Text = "LayoutControlGroup4"
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.btnSave
        Me.LayoutControlItem11.CustomizationFormText = "LayoutControlItem11"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(95, 0)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(95, 26)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(95, 26)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.Text = "LayoutControlItem11"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.CustomizationFormText = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(95, 0)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(107, 26)
        Me.EmptySpaceItem3.Text = "EmptySpaceItem3"
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.btnCancel
        Me.LayoutControlItem12.CustomizationFormText = "LayoutControlItem12"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(202, 0)
        Me.LayoutControlItem12.MaxSize = New System.Drawing.Size(91, 26)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(91, 26)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(91, 26)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.Text = "LayoutControlItem12"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextToControlDistance = 0
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.luVendor
        Me.LayoutControlItem10.CustomizationFormText = "Purchased By"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 242)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(293, 40)
        Me.LayoutControlItem10.Text = "Purchased By"
        Me.LayoutControlItem10.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(65, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.chkSaveAndNew
        Me.LayoutControlItem13.CustomizationFormText = "LayoutControlItem13"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 337)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(293, 23)
        Me.LayoutControlItem13.Text = "LayoutControlItem13"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Location = New System.Drawing.Point(195, 23)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup2
        Me.LayoutControl1.Size = New System.Drawing.Size(255, 264)
        Me.LayoutControl1.TabIndex = 2
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "LayoutControlGroup2"
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(255, 264)
        Me.LayoutControlGroup2.Text = "LayoutControlGroup2"
        Me.LayoutControlGroup2.TextVisible = False
        '
        'grdMaterial
        '
        Me.grdMaterial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMaterial.EmbeddedNavigator.TextStringFormat = "{1} Materials"
        Me.grdMaterial.ExternalRepository = Me.repoGrid
        Me.grdMaterial.Location = New System.Drawing.Point(307, 24)
        Me.grdMaterial.MainView = Me.grdvMaterial
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSpinEdit1, Me.RepositoryItemTextEdit2, Me.ff, Me.rbtnLink, Me.RepositoryItemPartEdit1})
        Me.grdMaterial.ShowOnlyPredefinedDetails = True
        Me.grdMaterial.Size = New System.Drawing.Size(1063, 392)
        Me.grdMaterial.TabIndex = 1
        Me.grdMaterial.UseEmbeddedNavigator = True
        Me.grdMaterial.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvMaterial, Me.BmsBandedGridView1})
        '
        'grdvMaterial
        '
        Me.grdvMaterial.Appearance.RowSeparator.BackColor = System.Drawing.Color.Black
        Me.grdvMaterial.Appearance.RowSeparator.Options.UseBackColor = True
        Me.grdvMaterial.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.grdvMaterial.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.grdvMaterial.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand1, Me.bandOrdering, Me.bandDetail})
        Me.grdvMaterial.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colPart, Me.colQuantity, Me.colUnitCost, Me.colInventoryUnitCost, Me.colVendor, Me.colMarkup, Me.colUnitSellPrice, Me.colTotalCostPrice, Me.colTotalSellPrice, Me.colTotalGrossProfit, Me.colIsLocked, Me.colCreatedBy, Me.colCreatedOn, Me.colDescription, Me.colComment, Me.colQuantityAllocated, Me.colQuantityStock, Me.colQuantityOrdered, Me.colQuantityBackOrdered, Me.colQuantityArrived, Me.colPurchaseOrder, Me.colLink, Me.colQuantityArrivedDetail, Me.colPOEtaComment})
        Me.grdvMaterial.CustomizationFormBounds = New System.Drawing.Rectangle(1234, 639, 223, 236)
        Me.grdvMaterial.FooterHeight = 24
        Me.grdvMaterial.FooterPanelHeight = 24
        Me.grdvMaterial.GridControl = Me.grdMaterial
        Me.grdvMaterial.GroupCount = 1
        Me.grdvMaterial.GroupFormat = "{0}: [#image]{1} ({2})"
        Me.grdvMaterial.LevelIndent = 5
        Me.grdvMaterial.Name = "grdvMaterial"
        Me.grdvMaterial.NewItemRowText = "CLICK HERE TO START ADDING A NEW MATERIAL"
        Me.grdvMaterial.OptionsDetail.EnableMasterViewMode = False
        Me.grdvMaterial.OptionsFilter.AllowFilterEditor = False
        Me.grdvMaterial.OptionsNavigation.EnterMoveNextColumn = True
        Me.grdvMaterial.OptionsView.ShowBands = False
        Me.grdvMaterial.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grdvMaterial.OptionsView.ShowFooter = True
        Me.grdvMaterial.OptionsView.ShowGroupPanel = False
        Me.grdvMaterial.OptionsView.ShowIndicator = False
        Me.grdvMaterial.RowSeparatorHeight = 1
        Me.grdvMaterial.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colVendor, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colPart, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.grdvMaterial.ViewCaption = "Materials being purchased/supplied by you"
        '
        'gridBand1
        '
        Me.gridBand1.Caption = "gridBand1"
        Me.gridBand1.Name = "gridBand1"
        Me.gridBand1.Visible = False
        Me.gridBand1.Width = 45
        '
        'bandOrdering
        '
        Me.bandOrdering.Caption = "Ordering"
        Me.bandOrdering.Columns.Add(Me.colQuantityBackOrdered)
        Me.bandOrdering.Columns.Add(Me.colQuantityArrivedDetail)
        Me.bandOrdering.Columns.Add(Me.colQuantityOrdered)
        Me.bandOrdering.Columns.Add(Me.colQuantityStock)
        Me.bandOrdering.Columns.Add(Me.colLink)
        Me.bandOrdering.Columns.Add(Me.colPurchaseOrder)
        Me.bandOrdering.Columns.Add(Me.colPOEtaComment)
        Me.bandOrdering.Name = "bandOrdering"
        Me.bandOrdering.Width = 194
        '
        'colQuantityBackOrdered
        '
        Me.colQuantityBackOrdered.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.colQuantityBackOrdered.AppearanceCell.ForeColor = System.Drawing.Color.Red
        Me.colQuantityBackOrdered.AppearanceCell.Options.UseBackColor = True
        Me.colQuantityBackOrdered.AppearanceCell.Options.UseForeColor = True
        Me.colQuantityBackOrdered.AutoFillDown = True
        Me.colQuantityBackOrdered.Caption = "BOrd."
        Me.colQuantityBackOrdered.MinWidth = 45
        Me.colQuantityBackOrdered.Name = "colQuantityBackOrdered"
        Me.colQuantityBackOrdered.OptionsColumn.FixedWidth = True
        Me.colQuantityBackOrdered.ToolTip = "Quantity BackOrdered"
        Me.colQuantityBackOrdered.Visible = True
        Me.colQuantityBackOrdered.Width = 45
        '
        'colQuantityArrivedDetail
        '
        Me.colQuantityArrivedDetail.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.colQuantityArrivedDetail.AppearanceCell.ForeColor = System.Drawing.Color.Green
        Me.colQuantityArrivedDetail.AppearanceCell.Options.UseBackColor = True
        Me.colQuantityArrivedDetail.AppearanceCell.Options.UseForeColor = True
        Me.colQuantityArrivedDetail.Caption = "Arrv."
        Me.colQuantityArrivedDetail.MinWidth = 45
        Me.colQuantityArrivedDetail.Name = "colQuantityArrivedDetail"
        Me.colQuantityArrivedDetail.OptionsColumn.FixedWidth = True
        Me.colQuantityArrivedDetail.Visible = True
        Me.colQuantityArrivedDetail.Width = 45
        '
        'colQuantityOrdered
        '
        Me.colQuantityOrdered.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.colQuantityOrdered.AppearanceCell.ForeColor = System.Drawing.Color.Navy
        Me.colQuantityOrdered.AppearanceCell.Options.UseBackColor = True
        Me.colQuantityOrdered.AppearanceCell.Options.UseForeColor = True
        Me.colQuantityOrdered.AutoFillDown = True
        Me.colQuantityOrdered.Caption = "Ord'd"
        Me.colQuantityOrdered.MinWidth = 45
        Me.colQuantityOrdered.Name = "colQuantityOrdered"
        Me.colQuantityOrdered.OptionsColumn.FixedWidth = True
        Me.colQuantityOrdered.ToolTip = "Quantity Ordered"
        Me.colQuantityOrdered.Visible = True
        Me.colQuantityOrdered.Width = 45
        '
        'colQuantityStock
        '
        Me.colQuantityStock.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.colQuantityStock.AppearanceCell.ForeColor = System.Drawing.Color.Teal
        Me.colQuantityStock.AppearanceCell.Options.UseBackColor = True
        Me.colQuantityStock.AppearanceCell.Options.UseForeColor = True
        Me.colQuantityStock.AutoFillDown = True
        Me.colQuantityStock.Caption = "Stock"
        Me.colQuantityStock.MinWidth = 45
        Me.colQuantityStock.Name = "colQuantityStock"
        Me.colQuantityStock.OptionsColumn.FixedWidth = True
        Me.colQuantityStock.ToolTip = "Quantity from Stock"
        Me.colQuantityStock.Visible = True
        Me.colQuantityStock.Width = 47
        '
        'colLink
        '
        Me.colLink.Caption = "Linked To"
        Me.colLink.ColumnEdit = Me.rbtnLink
        Me.colLink.MinWidth = 60
        Me.colLink.Name = "colLink"
        Me.colLink.RowIndex = 1
        Me.colLink.Visible = True
        Me.colLink.Width = 65
        '
        'rbtnLink
        '
        Me.rbtnLink.AutoHeight = False
        Me.rbtnLink.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.OK, "", -1, True, True, True, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, "Open this record", Nothing, Nothing, True)})
        Me.rbtnLink.Name = "rbtnLink"
        '
        'colPurchaseOrder
        '
        Me.colPurchaseOrder.Caption = "PO"
        Me.colPurchaseOrder.FieldName = "PurchaseOrder.ID"
        Me.colPurchaseOrder.MinWidth = 50
        Me.colPurchaseOrder.Name = "colPurchaseOrder"
        Me.colPurchaseOrder.OptionsColumn.AllowShowHide = False
        Me.colPurchaseOrder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colPurchaseOrder.OptionsColumn.FixedWidth = True
        Me.colPurchaseOrder.OptionsFilter.AllowAutoFilter = False
        Me.colPurchaseOrder.OptionsFilter.AllowFilter = False
        Me.colPurchaseOrder.RowIndex = 1
        Me.colPurchaseOrder.Visible = True
        Me.colPurchaseOrder.Width = 50
        '
        'colPOEtaComment
        '
        Me.colPOEtaComment.Caption = "PO ETA"
        Me.colPOEtaComment.MinWidth = 45
        Me.colPOEtaComment.Name = "colPOEtaComment"
        Me.colPOEtaComment.RowIndex = 1
        Me.colPOEtaComment.Visible = True
        Me.colPOEtaComment.Width = 79
        '
        'bandDetail
        '
        Me.bandDetail.Caption = "Transaction Details"
        Me.bandDetail.Columns.Add(Me.colQuantityAllocated)
        Me.bandDetail.Columns.Add(Me.colQuantity)
        Me.bandDetail.Columns.Add(Me.colPart)
        Me.bandDetail.Columns.Add(Me.colUnitCost)
        Me.bandDetail.Columns.Add(Me.colInventoryUnitCost)
        Me.bandDetail.Columns.Add(Me.colMarkup)
        Me.bandDetail.Columns.Add(Me.colUnitSellPrice)
        Me.bandDetail.Columns.Add(Me.colTotalCostPrice)
        Me.bandDetail.Columns.Add(Me.colTotalSellPrice)
        Me.bandDetail.Columns.Add(Me.colTotalGrossProfit)
        Me.bandDetail.Columns.Add(Me.colIsLocked)
        Me.bandDetail.Columns.Add(Me.colCreatedBy)
        Me.bandDetail.Columns.Add(Me.colCreatedOn)
        Me.bandDetail.Columns.Add(Me.colDescription)
        Me.bandDetail.Columns.Add(Me.colVendor)
        Me.bandDetail.Columns.Add(Me.colComment)
        Me.bandDetail.MinWidth = 20
        Me.bandDetail.Name = "bandDetail"
        Me.bandDetail.Width = 866
        '
        'colQuantityAllocated
        '
        Me.colQuantityAllocated.AutoFillDown = True
        Me.colQuantityAllocated.Caption = "Alloc."
        Me.colQuantityAllocated.MinWidth = 45
        Me.colQuantityAllocated.Name = "colQuantityAllocated"
        Me.colQuantityAllocated.OptionsColumn.FixedWidth = True
        Me.colQuantityAllocated.ToolTip = "Quantity Allocated"
        Me.colQuantityAllocated.Width = 45
        '
        'colQuantity
        '
        Me.colQuantity.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.colQuantity.AppearanceCell.ForeColor = System.Drawing.Color.Maroon
        Me.colQuantity.AppearanceCell.Options.UseBackColor = True
        Me.colQuantity.AppearanceCell.Options.UseForeColor = True
        Me.colQuantity.AppearanceCell.Options.UseTextOptions = True
        Me.colQuantity.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colQuantity.Caption = "Qty"
        Me.colQuantity.FieldName = "Quantity"
        Me.colQuantity.MinWidth = 35
        Me.colQuantity.Name = "colQuantity"
        Me.colQuantity.OptionsColumn.AllowShowHide = False
        Me.colQuantity.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colQuantity.OptionsFilter.AllowAutoFilter = False
        Me.colQuantity.OptionsFilter.AllowFilter = False
        Me.colQuantity.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.colQuantity.Visible = True
        Me.colQuantity.Width = 40
        '
        'colPart
        '
        Me.colPart.AppearanceCell.ForeColor = System.Drawing.Color.Blue
        Me.colPart.AppearanceCell.Options.UseForeColor = True
        Me.colPart.Caption = "Part Code"
        Me.colPart.ColumnEdit = Me.RepositoryItemPartEdit1
        Me.colPart.MinWidth = 120
        Me.colPart.Name = "colPart"
        Me.colPart.OptionsColumn.AllowMove = False
        Me.colPart.OptionsColumn.AllowShowHide = False
        Me.colPart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colPart.OptionsFilter.AllowAutoFilter = False
        Me.colPart.OptionsFilter.AllowFilter = False
        Me.colPart.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colPart.Visible = True
        Me.colPart.Width = 140
        '
        'colUnitCost
        '
        Me.colUnitCost.Caption = "Unit Cost"
        Me.colUnitCost.ColumnEdit = Me.calcUnit
        Me.colUnitCost.DisplayFormat.FormatString = "c2"
        Me.colUnitCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colUnitCost.FieldName = "UnitCostPrice"
        Me.colUnitCost.MinWidth = 65
        Me.colUnitCost.Name = "colUnitCost"
        Me.colUnitCost.OptionsColumn.AllowMove = False
        Me.colUnitCost.OptionsColumn.AllowShowHide = False
        Me.colUnitCost.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colUnitCost.OptionsColumn.TabStop = False
        Me.colUnitCost.OptionsFilter.AllowAutoFilter = False
        Me.colUnitCost.OptionsFilter.AllowFilter = False
        Me.colUnitCost.Visible = True
        Me.colUnitCost.Width = 76
        '
        'colInventoryUnitCost
        '
        Me.colInventoryUnitCost.AppearanceCell.BackColor = System.Drawing.Color.Gainsboro
        Me.colInventoryUnitCost.AppearanceCell.Options.UseBackColor = True
        Me.colInventoryUnitCost.Caption = "Inventory Cost Price"
        Me.colInventoryUnitCost.DisplayFormat.FormatString = "c2"
        Me.colInventoryUnitCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colInventoryUnitCost.FieldName = "Part.UnitCostPrice"
        Me.colInventoryUnitCost.MinWidth = 65
        Me.colInventoryUnitCost.Name = "colInventoryUnitCost"
        Me.colInventoryUnitCost.OptionsColumn.AllowFocus = False
        Me.colInventoryUnitCost.OptionsColumn.AllowMove = False
        Me.colInventoryUnitCost.OptionsColumn.AllowShowHide = False
        Me.colInventoryUnitCost.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colInventoryUnitCost.OptionsColumn.TabStop = False
        Me.colInventoryUnitCost.OptionsFilter.AllowAutoFilter = False
        Me.colInventoryUnitCost.OptionsFilter.AllowFilter = False
        Me.colInventoryUnitCost.Width = 58
        '
        'colMarkup
        '
        Me.colMarkup.AppearanceCell.BackColor = System.Drawing.Color.Beige
        Me.colMarkup.AppearanceCell.ForeColor = System.Drawing.Color.Red
        Me.colMarkup.AppearanceCell.Options.UseBackColor = True
        Me.colMarkup.AppearanceCell.Options.UseForeColor = True
        Me.colMarkup.Caption = "Markup"
        Me.colMarkup.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.colMarkup.DisplayFormat.FormatString = "p1"
        Me.colMarkup.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMarkup.FieldName = "Markup"
        Me.colMarkup.MinWidth = 50
        Me.colMarkup.Name = "colMarkup"
        Me.colMarkup.OptionsColumn.AllowMove = False
        Me.colMarkup.OptionsColumn.AllowShowHide = False
        Me.colMarkup.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMarkup.OptionsFilter.AllowAutoFilter = False
        Me.colMarkup.OptionsFilter.AllowFilter = False
        Me.colMarkup.Visible = True
        Me.colMarkup.Width = 58
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close, "", -1, True, False, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject6, "", Nothing, Nothing, True)})
        Me.RepositoryItemSpinEdit1.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "p4"
        Me.RepositoryItemSpinEdit1.Mask.ShowPlaceHolders = False
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'colUnitSellPrice
        '
        Me.colUnitSellPrice.Caption = "Unit Sell"
        Me.colUnitSellPrice.ColumnEdit = Me.calcUnit
        Me.colUnitSellPrice.DisplayFormat.FormatString = "c2"
        Me.colUnitSellPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colUnitSellPrice.FieldName = "UnitSellPrice"
        Me.colUnitSellPrice.MinWidth = 65
        Me.colUnitSellPrice.Name = "colUnitSellPrice"
        Me.colUnitSellPrice.OptionsColumn.AllowMove = False
        Me.colUnitSellPrice.OptionsColumn.AllowShowHide = False
        Me.colUnitSellPrice.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colUnitSellPrice.OptionsFilter.AllowAutoFilter = False
        Me.colUnitSellPrice.OptionsFilter.AllowFilter = False
        Me.colUnitSellPrice.Visible = True
        Me.colUnitSellPrice.Width = 76
        '
        'colTotalCostPrice
        '
        Me.colTotalCostPrice.Caption = "Total Cost"
        Me.colTotalCostPrice.DisplayFormat.FormatString = "c2"
        Me.colTotalCostPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalCostPrice.MinWidth = 65
        Me.colTotalCostPrice.Name = "colTotalCostPrice"
        Me.colTotalCostPrice.OptionsColumn.AllowFocus = False
        Me.colTotalCostPrice.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTotalCostPrice.OptionsColumn.AllowMove = False
        Me.colTotalCostPrice.OptionsColumn.AllowShowHide = False
        Me.colTotalCostPrice.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTotalCostPrice.OptionsColumn.TabStop = False
        Me.colTotalCostPrice.OptionsFilter.AllowAutoFilter = False
        Me.colTotalCostPrice.OptionsFilter.AllowFilter = False
        Me.colTotalCostPrice.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalCostPrice", "{0:c2}")})
        Me.colTotalCostPrice.Visible = True
        Me.colTotalCostPrice.Width = 76
        '
        'colTotalSellPrice
        '
        Me.colTotalSellPrice.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTotalSellPrice.AppearanceCell.Options.UseBackColor = True
        Me.colTotalSellPrice.Caption = "Total Sell"
        Me.colTotalSellPrice.DisplayFormat.FormatString = "c2"
        Me.colTotalSellPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalSellPrice.FieldName = "TotalSellPrice"
        Me.colTotalSellPrice.MinWidth = 65
        Me.colTotalSellPrice.Name = "colTotalSellPrice"
        Me.colTotalSellPrice.OptionsColumn.AllowFocus = False
        Me.colTotalSellPrice.OptionsColumn.AllowMove = False
        Me.colTotalSellPrice.OptionsColumn.AllowShowHide = False
        Me.colTotalSellPrice.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTotalSellPrice.OptionsColumn.TabStop = False
        Me.colTotalSellPrice.OptionsFilter.AllowAutoFilter = False
        Me.colTotalSellPrice.OptionsFilter.AllowFilter = False
        Me.colTotalSellPrice.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalSellPrice", "{0:c2}")})
        Me.colTotalSellPrice.Visible = True
        Me.colTotalSellPrice.Width = 76
        '
        'colTotalGrossProfit
        '
        Me.colTotalGrossProfit.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTotalGrossProfit.AppearanceCell.Options.UseBackColor = True
        Me.colTotalGrossProfit.Caption = "Total GP"
        Me.colTotalGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colTotalGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalGrossProfit.FieldName = "TotalGrossProfit"
        Me.colTotalGrossProfit.MinWidth = 65
        Me.colTotalGrossProfit.Name = "colTotalGrossProfit"
        Me.colTotalGrossProfit.OptionsColumn.AllowFocus = False
        Me.colTotalGrossProfit.OptionsColumn.AllowMove = False
        Me.colTotalGrossProfit.OptionsColumn.AllowShowHide = False
        Me.colTotalGrossProfit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTotalGrossProfit.OptionsColumn.TabStop = False
        Me.colTotalGrossProfit.OptionsFilter.AllowAutoFilter = False
        Me.colTotalGrossProfit.OptionsFilter.AllowFilter = False
        Me.colTotalGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalGrossProfit", "{0:c2}")})
        Me.colTotalGrossProfit.Visible = True
        Me.colTotalGrossProfit.Width = 76
        '
        'colIsLocked
        '
        Me.colIsLocked.Caption = "Locked"
        Me.colIsLocked.FieldName = "IsLocked"
        Me.colIsLocked.MinWidth = 45
        Me.colIsLocked.Name = "colIsLocked"
        Me.colIsLocked.OptionsColumn.AllowMove = False
        Me.colIsLocked.OptionsColumn.AllowShowHide = False
        Me.colIsLocked.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIsLocked.OptionsColumn.TabStop = False
        Me.colIsLocked.OptionsFilter.AllowAutoFilter = False
        Me.colIsLocked.OptionsFilter.AllowFilter = False
        Me.colIsLocked.Visible = True
        Me.colIsLocked.Width = 52
        '
        'colCreatedBy
        '
        Me.colCreatedBy.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colCreatedBy.AppearanceCell.Options.UseBackColor = True
        Me.colCreatedBy.Caption = "Who"
        Me.colCreatedBy.FieldName = "CreatedBy.Initials"
        Me.colCreatedBy.MinWidth = 40
        Me.colCreatedBy.Name = "colCreatedBy"
        Me.colCreatedBy.OptionsColumn.AllowFocus = False
        Me.colCreatedBy.OptionsColumn.AllowMove = False
        Me.colCreatedBy.OptionsColumn.AllowShowHide = False
        Me.colCreatedBy.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCreatedBy.OptionsColumn.TabStop = False
        Me.colCreatedBy.OptionsFilter.AllowAutoFilter = False
        Me.colCreatedBy.OptionsFilter.AllowFilter = False
        Me.colCreatedBy.Visible = True
        Me.colCreatedBy.Width = 46
        '
        'colCreatedOn
        '
        Me.colCreatedOn.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colCreatedOn.AppearanceCell.Options.UseBackColor = True
        Me.colCreatedOn.Caption = "When"
        Me.colCreatedOn.FieldName = "CreatedOn"
        Me.colCreatedOn.MinWidth = 50
        Me.colCreatedOn.Name = "colCreatedOn"
        Me.colCreatedOn.OptionsColumn.AllowFocus = False
        Me.colCreatedOn.OptionsColumn.AllowMove = False
        Me.colCreatedOn.OptionsColumn.AllowShowHide = False
        Me.colCreatedOn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCreatedOn.OptionsColumn.TabStop = False
        Me.colCreatedOn.OptionsFilter.AllowAutoFilter = False
        Me.colCreatedOn.OptionsFilter.AllowFilter = False
        Me.colCreatedOn.Visible = True
        Me.colCreatedOn.Width = 150
        '
        'colDescription
        '
        Me.colDescription.Caption = "Description"
        Me.colDescription.FieldName = "Description"
        Me.colDescription.MinWidth = 250
        Me.colDescription.Name = "colDescription"
        Me.colDescription.OptionsColumn.AllowMove = False
        Me.colDescription.OptionsColumn.AllowShowHide = False
        Me.colDescription.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colDescription.OptionsColumn.FixedWidth = True
        Me.colDescription.OptionsFilter.AllowAutoFilter = False
        Me.colDescription.OptionsFilter.AllowFilter = False
        Me.colDescription.RowIndex = 1
        Me.colDescription.Visible = True
        Me.colDescription.Width = 364
        '
        'colVendor
        '
        Me.colVendor.Caption = "Purchased By"
        Me.colVendor.ColumnEdit = Me.rluVendor
        Me.colVendor.FieldName = "Vendor"
        Me.colVendor.MinWidth = 90
        Me.colVendor.Name = "colVendor"
        Me.colVendor.OptionsColumn.AllowMove = False
        Me.colVendor.OptionsColumn.AllowShowHide = False
        Me.colVendor.OptionsFilter.AllowAutoFilter = False
        Me.colVendor.OptionsFilter.AllowFilter = False
        Me.colVendor.RowIndex = 1
        Me.colVendor.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
        Me.colVendor.ToolTip = "This is the third party who will send this part to you (this is when they provide" &
    " parts for a sale or job at no cost to you), this is NOT the supplier you purcha" &
    "se the item from"
        Me.colVendor.Visible = True
        Me.colVendor.Width = 149
        '
        'colComment
        '
        Me.colComment.Caption = "Comment"
        Me.colComment.ColumnEdit = Me.RepositoryItemTextEdit2
        Me.colComment.FieldName = "Comment"
        Me.colComment.Name = "colComment"
        Me.colComment.OptionsColumn.AllowMove = False
        Me.colComment.OptionsColumn.AllowShowHide = False
        Me.colComment.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colComment.OptionsFilter.AllowAutoFilter = False
        Me.colComment.OptionsFilter.AllowFilter = False
        Me.colComment.RowIndex = 1
        Me.colComment.Visible = True
        Me.colComment.Width = 353
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        Me.RepositoryItemTextEdit2.ValidateOnEnterKey = True
        '
        'colQuantityArrived
        '
        Me.colQuantityArrived.AutoFillDown = True
        Me.colQuantityArrived.Caption = "Arrv."
        Me.colQuantityArrived.MinWidth = 45
        Me.colQuantityArrived.Name = "colQuantityArrived"
        Me.colQuantityArrived.OptionsColumn.FixedWidth = True
        Me.colQuantityArrived.RowIndex = 2
        Me.colQuantityArrived.ToolTip = "Quantity Arrived"
        Me.colQuantityArrived.Width = 45
        '
        'ff
        '
        Me.ff.AutoHeight = False
        Me.ff.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ff.Name = "ff"
        '
        'BmsBandedGridView1
        '
        Me.BmsBandedGridView1.FooterHeight = 0
        Me.BmsBandedGridView1.FooterPanelHeight = 0
        Me.BmsBandedGridView1.GridControl = Me.grdMaterial
        Me.BmsBandedGridView1.Name = "BmsBandedGridView1"
        '
        'btnePart
        '
        Me.btnePart.Location = New System.Drawing.Point(2, 44)
        Me.btnePart.MenuManager = Me.BarManager1
        Me.btnePart.Name = "btnePart"
        Me.btnePart.Properties.ActionButtonIndex = 0
        Me.btnePart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Search", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("PartEdit1.Properties.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject7, "Click to search/list parts", Nothing, Nothing, True)})
        Me.btnePart.Properties.Session = Nothing
        Me.btnePart.Size = New System.Drawing.Size(289, 22)
        Me.btnePart.StyleController = Me.layoutAddMaterial
        Me.btnePart.TabIndex = 17
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.btnePart
        Me.LayoutControlItem8.CustomizationFormText = "Code:"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(293, 42)
        Me.LayoutControlItem8.Text = "Code:"
        Me.LayoutControlItem8.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(65, 13)
        '
        'RepositoryItemPartEdit1
        '
        Me.RepositoryItemPartEdit1.ActionButtonIndex = 0
        Me.RepositoryItemPartEdit1.AutoHeight = False
        Me.RepositoryItemPartEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Search", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("RepositoryItemPartEdit1.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject8, "Click to search/list parts", Nothing, Nothing, True)})
        Me.RepositoryItemPartEdit1.Name = "RepositoryItemPartEdit1"
        Me.RepositoryItemPartEdit1.Session = Nothing
        '
        'rbtnePart
        '
        Me.rbtnePart.ActionButtonIndex = 0
        Me.rbtnePart.AutoHeight = False
        Me.rbtnePart.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Search", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtnePart.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, "Click to search/list parts", Nothing, Nothing, True)})
        Me.rbtnePart.EditValueChangedDelay = 1500
        Me.rbtnePart.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.rbtnePart.Name = "rbtnePart"
        Me.rbtnePart.Session = Nothing
        '
        'BelnorexGridMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.panAdd)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridMaterial"
        Me.Size = New System.Drawing.Size(1370, 416)
        CType(Me.rluVendor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.calcUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneAccept, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtxtMarkup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtxtSalePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rspeMarkup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panAdd.ResumeLayout(False)
        CType(Me.layoutAddMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.layoutAddMaterial.ResumeLayout(False)
        CType(Me.luVendor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalSell.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitSell.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSaveAndNew.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitCost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BmsBandedGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnePart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPartEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnePart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
