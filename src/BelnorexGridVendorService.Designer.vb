Partial Class BelnorexGridVendorService
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode4 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorService))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject25 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject26 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject27 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject28 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions3 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions4 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.gvVendorCommissions = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcService = New DevExpress.XtraGrid.GridControl()
        Me.gvCommission = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gvServiceBand = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandIcon = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandQuantity = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandCode = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandProduct = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rbteChangeProduct = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colBandDescription = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandGroup = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandCategory = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandSite = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rluSites = New Belnorex.xUi.RepositoryItemBelnorexLookupEdit()
        Me.colBandSiteAddress = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandServiceNumber = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandUpgrade = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rbteUpgradeService = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.bandMobile = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandContractType = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rluContractType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colBandProposedDevice = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandProposedSerialNumber = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandMroProduct = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandMobileProvisionDate = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandAssignedDevice = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandAssignedStock = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandAroProduct = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.bandMultiplier = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandMultiplier = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand9 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandTotalSaleCommissionEstimated = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandTotalSalesCommission = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandTotalVendorCommissionEstimated = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandTotalVendorCommission = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.bandRevenue = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandAnnualRevenue = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandOnceOffRevenue = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand10 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandOrderNumber = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandReferenceNumber = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandOrderLineNumber = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandClaimReference = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand8 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandIsComplete = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandProvisionedDate = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandIsSuperceded = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandIsReadyForProcessing = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandManualCommission = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandIsSinglePayment = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand6 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandIsSubmitted = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandSubmittedOn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandSubmittedBy = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandSubmissionDate = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand7 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandIsCancelled = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandCancelledOn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandCancelledBy = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.bandDPT = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBandSaleRevision = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandAttachment = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBandInstallationProduct = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rbteChangeSite = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barMain = New DevExpress.XtraBars.Bar()
        Me.mnuSelect = New DevExpress.XtraBars.BarSubItem()
        Me.mnubSelectOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubSelectProduct = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubSelectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuAdd = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAddDirect = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubNewServices = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubImportDPT = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuUpdate = New DevExpress.XtraBars.BarSubItem()
        Me.mnubSetOrdered = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubSetSuperceded = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubSetCancelled = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuUpdateMultiplier = New DevExpress.XtraBars.BarButtonItem()
        Me.chkShowCancelled = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowSuperceded = New DevExpress.XtraBars.BarCheckItem()
        Me.mnuAddColumn = New DevExpress.XtraBars.BarSubItem()
        Me.mnuViews = New DevExpress.XtraBars.BarSubItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.chkObsolete = New DevExpress.XtraBars.BarCheckItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCheckItem2 = New DevExpress.XtraBars.BarCheckItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.gridProduct = New Belnorex.BelnorexGridVendorServiceProduct2()
        Me.OfficeNavigationBar1 = New DevExpress.XtraBars.Navigation.OfficeNavigationBar()
        Me.btnViewAll = New DevExpress.XtraBars.Navigation.NavigationBarItem()
        Me.btnViewComplex = New DevExpress.XtraBars.Navigation.NavigationBarItem()
        Me.btnViewFixed = New DevExpress.XtraBars.Navigation.NavigationBarItem()
        Me.btnViewMobiles = New DevExpress.XtraBars.Navigation.NavigationBarItem()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl3 = New DevExpress.Utils.FlyoutPanelControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEdit5 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit4 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.pnlUpdateOrder = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.txtOrderReferenceNumber = New DevExpress.XtraEditors.TextEdit()
        Me.txtOrderNumber = New DevExpress.XtraEditors.TextEdit()
        Me.dteOrderSubmissionDate = New DevExpress.XtraEditors.DateEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.gvVendorCommissions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvCommission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvServiceBand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbteChangeProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluSites, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbteUpgradeService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluContractType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbteChangeSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.OfficeNavigationBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.FlyoutPanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl3.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUpdateOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUpdateOrder.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtOrderReferenceNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteOrderSubmissionDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteOrderSubmissionDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gvVendorCommissions
        '
        Me.gvVendorCommissions.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.gvVendorCommissions.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.gvVendorCommissions.GridControl = Me.gcService
        Me.gvVendorCommissions.Name = "gvVendorCommissions"
        Me.gvVendorCommissions.NewItemRowText = "Click in this row to add a new contract"
        Me.gvVendorCommissions.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gvVendorCommissions.OptionsDetail.EnableMasterViewMode = False
        Me.gvVendorCommissions.OptionsView.ColumnAutoWidth = False
        Me.gvVendorCommissions.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvVendorCommissions.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvVendorCommissions.OptionsView.ShowFooter = True
        Me.gvVendorCommissions.OptionsView.ShowGroupPanel = False
        Me.gvVendorCommissions.RowSeparatorHeight = 2
        '
        'gcService
        '
        Me.gcService.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gcService.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.gcService.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.gcService.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gcService.EmbeddedNavigator.TextStringFormat = "{1} Contracts"
        GridLevelNode1.LevelTemplate = Me.gvVendorCommissions
        GridLevelNode1.RelationName = "VendorCommission"
        GridLevelNode2.RelationName = "VendorPayment"
        GridLevelNode3.LevelTemplate = Me.gvCommission
        GridLevelNode3.RelationName = "DealerCommission"
        GridLevelNode4.RelationName = "DealerPayment"
        Me.gcService.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1, GridLevelNode2, GridLevelNode3, GridLevelNode4})
        Me.gcService.Location = New System.Drawing.Point(33, 69)
        Me.gcService.MainView = Me.gvServiceBand
        Me.gcService.Name = "gcService"
        Me.gcService.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbteChangeSite, Me.rluSites, Me.rbteChangeProduct, Me.rbteUpgradeService, Me.rluContractType})
        Me.gcService.Size = New System.Drawing.Size(2574, 400)
        Me.gcService.TabIndex = 0
        Me.gcService.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvCommission, Me.gvServiceBand, Me.gvVendorCommissions})
        '
        'gvCommission
        '
        Me.gvCommission.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.gvCommission.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.gvCommission.GridControl = Me.gcService
        Me.gvCommission.Name = "gvCommission"
        Me.gvCommission.NewItemRowText = "Click in this row to add a new contract"
        Me.gvCommission.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gvCommission.OptionsDetail.EnableMasterViewMode = False
        Me.gvCommission.OptionsView.ColumnAutoWidth = False
        Me.gvCommission.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvCommission.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvCommission.OptionsView.ShowFooter = True
        Me.gvCommission.OptionsView.ShowGroupPanel = False
        Me.gvCommission.RowSeparatorHeight = 2
        '
        'gvServiceBand
        '
        Me.gvServiceBand.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.gvServiceBand.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.gvServiceBand.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand4, Me.GridBand3, Me.bandMobile, Me.bandMultiplier, Me.gridBand9, Me.bandRevenue, Me.gridBand10, Me.gridBand8, Me.gridBand6, Me.gridBand7, Me.bandDPT})
        Me.gvServiceBand.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colBandIcon, Me.colBandQuantity, Me.colBandCode, Me.colBandProduct, Me.colBandCategory, Me.colBandGroup, Me.colBandMultiplier, Me.colBandOnceOffRevenue, Me.colBandAnnualRevenue, Me.colBandIsSubmitted, Me.colBandCancelledOn, Me.colBandCancelledBy, Me.colBandSubmittedOn, Me.colBandSubmittedBy, Me.colBandOrderNumber, Me.colBandOrderLineNumber, Me.colBandIsSuperceded, Me.colBandIsCancelled, Me.colBandSaleRevision, Me.colBandServiceNumber, Me.colBandProposedDevice, Me.colBandProposedSerialNumber, Me.colBandAssignedStock, Me.colBandMroProduct, Me.colBandSite, Me.colBandSiteAddress, Me.colBandUpgrade, Me.colBandAttachment, Me.colBandTotalVendorCommission, Me.colBandTotalSalesCommission, Me.colBandIsReadyForProcessing, Me.colBandIsComplete, Me.colBandDescription, Me.colBandManualCommission, Me.colBandReferenceNumber, Me.colBandSubmissionDate, Me.colBandProvisionedDate, Me.colBandIsSinglePayment, Me.colBandAroProduct, Me.colBandInstallationProduct, Me.colBandAssignedDevice, Me.colBandContractType, Me.colBandMobileProvisionDate, Me.colBandClaimReference, Me.colBandTotalVendorCommissionEstimated, Me.colBandTotalSaleCommissionEstimated})
        Me.gvServiceBand.CustomizationFormBounds = New System.Drawing.Rectangle(957, 654, 266, 208)
        Me.gvServiceBand.GridControl = Me.gcService
        Me.gvServiceBand.Name = "gvServiceBand"
        Me.gvServiceBand.NewItemRowText = "Click in this row to add a new contract"
        Me.gvServiceBand.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvServiceBand.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gvServiceBand.OptionsCustomization.AllowChangeColumnParent = True
        Me.gvServiceBand.OptionsDetail.AllowBelnorexEmptyDetails = True
        Me.gvServiceBand.OptionsDetail.DetailMode = DevExpress.XtraGrid.Views.Grid.DetailMode.Embedded
        Me.gvServiceBand.OptionsDetail.SmartDetailBelnorexButtonMode = DevExpress.XtraGrid.Views.Grid.DetailBelnorexButtonMode.AlwaysEnabled
        Me.gvServiceBand.OptionsSelection.MultiSelect = True
        Me.gvServiceBand.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvServiceBand.OptionsView.ShowFooter = True
        Me.gvServiceBand.OptionsView.ShowGroupPanel = False
        Me.gvServiceBand.RowSeparatorHeight = 2
        '
        'gridBand4
        '
        Me.gridBand4.Columns.Add(Me.colBandIcon)
        Me.gridBand4.Name = "gridBand4"
        Me.gridBand4.VisibleIndex = 0
        Me.gridBand4.Width = 25
        '
        'colBandIcon
        '
        Me.colBandIcon.Name = "colBandIcon"
        Me.colBandIcon.OptionsColumn.AllowEdit = False
        Me.colBandIcon.OptionsColumn.AllowFocus = False
        Me.colBandIcon.OptionsColumn.AllowMove = False
        Me.colBandIcon.OptionsColumn.AllowShowHide = False
        Me.colBandIcon.OptionsColumn.AllowSize = False
        Me.colBandIcon.RowCount = 2
        Me.colBandIcon.Visible = True
        Me.colBandIcon.Width = 25
        '
        'GridBand3
        '
        Me.GridBand3.Columns.Add(Me.colBandQuantity)
        Me.GridBand3.Columns.Add(Me.colBandCode)
        Me.GridBand3.Columns.Add(Me.colBandProduct)
        Me.GridBand3.Columns.Add(Me.colBandDescription)
        Me.GridBand3.Columns.Add(Me.colBandGroup)
        Me.GridBand3.Columns.Add(Me.colBandCategory)
        Me.GridBand3.Columns.Add(Me.colBandSite)
        Me.GridBand3.Columns.Add(Me.colBandSiteAddress)
        Me.GridBand3.Columns.Add(Me.colBandServiceNumber)
        Me.GridBand3.Columns.Add(Me.colBandUpgrade)
        Me.GridBand3.Name = "GridBand3"
        Me.GridBand3.VisibleIndex = 1
        Me.GridBand3.Width = 532
        '
        'colBandQuantity
        '
        Me.colBandQuantity.Caption = "Qty"
        Me.colBandQuantity.Name = "colBandQuantity"
        Me.colBandQuantity.Visible = True
        Me.colBandQuantity.Width = 32
        '
        'colBandCode
        '
        Me.colBandCode.Caption = "Code"
        Me.colBandCode.FieldName = "colProduct"
        Me.colBandCode.Name = "colBandCode"
        Me.colBandCode.OptionsColumn.ReadOnly = True
        Me.colBandCode.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        Me.colBandCode.Width = 78
        '
        'colBandProduct
        '
        Me.colBandProduct.Caption = "Product"
        Me.colBandProduct.ColumnEdit = Me.rbteChangeProduct
        Me.colBandProduct.Name = "colBandProduct"
        Me.colBandProduct.OptionsColumn.AllowEdit = False
        Me.colBandProduct.OptionsColumn.AllowFocus = False
        Me.colBandProduct.OptionsColumn.ReadOnly = True
        Me.colBandProduct.Visible = True
        Me.colBandProduct.Width = 125
        '
        'rbteChangeProduct
        '
        Me.rbteChangeProduct.AutoHeight = False
        Me.rbteChangeProduct.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.rbteChangeProduct.Name = "rbteChangeProduct"
        '
        'colBandDescription
        '
        Me.colBandDescription.Caption = "Description"
        Me.colBandDescription.Name = "colBandDescription"
        Me.colBandDescription.OptionsColumn.ReadOnly = True
        Me.colBandDescription.Visible = True
        Me.colBandDescription.Width = 242
        '
        'colBandGroup
        '
        Me.colBandGroup.Caption = "Group"
        Me.colBandGroup.Name = "colBandGroup"
        Me.colBandGroup.OptionsColumn.ReadOnly = True
        Me.colBandGroup.Visible = True
        Me.colBandGroup.Width = 133
        '
        'colBandCategory
        '
        Me.colBandCategory.Caption = "Category"
        Me.colBandCategory.Name = "colBandCategory"
        Me.colBandCategory.Width = 361
        '
        'colBandSite
        '
        Me.colBandSite.Caption = "Site"
        Me.colBandSite.ColumnEdit = Me.rluSites
        Me.colBandSite.Name = "colBandSite"
        Me.colBandSite.RowIndex = 1
        Me.colBandSite.Visible = True
        Me.colBandSite.Width = 156
        '
        'rluSites
        '
        Me.rluSites.AutoHeight = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        Me.rluSites.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "Edit current site", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "Create New site", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rluSites.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("DisplayName", "Display Name", 300, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Address", "Address", 200, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.rluSites.DisplayMember = "DisplayName"
        Me.rluSites.Name = "rluSites"
        Me.rluSites.ValueMember = "This"
        '
        'colBandSiteAddress
        '
        Me.colBandSiteAddress.Caption = "Site Address"
        Me.colBandSiteAddress.Name = "colBandSiteAddress"
        Me.colBandSiteAddress.OptionsColumn.ReadOnly = True
        Me.colBandSiteAddress.RowIndex = 1
        Me.colBandSiteAddress.Width = 223
        '
        'colBandServiceNumber
        '
        Me.colBandServiceNumber.Caption = "Service Number"
        Me.colBandServiceNumber.Name = "colBandServiceNumber"
        Me.colBandServiceNumber.RowIndex = 1
        Me.colBandServiceNumber.Visible = True
        Me.colBandServiceNumber.Width = 245
        '
        'colBandUpgrade
        '
        Me.colBandUpgrade.Caption = "Upgrade from"
        Me.colBandUpgrade.ColumnEdit = Me.rbteUpgradeService
        Me.colBandUpgrade.Name = "colBandUpgrade"
        Me.colBandUpgrade.OptionsColumn.ReadOnly = True
        Me.colBandUpgrade.RowIndex = 1
        Me.colBandUpgrade.Visible = True
        Me.colBandUpgrade.Width = 131
        '
        'rbteUpgradeService
        '
        Me.rbteUpgradeService.AutoHeight = False
        Me.rbteUpgradeService.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "Select an upgrade product", "select", Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete, "", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "Clear field", "clear", Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbteUpgradeService.Name = "rbteUpgradeService"
        Me.rbteUpgradeService.ReadOnly = True
        '
        'bandMobile
        '
        Me.bandMobile.Caption = "Mobile"
        Me.bandMobile.Columns.Add(Me.colBandContractType)
        Me.bandMobile.Columns.Add(Me.colBandProposedDevice)
        Me.bandMobile.Columns.Add(Me.colBandProposedSerialNumber)
        Me.bandMobile.Columns.Add(Me.colBandMroProduct)
        Me.bandMobile.Columns.Add(Me.colBandMobileProvisionDate)
        Me.bandMobile.Columns.Add(Me.colBandAssignedDevice)
        Me.bandMobile.Columns.Add(Me.colBandAssignedStock)
        Me.bandMobile.Columns.Add(Me.colBandAroProduct)
        Me.bandMobile.Name = "bandMobile"
        Me.bandMobile.VisibleIndex = 2
        Me.bandMobile.Width = 588
        '
        'colBandContractType
        '
        Me.colBandContractType.Caption = "Contract Type"
        Me.colBandContractType.ColumnEdit = Me.rluContractType
        Me.colBandContractType.Name = "colBandContractType"
        Me.colBandContractType.Visible = True
        Me.colBandContractType.Width = 132
        '
        'rluContractType
        '
        Me.rluContractType.AutoHeight = False
        Me.rluContractType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluContractType.Name = "rluContractType"
        '
        'colBandProposedDevice
        '
        Me.colBandProposedDevice.Caption = "Device"
        Me.colBandProposedDevice.Name = "colBandProposedDevice"
        Me.colBandProposedDevice.Visible = True
        Me.colBandProposedDevice.Width = 117
        '
        'colBandProposedSerialNumber
        '
        Me.colBandProposedSerialNumber.Caption = "Proposed SN"
        Me.colBandProposedSerialNumber.Name = "colBandProposedSerialNumber"
        Me.colBandProposedSerialNumber.Visible = True
        Me.colBandProposedSerialNumber.Width = 173
        '
        'colBandMroProduct
        '
        Me.colBandMroProduct.Caption = "MRO Plan"
        Me.colBandMroProduct.ColumnEdit = Me.rbteChangeProduct
        Me.colBandMroProduct.Name = "colBandMroProduct"
        Me.colBandMroProduct.Visible = True
        Me.colBandMroProduct.Width = 166
        '
        'colBandMobileProvisionDate
        '
        Me.colBandMobileProvisionDate.Caption = "Provisioned Date"
        Me.colBandMobileProvisionDate.Name = "colBandMobileProvisionDate"
        Me.colBandMobileProvisionDate.RowIndex = 1
        Me.colBandMobileProvisionDate.Visible = True
        Me.colBandMobileProvisionDate.Width = 114
        '
        'colBandAssignedDevice
        '
        Me.colBandAssignedDevice.Caption = "Assigned Device"
        Me.colBandAssignedDevice.ColumnEdit = Me.rbteChangeProduct
        Me.colBandAssignedDevice.Name = "colBandAssignedDevice"
        Me.colBandAssignedDevice.RowIndex = 1
        Me.colBandAssignedDevice.Visible = True
        Me.colBandAssignedDevice.Width = 138
        '
        'colBandAssignedStock
        '
        Me.colBandAssignedStock.Caption = "Assigned Stock"
        Me.colBandAssignedStock.Name = "colBandAssignedStock"
        Me.colBandAssignedStock.RowIndex = 1
        Me.colBandAssignedStock.Visible = True
        Me.colBandAssignedStock.Width = 202
        '
        'colBandAroProduct
        '
        Me.colBandAroProduct.Caption = "ARO Product"
        Me.colBandAroProduct.ColumnEdit = Me.rbteChangeProduct
        Me.colBandAroProduct.Name = "colBandAroProduct"
        Me.colBandAroProduct.RowIndex = 1
        Me.colBandAroProduct.Visible = True
        Me.colBandAroProduct.Width = 134
        '
        'bandMultiplier
        '
        Me.bandMultiplier.Columns.Add(Me.colBandMultiplier)
        Me.bandMultiplier.Name = "bandMultiplier"
        Me.bandMultiplier.VisibleIndex = 3
        Me.bandMultiplier.Width = 65
        '
        'colBandMultiplier
        '
        Me.colBandMultiplier.AutoFillDown = True
        Me.colBandMultiplier.Caption = "Multiplier"
        Me.colBandMultiplier.DisplayFormat.FormatString = "n2"
        Me.colBandMultiplier.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandMultiplier.Name = "colBandMultiplier"
        Me.colBandMultiplier.Visible = True
        Me.colBandMultiplier.Width = 65
        '
        'gridBand9
        '
        Me.gridBand9.Caption = "Commissions"
        Me.gridBand9.Columns.Add(Me.colBandTotalSaleCommissionEstimated)
        Me.gridBand9.Columns.Add(Me.colBandTotalSalesCommission)
        Me.gridBand9.Columns.Add(Me.colBandTotalVendorCommissionEstimated)
        Me.gridBand9.Columns.Add(Me.colBandTotalVendorCommission)
        Me.gridBand9.Name = "gridBand9"
        Me.gridBand9.VisibleIndex = 4
        Me.gridBand9.Width = 204
        '
        'colBandTotalSaleCommissionEstimated
        '
        Me.colBandTotalSaleCommissionEstimated.Caption = "Est. Dlr Comm"
        Me.colBandTotalSaleCommissionEstimated.DisplayFormat.FormatString = "c2"
        Me.colBandTotalSaleCommissionEstimated.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandTotalSaleCommissionEstimated.Name = "colBandTotalSaleCommissionEstimated"
        Me.colBandTotalSaleCommissionEstimated.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:C2}")})
        Me.colBandTotalSaleCommissionEstimated.Visible = True
        Me.colBandTotalSaleCommissionEstimated.Width = 107
        '
        'colBandTotalSalesCommission
        '
        Me.colBandTotalSalesCommission.Caption = "Expect. Dlr Comm"
        Me.colBandTotalSalesCommission.DisplayFormat.FormatString = "c2"
        Me.colBandTotalSalesCommission.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandTotalSalesCommission.Name = "colBandTotalSalesCommission"
        Me.colBandTotalSalesCommission.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:c2}")})
        Me.colBandTotalSalesCommission.Visible = True
        Me.colBandTotalSalesCommission.Width = 97
        '
        'colBandTotalVendorCommissionEstimated
        '
        Me.colBandTotalVendorCommissionEstimated.Caption = "Est. Telstra Comm"
        Me.colBandTotalVendorCommissionEstimated.DisplayFormat.FormatString = "c2"
        Me.colBandTotalVendorCommissionEstimated.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandTotalVendorCommissionEstimated.Name = "colBandTotalVendorCommissionEstimated"
        Me.colBandTotalVendorCommissionEstimated.RowIndex = 1
        Me.colBandTotalVendorCommissionEstimated.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:C2}")})
        Me.colBandTotalVendorCommissionEstimated.Visible = True
        Me.colBandTotalVendorCommissionEstimated.Width = 107
        '
        'colBandTotalVendorCommission
        '
        Me.colBandTotalVendorCommission.Caption = "Expect. Telstra Comm"
        Me.colBandTotalVendorCommission.DisplayFormat.FormatString = "c2"
        Me.colBandTotalVendorCommission.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandTotalVendorCommission.Name = "colBandTotalVendorCommission"
        Me.colBandTotalVendorCommission.RowIndex = 1
        Me.colBandTotalVendorCommission.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:C2}")})
        Me.colBandTotalVendorCommission.Visible = True
        Me.colBandTotalVendorCommission.Width = 97
        '
        'bandRevenue
        '
        Me.bandRevenue.Caption = "Telstra Revenue"
        Me.bandRevenue.Columns.Add(Me.colBandAnnualRevenue)
        Me.bandRevenue.Columns.Add(Me.colBandOnceOffRevenue)
        Me.bandRevenue.Name = "bandRevenue"
        Me.bandRevenue.VisibleIndex = 5
        Me.bandRevenue.Width = 134
        '
        'colBandAnnualRevenue
        '
        Me.colBandAnnualRevenue.Caption = "Annual Revenue"
        Me.colBandAnnualRevenue.DisplayFormat.FormatString = "c2"
        Me.colBandAnnualRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandAnnualRevenue.Name = "colBandAnnualRevenue"
        Me.colBandAnnualRevenue.OptionsColumn.ReadOnly = True
        Me.colBandAnnualRevenue.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:c2}")})
        Me.colBandAnnualRevenue.Visible = True
        Me.colBandAnnualRevenue.Width = 134
        '
        'colBandOnceOffRevenue
        '
        Me.colBandOnceOffRevenue.Caption = "Once Off Revenue"
        Me.colBandOnceOffRevenue.DisplayFormat.FormatString = "c2"
        Me.colBandOnceOffRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBandOnceOffRevenue.Name = "colBandOnceOffRevenue"
        Me.colBandOnceOffRevenue.RowIndex = 1
        Me.colBandOnceOffRevenue.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:c2}")})
        Me.colBandOnceOffRevenue.Visible = True
        Me.colBandOnceOffRevenue.Width = 134
        '
        'gridBand10
        '
        Me.gridBand10.Caption = "Order"
        Me.gridBand10.Columns.Add(Me.colBandOrderNumber)
        Me.gridBand10.Columns.Add(Me.colBandReferenceNumber)
        Me.gridBand10.Columns.Add(Me.colBandOrderLineNumber)
        Me.gridBand10.Columns.Add(Me.colBandClaimReference)
        Me.gridBand10.Name = "gridBand10"
        Me.gridBand10.VisibleIndex = 6
        Me.gridBand10.Width = 286
        '
        'colBandOrderNumber
        '
        Me.colBandOrderNumber.Caption = "Order #"
        Me.colBandOrderNumber.Name = "colBandOrderNumber"
        Me.colBandOrderNumber.Visible = True
        Me.colBandOrderNumber.Width = 142
        '
        'colBandReferenceNumber
        '
        Me.colBandReferenceNumber.Caption = "Ref #"
        Me.colBandReferenceNumber.Name = "colBandReferenceNumber"
        Me.colBandReferenceNumber.Visible = True
        Me.colBandReferenceNumber.Width = 144
        '
        'colBandOrderLineNumber
        '
        Me.colBandOrderLineNumber.Caption = "Order Line #"
        Me.colBandOrderLineNumber.Name = "colBandOrderLineNumber"
        Me.colBandOrderLineNumber.RowIndex = 1
        Me.colBandOrderLineNumber.Visible = True
        Me.colBandOrderLineNumber.Width = 144
        '
        'colBandClaimReference
        '
        Me.colBandClaimReference.Caption = "Claim Ref #"
        Me.colBandClaimReference.Name = "colBandClaimReference"
        Me.colBandClaimReference.RowIndex = 1
        Me.colBandClaimReference.Visible = True
        Me.colBandClaimReference.Width = 142
        '
        'gridBand8
        '
        Me.gridBand8.Caption = "Status"
        Me.gridBand8.Columns.Add(Me.colBandIsComplete)
        Me.gridBand8.Columns.Add(Me.colBandProvisionedDate)
        Me.gridBand8.Columns.Add(Me.colBandIsSuperceded)
        Me.gridBand8.Columns.Add(Me.colBandIsReadyForProcessing)
        Me.gridBand8.Columns.Add(Me.colBandManualCommission)
        Me.gridBand8.Columns.Add(Me.colBandIsSinglePayment)
        Me.gridBand8.Name = "gridBand8"
        Me.gridBand8.VisibleIndex = 7
        Me.gridBand8.Width = 323
        '
        'colBandIsComplete
        '
        Me.colBandIsComplete.Caption = "Complete?"
        Me.colBandIsComplete.Name = "colBandIsComplete"
        Me.colBandIsComplete.Visible = True
        Me.colBandIsComplete.Width = 63
        '
        'colBandProvisionedDate
        '
        Me.colBandProvisionedDate.Caption = "Provisioned Date"
        Me.colBandProvisionedDate.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colBandProvisionedDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colBandProvisionedDate.Name = "colBandProvisionedDate"
        Me.colBandProvisionedDate.Visible = True
        Me.colBandProvisionedDate.Width = 141
        '
        'colBandIsSuperceded
        '
        Me.colBandIsSuperceded.Caption = "Superceded?"
        Me.colBandIsSuperceded.Name = "colBandIsSuperceded"
        Me.colBandIsSuperceded.Visible = True
        Me.colBandIsSuperceded.Width = 119
        '
        'colBandIsReadyForProcessing
        '
        Me.colBandIsReadyForProcessing.Caption = "Ready for Processing?"
        Me.colBandIsReadyForProcessing.Name = "colBandIsReadyForProcessing"
        Me.colBandIsReadyForProcessing.RowIndex = 1
        Me.colBandIsReadyForProcessing.Visible = True
        Me.colBandIsReadyForProcessing.Width = 121
        '
        'colBandManualCommission
        '
        Me.colBandManualCommission.Caption = "Manual Commissions?"
        Me.colBandManualCommission.Name = "colBandManualCommission"
        Me.colBandManualCommission.RowIndex = 1
        Me.colBandManualCommission.Visible = True
        Me.colBandManualCommission.Width = 111
        '
        'colBandIsSinglePayment
        '
        Me.colBandIsSinglePayment.Caption = "Single Payment?"
        Me.colBandIsSinglePayment.Name = "colBandIsSinglePayment"
        Me.colBandIsSinglePayment.RowIndex = 1
        Me.colBandIsSinglePayment.ToolTip = "Overrides the automatic split payment on products and combines as one payment"
        Me.colBandIsSinglePayment.Visible = True
        Me.colBandIsSinglePayment.Width = 91
        '
        'gridBand6
        '
        Me.gridBand6.Caption = "Submission"
        Me.gridBand6.Columns.Add(Me.colBandIsSubmitted)
        Me.gridBand6.Columns.Add(Me.colBandSubmittedOn)
        Me.gridBand6.Columns.Add(Me.colBandSubmittedBy)
        Me.gridBand6.Columns.Add(Me.colBandSubmissionDate)
        Me.gridBand6.Name = "gridBand6"
        Me.gridBand6.VisibleIndex = 8
        Me.gridBand6.Width = 197
        '
        'colBandIsSubmitted
        '
        Me.colBandIsSubmitted.Caption = "Submitted?"
        Me.colBandIsSubmitted.Name = "colBandIsSubmitted"
        Me.colBandIsSubmitted.Visible = True
        Me.colBandIsSubmitted.Width = 73
        '
        'colBandSubmittedOn
        '
        Me.colBandSubmittedOn.Caption = "Submitted On"
        Me.colBandSubmittedOn.Name = "colBandSubmittedOn"
        Me.colBandSubmittedOn.OptionsColumn.ReadOnly = True
        Me.colBandSubmittedOn.Visible = True
        Me.colBandSubmittedOn.Width = 124
        '
        'colBandSubmittedBy
        '
        Me.colBandSubmittedBy.Caption = "Submitted By"
        Me.colBandSubmittedBy.Name = "colBandSubmittedBy"
        Me.colBandSubmittedBy.OptionsColumn.ReadOnly = True
        Me.colBandSubmittedBy.RowIndex = 1
        Me.colBandSubmittedBy.Visible = True
        Me.colBandSubmittedBy.Width = 96
        '
        'colBandSubmissionDate
        '
        Me.colBandSubmissionDate.Caption = "Submission Date"
        Me.colBandSubmissionDate.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colBandSubmissionDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colBandSubmissionDate.Name = "colBandSubmissionDate"
        Me.colBandSubmissionDate.RowIndex = 1
        Me.colBandSubmissionDate.Visible = True
        Me.colBandSubmissionDate.Width = 101
        '
        'gridBand7
        '
        Me.gridBand7.Caption = "Cancellation"
        Me.gridBand7.Columns.Add(Me.colBandIsCancelled)
        Me.gridBand7.Columns.Add(Me.colBandCancelledOn)
        Me.gridBand7.Columns.Add(Me.colBandCancelledBy)
        Me.gridBand7.Name = "gridBand7"
        Me.gridBand7.VisibleIndex = 9
        Me.gridBand7.Width = 161
        '
        'colBandIsCancelled
        '
        Me.colBandIsCancelled.Caption = "Cancelled?"
        Me.colBandIsCancelled.Name = "colBandIsCancelled"
        Me.colBandIsCancelled.Visible = True
        Me.colBandIsCancelled.Width = 72
        '
        'colBandCancelledOn
        '
        Me.colBandCancelledOn.Caption = "Cancelled On"
        Me.colBandCancelledOn.Name = "colBandCancelledOn"
        Me.colBandCancelledOn.Visible = True
        Me.colBandCancelledOn.Width = 89
        '
        'colBandCancelledBy
        '
        Me.colBandCancelledBy.Caption = "Cancelled By"
        Me.colBandCancelledBy.Name = "colBandCancelledBy"
        Me.colBandCancelledBy.RowIndex = 1
        Me.colBandCancelledBy.Visible = True
        Me.colBandCancelledBy.Width = 161
        '
        'bandDPT
        '
        Me.bandDPT.Caption = "DPT"
        Me.bandDPT.Columns.Add(Me.colBandSaleRevision)
        Me.bandDPT.Columns.Add(Me.colBandAttachment)
        Me.bandDPT.Name = "bandDPT"
        Me.bandDPT.VisibleIndex = 10
        Me.bandDPT.Width = 139
        '
        'colBandSaleRevision
        '
        Me.colBandSaleRevision.Caption = "Sale Revision"
        Me.colBandSaleRevision.Name = "colBandSaleRevision"
        Me.colBandSaleRevision.Visible = True
        Me.colBandSaleRevision.Width = 139
        '
        'colBandAttachment
        '
        Me.colBandAttachment.Caption = "DPT Attachment"
        Me.colBandAttachment.Name = "colBandAttachment"
        Me.colBandAttachment.RowIndex = 1
        Me.colBandAttachment.Visible = True
        Me.colBandAttachment.Width = 139
        '
        'colBandInstallationProduct
        '
        Me.colBandInstallationProduct.Caption = "Installation Product"
        Me.colBandInstallationProduct.Name = "colBandInstallationProduct"
        Me.colBandInstallationProduct.Visible = True
        '
        'rbteChangeSite
        '
        Me.rbteChangeSite.AutoHeight = False
        EditorButtonImageOptions5.Image = CType(resources.GetObject("EditorButtonImageOptions5.Image"), System.Drawing.Image)
        EditorButtonImageOptions6.Image = CType(resources.GetObject("EditorButtonImageOptions6.Image"), System.Drawing.Image)
        EditorButtonImageOptions7.Image = CType(resources.GetObject("EditorButtonImageOptions7.Image"), System.Drawing.Image)
        Me.rbteChangeSite.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "Change Client", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "Create New Site", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions7, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject25, SerializableAppearanceObject26, SerializableAppearanceObject27, SerializableAppearanceObject28, "Edit Client", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbteChangeSite.Name = "rbteChangeSite"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barMain, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5, Me.mnubSetSuperceded, Me.BarButtonItem7, Me.mnuAdd, Me.mnubImportDPT, Me.mnubNewServices, Me.mnuUpdate, Me.mnuSelect, Me.mnubDelete, Me.mnubSetCancelled, Me.mnubSetOrdered, Me.mnubSelectOrder, Me.mnubSelectProduct, Me.mnubSelectAll, Me.BarCheckItem1, Me.BarCheckItem2, Me.chkObsolete, Me.chkShowCancelled, Me.chkShowSuperceded, Me.mnuAddColumn, Me.mnuViews, Me.mnuUpdateMultiplier, Me.BarButtonItem6, Me.BarButtonItem8, Me.BarButtonItem9, Me.BarButtonItem10, Me.BarButtonItem11, Me.btnAddDirect})
        Me.BarManager1.MainMenu = Me.barMain
        Me.BarManager1.MaxItemId = 43
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        '
        'barMain
        '
        Me.barMain.BarName = "Main menu"
        Me.barMain.DockCol = 0
        Me.barMain.DockRow = 0
        Me.barMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuSelect), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuAdd, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuUpdate, True), New DevExpress.XtraBars.LinkPersistInfo(Me.chkShowCancelled), New DevExpress.XtraBars.LinkPersistInfo(Me.chkShowSuperceded), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuAddColumn), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuViews)})
        Me.barMain.OptionsBar.AllowQuickCustomization = False
        Me.barMain.OptionsBar.DisableClose = True
        Me.barMain.OptionsBar.DisableCustomization = True
        Me.barMain.OptionsBar.DrawDragBorder = False
        Me.barMain.OptionsBar.UseWholeRow = True
        Me.barMain.Text = "Main menu"
        '
        'mnuSelect
        '
        Me.mnuSelect.Caption = "Select"
        Me.mnuSelect.Id = 19
        Me.mnuSelect.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnubSelectOrder), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubSelectProduct), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubSelectAll)})
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'mnubSelectOrder
        '
        Me.mnubSelectOrder.Caption = "Select Order"
        Me.mnubSelectOrder.Id = 23
        Me.mnubSelectOrder.Name = "mnubSelectOrder"
        '
        'mnubSelectProduct
        '
        Me.mnubSelectProduct.Caption = "Select Product"
        Me.mnubSelectProduct.Id = 24
        Me.mnubSelectProduct.Name = "mnubSelectProduct"
        '
        'mnubSelectAll
        '
        Me.mnubSelectAll.Caption = "Select All"
        Me.mnubSelectAll.Id = 25
        Me.mnubSelectAll.Name = "mnubSelectAll"
        '
        'mnuAdd
        '
        Me.mnuAdd.Caption = "Add"
        Me.mnuAdd.Id = 14
        Me.mnuAdd.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Caption, Me.BarButtonItem9, "Complex Data"), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem8), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem6), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem11), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem10), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAddDirect), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubNewServices, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubImportDPT, True)})
        Me.mnuAdd.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "Add  Complex Data"
        Me.BarButtonItem9.Id = 39
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "Mobile Service"
        Me.BarButtonItem8.Id = 38
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Fixed Service"
        Me.BarButtonItem6.Id = 37
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "TID"
        Me.BarButtonItem11.Id = 41
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "BSIP"
        Me.BarButtonItem10.Id = 40
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'btnAddDirect
        '
        Me.btnAddDirect.Caption = "Direct Product/Service"
        Me.btnAddDirect.Id = 42
        Me.btnAddDirect.Name = "btnAddDirect"
        '
        'mnubNewServices
        '
        Me.mnubNewServices.Caption = "Any Product (old BMS way)"
        Me.mnubNewServices.Id = 16
        Me.mnubNewServices.Name = "mnubNewServices"
        '
        'mnubImportDPT
        '
        Me.mnubImportDPT.Caption = "Import DPT"
        Me.mnubImportDPT.Id = 15
        Me.mnubImportDPT.Name = "mnubImportDPT"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Caption = "Update Selected"
        Me.mnuUpdate.Id = 17
        Me.mnuUpdate.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnubSetOrdered), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubSetSuperceded, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubSetCancelled, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnubDelete, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuUpdateMultiplier, True)})
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'mnubSetOrdered
        '
        Me.mnubSetOrdered.Caption = "Submit Selected Services"
        Me.mnubSetOrdered.Id = 22
        Me.mnubSetOrdered.Name = "mnubSetOrdered"
        '
        'mnubSetSuperceded
        '
        Me.mnubSetSuperceded.Caption = "Supercede Selected Services"
        Me.mnubSetSuperceded.Id = 12
        Me.mnubSetSuperceded.Name = "mnubSetSuperceded"
        '
        'mnubSetCancelled
        '
        Me.mnubSetCancelled.Caption = "Cancel Selected Services"
        Me.mnubSetCancelled.Id = 21
        Me.mnubSetCancelled.Name = "mnubSetCancelled"
        '
        'mnubDelete
        '
        Me.mnubDelete.Caption = "Delete Selected Services"
        Me.mnubDelete.Id = 20
        Me.mnubDelete.Name = "mnubDelete"
        '
        'mnuUpdateMultiplier
        '
        Me.mnuUpdateMultiplier.Caption = "Update Multiplier"
        Me.mnuUpdateMultiplier.Id = 36
        Me.mnuUpdateMultiplier.Name = "mnuUpdateMultiplier"
        '
        'chkShowCancelled
        '
        Me.chkShowCancelled.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.chkShowCancelled.Caption = "Show Cancelled Services"
        Me.chkShowCancelled.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
        Me.chkShowCancelled.Id = 32
        Me.chkShowCancelled.Name = "chkShowCancelled"
        '
        'chkShowSuperceded
        '
        Me.chkShowSuperceded.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.chkShowSuperceded.Caption = "Show Superceded Services"
        Me.chkShowSuperceded.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
        Me.chkShowSuperceded.Id = 33
        Me.chkShowSuperceded.Name = "chkShowSuperceded"
        '
        'mnuAddColumn
        '
        Me.mnuAddColumn.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.mnuAddColumn.Caption = "Add Column"
        Me.mnuAddColumn.Id = 34
        Me.mnuAddColumn.ImageOptions.SvgImage = CType(resources.GetObject("mnuAddColumn.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.mnuAddColumn.Name = "mnuAddColumn"
        Me.mnuAddColumn.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'mnuViews
        '
        Me.mnuViews.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.mnuViews.Caption = "Views"
        Me.mnuViews.Id = 35
        Me.mnuViews.ImageOptions.SvgImage = CType(resources.GetObject("mnuViews.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.mnuViews.Name = "mnuViews"
        Me.mnuViews.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'Bar1
        '
        Me.Bar1.BarName = "ProductBar"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(265, 209)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarCheckItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.chkObsolete)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "ProductBar"
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "Show Meta Data"
        Me.BarCheckItem1.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
        Me.BarCheckItem1.Id = 27
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'chkObsolete
        '
        Me.chkObsolete.Caption = "Show Obsolete Items"
        Me.chkObsolete.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
        Me.chkObsolete.Id = 31
        Me.chkObsolete.Name = "chkObsolete"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(3176, 24)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1013)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(3176, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 24)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 989)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(3176, 24)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 989)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Create/Save Import Template"
        Me.BarButtonItem1.Id = 5
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Import Sheet..."
        Me.BarButtonItem2.Id = 7
        Me.BarButtonItem2.ImageOptions.Image = CType(resources.GetObject("BarButtonItem2.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem2.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem2.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem2.Name = "BarButtonItem2"
        ToolTipTitleItem3.Text = "Import Sheet"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Once filling out an import sheet template with the necessary data, click this to " &
    "import the sheet into BMS."
        ToolTipTitleItem4.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem4.Appearance.Options.UseImage = True
        ToolTipTitleItem4.ImageOptions.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Note: The sheet should be in the format as exported in the command below" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Export new import template" &
    ")"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem5)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem4)
        Me.BarButtonItem2.SuperTip = SuperToolTip3
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Export new import template"
        Me.BarButtonItem3.Id = 8
        Me.BarButtonItem3.ImageOptions.Image = CType(resources.GetObject("BarButtonItem3.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem3.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem3.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Submit Order"
        Me.BarButtonItem4.Id = 10
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Import DPT"
        Me.BarButtonItem5.Id = 11
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "Cancel Order"
        Me.BarButtonItem7.Id = 13
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarCheckItem2
        '
        Me.BarCheckItem2.Caption = "Show Obsolete Products"
        Me.BarCheckItem2.Id = 29
        Me.BarCheckItem2.Name = "BarCheckItem2"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.gridProduct)
        Me.SplitContainerControl1.Panel1.Text = "Add Service"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.OfficeNavigationBar1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.FlyoutPanel1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.pnlUpdateOrder)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.gcService)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(3176, 989)
        Me.SplitContainerControl1.SplitterPosition = 468
        Me.SplitContainerControl1.TabIndex = 6
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'gridProduct
        '
        Me.gridProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridProduct.Filter = Belnorex.BelnorexGridVendorServiceProduct.ProductFilterEnum.None
        Me.gridProduct.HideAdd = False
        Me.gridProduct.Location = New System.Drawing.Point(0, 0)
        Me.gridProduct.Name = "gridProduct"
        Me.gridProduct.SelectProductMode = False
        Me.gridProduct.Size = New System.Drawing.Size(468, 989)
        Me.gridProduct.TabIndex = 0
        '
        'OfficeNavigationBar1
        '
        Me.OfficeNavigationBar1.AppearanceItem.Normal.FontSizeDelta = 1
        Me.OfficeNavigationBar1.AppearanceItem.Normal.Options.UseFont = True
        Me.OfficeNavigationBar1.Compact = True
        Me.OfficeNavigationBar1.CustomizationButtonVisibility = DevExpress.XtraBars.Navigation.CustomizationButtonVisibility.Never
        Me.OfficeNavigationBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OfficeNavigationBar1.Items.AddRange(New DevExpress.XtraBars.Navigation.NavigationBarItem() {Me.btnViewAll, Me.btnViewComplex, Me.btnViewFixed, Me.btnViewMobiles})
        Me.OfficeNavigationBar1.Location = New System.Drawing.Point(0, 0)
        Me.OfficeNavigationBar1.Name = "OfficeNavigationBar1"
        Me.OfficeNavigationBar1.SelectedItem = Me.btnViewAll
        Me.OfficeNavigationBar1.Size = New System.Drawing.Size(2698, 26)
        Me.OfficeNavigationBar1.TabIndex = 4
        Me.OfficeNavigationBar1.Text = "OfficeNavigationBar1"
        Me.OfficeNavigationBar1.Visible = False
        '
        'btnViewAll
        '
        Me.btnViewAll.Name = "btnViewAll"
        Me.btnViewAll.Text = "All"
        '
        'btnViewComplex
        '
        Me.btnViewComplex.Name = "btnViewComplex"
        Me.btnViewComplex.Text = "Complex Data"
        '
        'btnViewFixed
        '
        Me.btnViewFixed.Name = "btnViewFixed"
        Me.btnViewFixed.Text = "Fixed"
        '
        'btnViewMobiles
        '
        Me.btnViewMobiles.Name = "btnViewMobiles"
        Me.btnViewMobiles.Text = "Mobiles"
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.Controls.Add(Me.FlyoutPanelControl3)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(747, 424)
        Me.FlyoutPanel1.Name = "FlyoutPanel1"
        Me.FlyoutPanel1.OptionsButtonPanel.ButtonPanelLocation = DevExpress.Utils.FlyoutPanelButtonPanelLocation.Bottom
        ButtonImageOptions1.SvgImage = CType(resources.GetObject("ButtonImageOptions1.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions1.SvgImageSize = New System.Drawing.Size(24, 24)
        ButtonImageOptions2.SvgImage = CType(resources.GetObject("ButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions2.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.FlyoutPanel1.OptionsButtonPanel.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.Utils.PeekFormButton("Add", True, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, "add", -1, False), New DevExpress.Utils.PeekFormButton("Cancel", True, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, "cancel", -1, False)})
        Me.FlyoutPanel1.OptionsButtonPanel.ShowButtonPanel = True
        Me.FlyoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 30)
        Me.FlyoutPanel1.Size = New System.Drawing.Size(275, 207)
        Me.FlyoutPanel1.TabIndex = 3
        '
        'FlyoutPanelControl3
        '
        Me.FlyoutPanelControl3.Controls.Add(Me.LayoutControl2)
        Me.FlyoutPanelControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl3.FlyoutPanel = Me.FlyoutPanel1
        Me.FlyoutPanelControl3.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl3.Name = "FlyoutPanelControl3"
        Me.FlyoutPanelControl3.Size = New System.Drawing.Size(275, 177)
        Me.FlyoutPanelControl3.TabIndex = 0
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.TextEdit5)
        Me.LayoutControl2.Controls.Add(Me.TextEdit4)
        Me.LayoutControl2.Controls.Add(Me.TextEdit3)
        Me.LayoutControl2.Controls.Add(Me.TextEdit2)
        Me.LayoutControl2.Controls.Add(Me.TextEdit1)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(2, 2)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(271, 173)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'TextEdit5
        '
        Me.TextEdit5.Location = New System.Drawing.Point(111, 108)
        Me.TextEdit5.MenuManager = Me.BarManager1
        Me.TextEdit5.Name = "TextEdit5"
        Me.TextEdit5.Size = New System.Drawing.Size(148, 20)
        Me.TextEdit5.StyleController = Me.LayoutControl2
        Me.TextEdit5.TabIndex = 8
        '
        'TextEdit4
        '
        Me.TextEdit4.Location = New System.Drawing.Point(111, 84)
        Me.TextEdit4.MenuManager = Me.BarManager1
        Me.TextEdit4.Name = "TextEdit4"
        Me.TextEdit4.Size = New System.Drawing.Size(148, 20)
        Me.TextEdit4.StyleController = Me.LayoutControl2
        Me.TextEdit4.TabIndex = 7
        '
        'TextEdit3
        '
        Me.TextEdit3.Location = New System.Drawing.Point(111, 60)
        Me.TextEdit3.MenuManager = Me.BarManager1
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Size = New System.Drawing.Size(148, 20)
        Me.TextEdit3.StyleController = Me.LayoutControl2
        Me.TextEdit3.TabIndex = 6
        '
        'TextEdit2
        '
        Me.TextEdit2.Location = New System.Drawing.Point(111, 36)
        Me.TextEdit2.MenuManager = Me.BarManager1
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Size = New System.Drawing.Size(148, 20)
        Me.TextEdit2.StyleController = Me.LayoutControl2
        Me.TextEdit2.TabIndex = 5
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(111, 12)
        Me.TextEdit1.MenuManager = Me.BarManager1
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Size = New System.Drawing.Size(148, 20)
        Me.TextEdit1.StyleController = Me.LayoutControl2
        Me.TextEdit1.TabIndex = 4
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8})
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(271, 173)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TextEdit1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(251, 24)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(96, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 120)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(251, 33)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TextEdit2
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(251, 24)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(96, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.TextEdit3
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(251, 24)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(96, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.TextEdit4
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(251, 24)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(96, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.TextEdit5
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(251, 24)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(96, 13)
        '
        'pnlUpdateOrder
        '
        Me.pnlUpdateOrder.Controls.Add(Me.FlyoutPanelControl1)
        Me.pnlUpdateOrder.Location = New System.Drawing.Point(458, 430)
        Me.pnlUpdateOrder.Name = "pnlUpdateOrder"
        Me.pnlUpdateOrder.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopLeft
        Me.pnlUpdateOrder.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Slide
        Me.pnlUpdateOrder.OptionsButtonPanel.ButtonPanelLocation = DevExpress.Utils.FlyoutPanelButtonPanelLocation.Bottom
        ButtonImageOptions3.SvgImage = CType(resources.GetObject("ButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions3.SvgImageSize = New System.Drawing.Size(24, 24)
        ButtonImageOptions4.SvgImage = CType(resources.GetObject("ButtonImageOptions4.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions4.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.pnlUpdateOrder.OptionsButtonPanel.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.Utils.PeekFormButton("Update", True, ButtonImageOptions3, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, 1, -1, False), New DevExpress.Utils.PeekFormButton("Cancel", True, ButtonImageOptions4, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, 0, -1, False)})
        Me.pnlUpdateOrder.OptionsButtonPanel.ShowButtonPanel = True
        Me.pnlUpdateOrder.OwnerControl = Me.gcService
        Me.pnlUpdateOrder.Padding = New System.Windows.Forms.Padding(0, 0, 0, 30)
        Me.pnlUpdateOrder.Size = New System.Drawing.Size(228, 201)
        Me.pnlUpdateOrder.TabIndex = 1
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.Controls.Add(Me.LayoutControl1)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.pnlUpdateOrder
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(228, 171)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.txtOrderReferenceNumber)
        Me.LayoutControl1.Controls.Add(Me.txtOrderNumber)
        Me.LayoutControl1.Controls.Add(Me.dteOrderSubmissionDate)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(2, 2)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(224, 167)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'txtOrderReferenceNumber
        '
        Me.txtOrderReferenceNumber.Location = New System.Drawing.Point(12, 68)
        Me.txtOrderReferenceNumber.MenuManager = Me.BarManager1
        Me.txtOrderReferenceNumber.Name = "txtOrderReferenceNumber"
        Me.txtOrderReferenceNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtOrderReferenceNumber.StyleController = Me.LayoutControl1
        Me.txtOrderReferenceNumber.TabIndex = 7
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.Location = New System.Drawing.Point(12, 28)
        Me.txtOrderNumber.MenuManager = Me.BarManager1
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtOrderNumber.StyleController = Me.LayoutControl1
        Me.txtOrderNumber.TabIndex = 6
        '
        'dteOrderSubmissionDate
        '
        Me.dteOrderSubmissionDate.EditValue = Nothing
        Me.dteOrderSubmissionDate.Location = New System.Drawing.Point(12, 108)
        Me.dteOrderSubmissionDate.MenuManager = Me.BarManager1
        Me.dteOrderSubmissionDate.Name = "dteOrderSubmissionDate"
        Me.dteOrderSubmissionDate.Properties.AllowMouseWheel = False
        Me.dteOrderSubmissionDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteOrderSubmissionDate.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteOrderSubmissionDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteOrderSubmissionDate.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Classic
        Me.dteOrderSubmissionDate.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteOrderSubmissionDate.Size = New System.Drawing.Size(200, 20)
        Me.dteOrderSubmissionDate.StyleController = Me.LayoutControl1
        Me.dteOrderSubmissionDate.TabIndex = 5
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(224, 167)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.dteOrderSubmissionDate
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 80)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(204, 67)
        Me.LayoutControlItem3.Text = "Submission Date:"
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(94, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtOrderNumber
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(204, 40)
        Me.LayoutControlItem4.Text = "Order Number:"
        Me.LayoutControlItem4.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(94, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtOrderReferenceNumber
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 40)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(204, 40)
        Me.LayoutControlItem5.Text = "Reference Number:"
        Me.LayoutControlItem5.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(94, 13)
        '
        'BelnorexGridVendorService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridVendorService"
        Me.Size = New System.Drawing.Size(3176, 1013)
        CType(Me.gvVendorCommissions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvCommission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvServiceBand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbteChangeProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluSites, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbteUpgradeService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluContractType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbteChangeSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.OfficeNavigationBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        CType(Me.FlyoutPanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl3.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUpdateOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUpdateOrder.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtOrderReferenceNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteOrderSubmissionDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteOrderSubmissionDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
