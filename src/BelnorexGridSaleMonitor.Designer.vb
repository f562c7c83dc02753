<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridSaleMonitor
    Inherits Belnorex.xUi.BaseControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPrimarySale = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdSale = New BelnorexGridControl()
        Me.grdvSale = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSaleDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInstallDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCategory = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFinance = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colClient = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colClientLegal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBillToClient = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDealer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDealerManager = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMarketingManager = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTeleMarketer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTeleMarketerManager = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInstallJob = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsCompleted = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsApproved = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colApprovedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colApprovedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDealSplit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRep1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRep2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductGroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colClientReference = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLeadSource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastSaleNote = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colYourLastSaleNote = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastModifiedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastModifiedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalSalePrice = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalGrossRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalContractGrossProfit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalEquipmentGrossProfit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalInstallRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalInstallGrossRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalMaintenanceRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSaleGrossMargin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalRepGrossProfitBeforeFee = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeChannelTotalAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeChannelTotalPercent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeMarketingEquipmentAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeMarketingEquipmentPercent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeTelemarketingEquipmentAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeTelemarketingEquipmentPercent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeTotalAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFeeTotalPercent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalRepSaleGrossProfit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRepTotalGrossProfit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRepTotalContractGrossProfit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRepTotalEquipmentGrossProfit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rbtneOpen = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barMenu = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLoad = New DevExpress.XtraBars.BarButtonItem()
        Me.barStatus = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.lblCount = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.lblNoRecordsFound = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvSale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colID
        '
        Me.colID.AppearanceCell.Options.UseTextOptions = True
        Me.colID.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colID.AppearanceHeader.Options.UseTextOptions = True
        Me.colID.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colID.Caption = "Sale #"
        Me.colID.FieldName = "ID"
        Me.colID.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.AllowEdit = False
        Me.colID.OptionsColumn.AllowFocus = False
        Me.colID.OptionsColumn.FixedWidth = True
        Me.colID.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colID.Visible = True
        Me.colID.VisibleIndex = 0
        Me.colID.Width = 61
        '
        'colPrimarySale
        '
        Me.colPrimarySale.AppearanceHeader.Options.UseTextOptions = True
        Me.colPrimarySale.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colPrimarySale.Caption = "Primary Sale"
        Me.colPrimarySale.FieldName = "PrimarySale"
        Me.colPrimarySale.Name = "colPrimarySale"
        Me.colPrimarySale.OptionsColumn.AllowEdit = False
        Me.colPrimarySale.OptionsColumn.AllowFocus = False
        Me.colPrimarySale.OptionsColumn.ShowInCustomizationForm = False
        Me.colPrimarySale.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colPrimarySale.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count)})
        Me.colPrimarySale.Width = 70
        '
        'grdSale
        '
        Me.grdSale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSale.Location = New System.Drawing.Point(0, 31)
        Me.grdSale.MainView = Me.grdvSale
        Me.grdSale.Name = "grdSale"
        Me.grdSale.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbtneOpen})
        Me.grdSale.ShowOnlyPredefinedDetails = True
        Me.grdSale.Size = New System.Drawing.Size(1019, 620)
        Me.grdSale.TabIndex = 5
        Me.grdSale.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvSale})
        '
        'grdvSale
        '
        Me.grdvSale.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.grdvSale.Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grdvSale.ColumnPanelRowHeight = 30
        Me.grdvSale.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colPrimarySale, Me.colID, Me.colSaleDate, Me.colInstallDate, Me.colAge, Me.colStatus, Me.colCategory, Me.colFinance, Me.colClient, Me.colClientLegal, Me.colBillToClient, Me.colDealer, Me.colDealerManager, Me.colMarketingManager, Me.colTeleMarketer, Me.colTeleMarketerManager, Me.colInstallJob, Me.colIsCompleted, Me.colIsApproved, Me.colApprovedBy, Me.colApprovedOn, Me.colDealSplit, Me.colRep1, Me.colRep2, Me.colProduct, Me.colProductGroup, Me.colComment, Me.colClientReference, Me.colLeadSource, Me.colLastSaleNote, Me.colYourLastSaleNote, Me.colCreatedOn, Me.colCreatedBy, Me.colLastModifiedOn, Me.colLastModifiedBy, Me.colTotalSalePrice, Me.colTotalGrossRevenue, Me.colTotalContractGrossProfit, Me.colTotalEquipmentGrossProfit, Me.colTotalInstallRevenue, Me.colTotalInstallGrossRevenue, Me.colTotalMaintenanceRevenue, Me.colSaleGrossMargin, Me.colTotalRepGrossProfitBeforeFee, Me.colFeeChannelTotalAmount, Me.colFeeChannelTotalPercent, Me.colFeeMarketingEquipmentAmount, Me.colFeeMarketingEquipmentPercent, Me.colFeeTelemarketingEquipmentAmount, Me.colFeeTelemarketingEquipmentPercent, Me.colFeeTotalAmount, Me.colFeeTotalPercent, Me.colTotalRepSaleGrossProfit, Me.colRepTotalGrossProfit, Me.colRepTotalContractGrossProfit, Me.colRepTotalEquipmentGrossProfit})
        Me.grdvSale.CustomizationFormBounds = New System.Drawing.Rectangle(1057, 383, 223, 236)
        Me.grdvSale.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grdvSale.FooterPanelHeight = 0
        StyleFormatCondition2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition2.Appearance.Options.UseFont = True
        StyleFormatCondition2.Column = Me.colID
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition2.Expression = "[PrimarySale] == 1"
        Me.grdvSale.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition2})
        Me.grdvSale.GridControl = Me.grdSale
        Me.grdvSale.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "", Nothing, "Sales ({0})", "SaleCount"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", Nothing, "Total Sales ({0:c0})", "SalePrice"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", Nothing, "Total GP ({0:c0})", "SaleGP"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", Nothing, "Rep GP ({0:c0})", "RepGP")})
        Me.grdvSale.LevelIndent = 3
        Me.grdvSale.Name = "grdvSale"
        Me.grdvSale.OptionsDetail.EnableMasterViewMode = False
        Me.grdvSale.OptionsLayout.Columns.StoreAllOptions = True
        Me.grdvSale.OptionsLayout.LayoutVersion = "2"
        Me.grdvSale.OptionsView.AutoCalcPreviewLineCount = True
        Me.grdvSale.OptionsView.BestFitMaxRowCount = 4
        Me.grdvSale.OptionsView.ColumnAutoWidth = False
        Me.grdvSale.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.grdvSale.OptionsView.ShowFooter = True
        Me.grdvSale.OptionsView.ShowGroupPanel = False
        Me.grdvSale.RowSeparatorHeight = 1
        Me.grdvSale.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colSaleDate, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'colSaleDate
        '
        Me.colSaleDate.AppearanceHeader.Options.UseTextOptions = True
        Me.colSaleDate.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colSaleDate.Caption = "Closure Date"
        Me.colSaleDate.FieldName = "SaleDate"
        Me.colSaleDate.Name = "colSaleDate"
        Me.colSaleDate.OptionsColumn.AllowEdit = False
        Me.colSaleDate.OptionsColumn.AllowFocus = False
        Me.colSaleDate.OptionsColumn.FixedWidth = True
        Me.colSaleDate.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colSaleDate.Visible = True
        Me.colSaleDate.VisibleIndex = 3
        Me.colSaleDate.Width = 88
        '
        'colInstallDate
        '
        Me.colInstallDate.AppearanceHeader.Options.UseTextOptions = True
        Me.colInstallDate.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colInstallDate.Caption = "Install Date"
        Me.colInstallDate.FieldName = "InstallDate"
        Me.colInstallDate.Name = "colInstallDate"
        Me.colInstallDate.OptionsColumn.AllowEdit = False
        Me.colInstallDate.OptionsColumn.AllowFocus = False
        Me.colInstallDate.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colInstallDate.Width = 65
        '
        'colAge
        '
        Me.colAge.AppearanceHeader.Options.UseTextOptions = True
        Me.colAge.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colAge.Caption = "Age (Days)"
        Me.colAge.FieldName = "Age"
        Me.colAge.Name = "colAge"
        Me.colAge.OptionsColumn.AllowEdit = False
        Me.colAge.OptionsColumn.AllowFocus = False
        Me.colAge.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colAge.ToolTip = "Number of Days since the Sales File was created"
        Me.colAge.Visible = True
        Me.colAge.VisibleIndex = 2
        Me.colAge.Width = 74
        '
        'colStatus
        '
        Me.colStatus.AppearanceHeader.Options.UseTextOptions = True
        Me.colStatus.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "Status.Title"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.OptionsColumn.AllowEdit = False
        Me.colStatus.OptionsColumn.AllowFocus = False
        Me.colStatus.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 5
        Me.colStatus.Width = 73
        '
        'colCategory
        '
        Me.colCategory.AppearanceHeader.Options.UseTextOptions = True
        Me.colCategory.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colCategory.Caption = "Type"
        Me.colCategory.FieldName = "Category.Title"
        Me.colCategory.Name = "colCategory"
        Me.colCategory.OptionsColumn.AllowEdit = False
        Me.colCategory.OptionsColumn.AllowFocus = False
        Me.colCategory.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colCategory.Visible = True
        Me.colCategory.VisibleIndex = 4
        Me.colCategory.Width = 91
        '
        'colFinance
        '
        Me.colFinance.AppearanceHeader.Options.UseTextOptions = True
        Me.colFinance.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFinance.Caption = "Finance"
        Me.colFinance.FieldName = "Finance.Title"
        Me.colFinance.Name = "colFinance"
        Me.colFinance.OptionsColumn.AllowEdit = False
        Me.colFinance.OptionsColumn.AllowFocus = False
        Me.colFinance.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFinance.Width = 50
        '
        'colClient
        '
        Me.colClient.AppearanceHeader.Options.UseTextOptions = True
        Me.colClient.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colClient.Caption = "Client"
        Me.colClient.FieldName = "Client.TradingName"
        Me.colClient.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.colClient.Name = "colClient"
        Me.colClient.OptionsColumn.AllowEdit = False
        Me.colClient.OptionsColumn.AllowFocus = False
        Me.colClient.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colClient.Visible = True
        Me.colClient.VisibleIndex = 1
        Me.colClient.Width = 160
        '
        'colClientLegal
        '
        Me.colClientLegal.AppearanceHeader.Options.UseTextOptions = True
        Me.colClientLegal.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colClientLegal.Caption = "Client Legal Name"
        Me.colClientLegal.FieldName = "Client.LegalName"
        Me.colClientLegal.Name = "colClientLegal"
        Me.colClientLegal.OptionsColumn.AllowEdit = False
        Me.colClientLegal.OptionsColumn.AllowFocus = False
        Me.colClientLegal.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colClientLegal.Width = 98
        '
        'colBillToClient
        '
        Me.colBillToClient.AppearanceHeader.Options.UseTextOptions = True
        Me.colBillToClient.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colBillToClient.Caption = "BillToClient"
        Me.colBillToClient.FieldName = "ClientToBill.TradingName"
        Me.colBillToClient.Name = "colBillToClient"
        Me.colBillToClient.OptionsColumn.AllowEdit = False
        Me.colBillToClient.OptionsColumn.AllowFocus = False
        Me.colBillToClient.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colBillToClient.Width = 64
        '
        'colDealer
        '
        Me.colDealer.AppearanceHeader.Options.UseTextOptions = True
        Me.colDealer.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colDealer.Caption = "Dealer"
        Me.colDealer.FieldName = "Dealer.TradingName"
        Me.colDealer.Name = "colDealer"
        Me.colDealer.OptionsColumn.AllowEdit = False
        Me.colDealer.OptionsColumn.AllowFocus = False
        Me.colDealer.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colDealer.Width = 43
        '
        'colDealerManager
        '
        Me.colDealerManager.AppearanceHeader.Options.UseTextOptions = True
        Me.colDealerManager.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colDealerManager.Caption = "Dealer Manager"
        Me.colDealerManager.FieldName = "DealerManager.Fullname"
        Me.colDealerManager.Name = "colDealerManager"
        Me.colDealerManager.OptionsColumn.AllowEdit = False
        Me.colDealerManager.OptionsColumn.AllowFocus = False
        Me.colDealerManager.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colDealerManager.Width = 88
        '
        'colMarketingManager
        '
        Me.colMarketingManager.AppearanceHeader.Options.UseTextOptions = True
        Me.colMarketingManager.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colMarketingManager.Caption = "Marketing Manager"
        Me.colMarketingManager.FieldName = "MarketingManager.Fullname"
        Me.colMarketingManager.Name = "colMarketingManager"
        Me.colMarketingManager.OptionsColumn.AllowEdit = False
        Me.colMarketingManager.OptionsColumn.AllowFocus = False
        Me.colMarketingManager.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colMarketingManager.Width = 104
        '
        'colTeleMarketer
        '
        Me.colTeleMarketer.AppearanceHeader.Options.UseTextOptions = True
        Me.colTeleMarketer.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTeleMarketer.Caption = "Telemarketer"
        Me.colTeleMarketer.FieldName = "Telemarketer.Fullname"
        Me.colTeleMarketer.Name = "colTeleMarketer"
        Me.colTeleMarketer.OptionsColumn.AllowEdit = False
        Me.colTeleMarketer.OptionsColumn.AllowFocus = False
        Me.colTeleMarketer.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTeleMarketer.Width = 74
        '
        'colTeleMarketerManager
        '
        Me.colTeleMarketerManager.AppearanceHeader.Options.UseTextOptions = True
        Me.colTeleMarketerManager.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTeleMarketerManager.Caption = "Telemarketer Manager"
        Me.colTeleMarketerManager.FieldName = "TelemarketerManager.Fullname"
        Me.colTeleMarketerManager.Name = "colTeleMarketerManager"
        Me.colTeleMarketerManager.OptionsColumn.AllowEdit = False
        Me.colTeleMarketerManager.OptionsColumn.AllowFocus = False
        Me.colTeleMarketerManager.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTeleMarketerManager.Width = 119
        '
        'colInstallJob
        '
        Me.colInstallJob.AppearanceHeader.Options.UseTextOptions = True
        Me.colInstallJob.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colInstallJob.Caption = "Job #"
        Me.colInstallJob.FieldName = "InstallJob.ID"
        Me.colInstallJob.Name = "colInstallJob"
        Me.colInstallJob.OptionsColumn.AllowEdit = False
        Me.colInstallJob.OptionsColumn.AllowFocus = False
        Me.colInstallJob.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colInstallJob.Width = 39
        '
        'colIsCompleted
        '
        Me.colIsCompleted.AppearanceHeader.Options.UseTextOptions = True
        Me.colIsCompleted.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colIsCompleted.Caption = "Completed"
        Me.colIsCompleted.FieldName = "IsCompleted"
        Me.colIsCompleted.Name = "colIsCompleted"
        Me.colIsCompleted.OptionsColumn.AllowEdit = False
        Me.colIsCompleted.OptionsColumn.AllowFocus = False
        Me.colIsCompleted.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colIsCompleted.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom)})
        Me.colIsCompleted.Visible = True
        Me.colIsCompleted.VisibleIndex = 8
        Me.colIsCompleted.Width = 72
        '
        'colIsApproved
        '
        Me.colIsApproved.AppearanceHeader.Options.UseTextOptions = True
        Me.colIsApproved.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colIsApproved.Caption = "Approved"
        Me.colIsApproved.FieldName = "IsApproved"
        Me.colIsApproved.Name = "colIsApproved"
        Me.colIsApproved.OptionsColumn.AllowEdit = False
        Me.colIsApproved.OptionsColumn.AllowFocus = False
        Me.colIsApproved.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colIsApproved.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom)})
        Me.colIsApproved.Visible = True
        Me.colIsApproved.VisibleIndex = 9
        Me.colIsApproved.Width = 68
        '
        'colApprovedBy
        '
        Me.colApprovedBy.AppearanceHeader.Options.UseTextOptions = True
        Me.colApprovedBy.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colApprovedBy.Caption = "Approved By"
        Me.colApprovedBy.FieldName = "ApprovedBy.Initials"
        Me.colApprovedBy.Name = "colApprovedBy"
        Me.colApprovedBy.OptionsColumn.AllowEdit = False
        Me.colApprovedBy.OptionsColumn.AllowFocus = False
        Me.colApprovedBy.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colApprovedBy.Width = 73
        '
        'colApprovedOn
        '
        Me.colApprovedOn.AppearanceHeader.Options.UseTextOptions = True
        Me.colApprovedOn.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colApprovedOn.Caption = "Approved On"
        Me.colApprovedOn.DisplayFormat.FormatString = "dd-MMM-yy HH:mm"
        Me.colApprovedOn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colApprovedOn.FieldName = "ApprovedOn"
        Me.colApprovedOn.Name = "colApprovedOn"
        Me.colApprovedOn.OptionsColumn.AllowEdit = False
        Me.colApprovedOn.OptionsColumn.AllowFocus = False
        Me.colApprovedOn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'colDealSplit
        '
        Me.colDealSplit.AppearanceHeader.Options.UseTextOptions = True
        Me.colDealSplit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colDealSplit.Caption = "Deal Split"
        Me.colDealSplit.FieldName = "DealSplit.Title"
        Me.colDealSplit.Name = "colDealSplit"
        Me.colDealSplit.OptionsColumn.AllowEdit = False
        Me.colDealSplit.OptionsColumn.AllowFocus = False
        Me.colDealSplit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colDealSplit.Visible = True
        Me.colDealSplit.VisibleIndex = 12
        Me.colDealSplit.Width = 67
        '
        'colRep1
        '
        Me.colRep1.AppearanceHeader.Options.UseTextOptions = True
        Me.colRep1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colRep1.Caption = "Sales Person"
        Me.colRep1.FieldName = "SalePerson.Fullname"
        Me.colRep1.Name = "colRep1"
        Me.colRep1.OptionsColumn.AllowEdit = False
        Me.colRep1.OptionsColumn.AllowFocus = False
        Me.colRep1.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colRep1.Width = 74
        '
        'colRep2
        '
        Me.colRep2.AppearanceHeader.Options.UseTextOptions = True
        Me.colRep2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colRep2.Caption = "Sales Person 2"
        Me.colRep2.FieldName = "SalePerson2.Fullname"
        Me.colRep2.Name = "colRep2"
        Me.colRep2.OptionsColumn.AllowEdit = False
        Me.colRep2.OptionsColumn.AllowFocus = False
        Me.colRep2.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colRep2.Width = 83
        '
        'colProduct
        '
        Me.colProduct.AppearanceHeader.Options.UseTextOptions = True
        Me.colProduct.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colProduct.Caption = "Product"
        Me.colProduct.FieldName = "Product.Title"
        Me.colProduct.Name = "colProduct"
        Me.colProduct.OptionsColumn.AllowEdit = False
        Me.colProduct.OptionsColumn.AllowFocus = False
        Me.colProduct.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colProduct.Visible = True
        Me.colProduct.VisibleIndex = 6
        Me.colProduct.Width = 90
        '
        'colProductGroup
        '
        Me.colProductGroup.AppearanceHeader.Options.UseTextOptions = True
        Me.colProductGroup.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colProductGroup.Caption = "Product Group"
        Me.colProductGroup.FieldName = "Product.ProductGroup.Title"
        Me.colProductGroup.Name = "colProductGroup"
        Me.colProductGroup.OptionsColumn.AllowEdit = False
        Me.colProductGroup.OptionsColumn.AllowFocus = False
        Me.colProductGroup.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colProductGroup.Visible = True
        Me.colProductGroup.VisibleIndex = 7
        Me.colProductGroup.Width = 92
        '
        'colComment
        '
        Me.colComment.AppearanceHeader.Options.UseTextOptions = True
        Me.colComment.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colComment.Caption = "Comments"
        Me.colComment.FieldName = "Comments"
        Me.colComment.Name = "colComment"
        Me.colComment.OptionsColumn.AllowEdit = False
        Me.colComment.OptionsColumn.AllowFocus = False
        Me.colComment.OptionsColumn.FixedWidth = True
        Me.colComment.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colComment.Width = 72
        '
        'colClientReference
        '
        Me.colClientReference.AppearanceHeader.Options.UseTextOptions = True
        Me.colClientReference.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colClientReference.Caption = "Client Reference"
        Me.colClientReference.FieldName = "ClientReference"
        Me.colClientReference.Name = "colClientReference"
        Me.colClientReference.OptionsColumn.AllowEdit = False
        Me.colClientReference.OptionsColumn.AllowFocus = False
        Me.colClientReference.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colClientReference.Width = 91
        '
        'colLeadSource
        '
        Me.colLeadSource.AppearanceHeader.Options.UseTextOptions = True
        Me.colLeadSource.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colLeadSource.Caption = "Lead Source"
        Me.colLeadSource.FieldName = "LeadSourceLegacy.Title"
        Me.colLeadSource.Name = "colLeadSource"
        Me.colLeadSource.OptionsColumn.AllowEdit = False
        Me.colLeadSource.OptionsColumn.AllowFocus = False
        Me.colLeadSource.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colLeadSource.Width = 73
        '
        'colLastSaleNote
        '
        Me.colLastSaleNote.AppearanceHeader.Options.UseTextOptions = True
        Me.colLastSaleNote.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colLastSaleNote.Caption = "Last Sale Note"
        Me.colLastSaleNote.Name = "colLastSaleNote"
        Me.colLastSaleNote.OptionsColumn.AllowEdit = False
        Me.colLastSaleNote.OptionsColumn.AllowFocus = False
        Me.colLastSaleNote.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colLastSaleNote.Width = 82
        '
        'colYourLastSaleNote
        '
        Me.colYourLastSaleNote.AppearanceHeader.Options.UseTextOptions = True
        Me.colYourLastSaleNote.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colYourLastSaleNote.Caption = "Your Last Sale Note"
        Me.colYourLastSaleNote.Name = "colYourLastSaleNote"
        Me.colYourLastSaleNote.OptionsColumn.AllowEdit = False
        Me.colYourLastSaleNote.OptionsColumn.AllowFocus = False
        Me.colYourLastSaleNote.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colYourLastSaleNote.Width = 107
        '
        'colCreatedOn
        '
        Me.colCreatedOn.AppearanceHeader.Options.UseTextOptions = True
        Me.colCreatedOn.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colCreatedOn.Caption = "Created On"
        Me.colCreatedOn.FieldName = "CreatedOn"
        Me.colCreatedOn.Name = "colCreatedOn"
        Me.colCreatedOn.OptionsColumn.AllowEdit = False
        Me.colCreatedOn.OptionsColumn.AllowFocus = False
        Me.colCreatedOn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colCreatedOn.Width = 66
        '
        'colCreatedBy
        '
        Me.colCreatedBy.AppearanceHeader.Options.UseTextOptions = True
        Me.colCreatedBy.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colCreatedBy.Caption = "Created By"
        Me.colCreatedBy.FieldName = "CreatedBy.Fullname"
        Me.colCreatedBy.Name = "colCreatedBy"
        Me.colCreatedBy.OptionsColumn.AllowEdit = False
        Me.colCreatedBy.OptionsColumn.AllowFocus = False
        Me.colCreatedBy.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colCreatedBy.Width = 64
        '
        'colLastModifiedOn
        '
        Me.colLastModifiedOn.AppearanceHeader.Options.UseTextOptions = True
        Me.colLastModifiedOn.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colLastModifiedOn.Caption = "Last Modified On"
        Me.colLastModifiedOn.FieldName = "LastModifiedOn"
        Me.colLastModifiedOn.Name = "colLastModifiedOn"
        Me.colLastModifiedOn.OptionsColumn.AllowEdit = False
        Me.colLastModifiedOn.OptionsColumn.AllowFocus = False
        Me.colLastModifiedOn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colLastModifiedOn.Width = 92
        '
        'colLastModifiedBy
        '
        Me.colLastModifiedBy.AppearanceHeader.Options.UseTextOptions = True
        Me.colLastModifiedBy.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colLastModifiedBy.Caption = "Last Modified By"
        Me.colLastModifiedBy.FieldName = "LastModifiedBy"
        Me.colLastModifiedBy.Name = "colLastModifiedBy"
        Me.colLastModifiedBy.OptionsColumn.AllowEdit = False
        Me.colLastModifiedBy.OptionsColumn.AllowFocus = False
        Me.colLastModifiedBy.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colLastModifiedBy.Width = 90
        '
        'colTotalSalePrice
        '
        Me.colTotalSalePrice.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalSalePrice.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalSalePrice.Caption = "Sale Price"
        Me.colTotalSalePrice.DisplayFormat.FormatString = "c2"
        Me.colTotalSalePrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalSalePrice.FieldName = "TotalSalePrice"
        Me.colTotalSalePrice.Name = "colTotalSalePrice"
        Me.colTotalSalePrice.OptionsColumn.AllowEdit = False
        Me.colTotalSalePrice.OptionsColumn.AllowFocus = False
        Me.colTotalSalePrice.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalSalePrice.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalSalePrice", "{0:c0}")})
        Me.colTotalSalePrice.Visible = True
        Me.colTotalSalePrice.VisibleIndex = 10
        Me.colTotalSalePrice.Width = 70
        '
        'colTotalGrossRevenue
        '
        Me.colTotalGrossRevenue.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalGrossRevenue.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalGrossRevenue.Caption = "Sale Gross Revenue"
        Me.colTotalGrossRevenue.DisplayFormat.FormatString = "c2"
        Me.colTotalGrossRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalGrossRevenue.FieldName = "TotalSaleRevenue"
        Me.colTotalGrossRevenue.Name = "colTotalGrossRevenue"
        Me.colTotalGrossRevenue.OptionsColumn.AllowEdit = False
        Me.colTotalGrossRevenue.OptionsColumn.AllowFocus = False
        Me.colTotalGrossRevenue.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalGrossRevenue.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalSaleRevenue", "{0:c0}")})
        Me.colTotalGrossRevenue.Width = 110
        '
        'colTotalContractGrossProfit
        '
        Me.colTotalContractGrossProfit.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalContractGrossProfit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalContractGrossProfit.Caption = "Sale Contract GP"
        Me.colTotalContractGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colTotalContractGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalContractGrossProfit.FieldName = "TotalContractGrossProfit"
        Me.colTotalContractGrossProfit.Name = "colTotalContractGrossProfit"
        Me.colTotalContractGrossProfit.OptionsColumn.AllowEdit = False
        Me.colTotalContractGrossProfit.OptionsColumn.AllowFocus = False
        Me.colTotalContractGrossProfit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalContractGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalContractGrossProfit", "{0:c0}")})
        Me.colTotalContractGrossProfit.Width = 94
        '
        'colTotalEquipmentGrossProfit
        '
        Me.colTotalEquipmentGrossProfit.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalEquipmentGrossProfit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalEquipmentGrossProfit.Caption = "Sale Equipment GP"
        Me.colTotalEquipmentGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colTotalEquipmentGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalEquipmentGrossProfit.FieldName = "TotalEquipmentGrossProfit"
        Me.colTotalEquipmentGrossProfit.Name = "colTotalEquipmentGrossProfit"
        Me.colTotalEquipmentGrossProfit.OptionsColumn.AllowEdit = False
        Me.colTotalEquipmentGrossProfit.OptionsColumn.AllowFocus = False
        Me.colTotalEquipmentGrossProfit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalEquipmentGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalEquipmentGrossProfit", "{0:c0}")})
        Me.colTotalEquipmentGrossProfit.Width = 104
        '
        'colTotalInstallRevenue
        '
        Me.colTotalInstallRevenue.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalInstallRevenue.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalInstallRevenue.Caption = "Install Revenue"
        Me.colTotalInstallRevenue.DisplayFormat.FormatString = "c2"
        Me.colTotalInstallRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalInstallRevenue.FieldName = "TotalInstallRevenue"
        Me.colTotalInstallRevenue.Name = "colTotalInstallRevenue"
        Me.colTotalInstallRevenue.OptionsColumn.AllowEdit = False
        Me.colTotalInstallRevenue.OptionsColumn.AllowFocus = False
        Me.colTotalInstallRevenue.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalInstallRevenue.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalInstallRevenue", "{0:c0}")})
        Me.colTotalInstallRevenue.Visible = True
        Me.colTotalInstallRevenue.VisibleIndex = 11
        Me.colTotalInstallRevenue.Width = 96
        '
        'colTotalInstallGrossRevenue
        '
        Me.colTotalInstallGrossRevenue.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colTotalInstallGrossRevenue.AppearanceCell.BackColor2 = System.Drawing.Color.Lavender
        Me.colTotalInstallGrossRevenue.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colTotalInstallGrossRevenue.AppearanceCell.Options.UseBackColor = True
        Me.colTotalInstallGrossRevenue.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colTotalInstallGrossRevenue.AppearanceHeader.Options.UseForeColor = True
        Me.colTotalInstallGrossRevenue.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalInstallGrossRevenue.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalInstallGrossRevenue.Caption = "Install Gross Revenue"
        Me.colTotalInstallGrossRevenue.DisplayFormat.FormatString = "c2"
        Me.colTotalInstallGrossRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalInstallGrossRevenue.Name = "colTotalInstallGrossRevenue"
        Me.colTotalInstallGrossRevenue.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalInstallGrossRevenue.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:c0}")})
        '
        'colTotalMaintenanceRevenue
        '
        Me.colTotalMaintenanceRevenue.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalMaintenanceRevenue.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalMaintenanceRevenue.Caption = "Maintenance Revenue"
        Me.colTotalMaintenanceRevenue.DisplayFormat.FormatString = "c2"
        Me.colTotalMaintenanceRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalMaintenanceRevenue.FieldName = "TotalMaintenanceRevenue"
        Me.colTotalMaintenanceRevenue.Name = "colTotalMaintenanceRevenue"
        Me.colTotalMaintenanceRevenue.OptionsColumn.AllowEdit = False
        Me.colTotalMaintenanceRevenue.OptionsColumn.AllowFocus = False
        Me.colTotalMaintenanceRevenue.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalMaintenanceRevenue.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalMaintenanceRevenue", "{0:c0}")})
        Me.colTotalMaintenanceRevenue.Width = 121
        '
        'colSaleGrossMargin
        '
        Me.colSaleGrossMargin.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colSaleGrossMargin.AppearanceCell.BackColor2 = System.Drawing.Color.Lavender
        Me.colSaleGrossMargin.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colSaleGrossMargin.AppearanceCell.Options.UseBackColor = True
        Me.colSaleGrossMargin.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colSaleGrossMargin.AppearanceHeader.Options.UseForeColor = True
        Me.colSaleGrossMargin.AppearanceHeader.Options.UseTextOptions = True
        Me.colSaleGrossMargin.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colSaleGrossMargin.Caption = "Sale Gross Margin"
        Me.colSaleGrossMargin.DisplayFormat.FormatString = "c2"
        Me.colSaleGrossMargin.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colSaleGrossMargin.FieldName = "TotalGrossMargin"
        Me.colSaleGrossMargin.Name = "colSaleGrossMargin"
        Me.colSaleGrossMargin.OptionsColumn.AllowEdit = False
        Me.colSaleGrossMargin.OptionsColumn.AllowFocus = False
        Me.colSaleGrossMargin.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colSaleGrossMargin.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalGrossMargin", "{0:c0}")})
        Me.colSaleGrossMargin.Width = 98
        '
        'colTotalRepGrossProfitBeforeFee
        '
        Me.colTotalRepGrossProfitBeforeFee.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalRepGrossProfitBeforeFee.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalRepGrossProfitBeforeFee.Caption = "Sale Rep GP (before fee & split)"
        Me.colTotalRepGrossProfitBeforeFee.DisplayFormat.FormatString = "c2"
        Me.colTotalRepGrossProfitBeforeFee.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalRepGrossProfitBeforeFee.FieldName = "TotalGrossProfitBeforeFee"
        Me.colTotalRepGrossProfitBeforeFee.Name = "colTotalRepGrossProfitBeforeFee"
        Me.colTotalRepGrossProfitBeforeFee.OptionsColumn.AllowEdit = False
        Me.colTotalRepGrossProfitBeforeFee.OptionsColumn.AllowFocus = False
        Me.colTotalRepGrossProfitBeforeFee.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalRepGrossProfitBeforeFee.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalGrossProfitBeforeFee", "{0:c0}")})
        Me.colTotalRepGrossProfitBeforeFee.Width = 155
        '
        'colFeeChannelTotalAmount
        '
        Me.colFeeChannelTotalAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeChannelTotalAmount.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeChannelTotalAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeChannelTotalAmount.AppearanceCell.Options.UseBackColor = True
        Me.colFeeChannelTotalAmount.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeChannelTotalAmount.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeChannelTotalAmount.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeChannelTotalAmount.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeChannelTotalAmount.Caption = "Fee Channel (Total) $"
        Me.colFeeChannelTotalAmount.DisplayFormat.FormatString = "c2"
        Me.colFeeChannelTotalAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeChannelTotalAmount.FieldName = "FeeChannelAmount"
        Me.colFeeChannelTotalAmount.Name = "colFeeChannelTotalAmount"
        Me.colFeeChannelTotalAmount.OptionsColumn.AllowEdit = False
        Me.colFeeChannelTotalAmount.OptionsColumn.AllowFocus = False
        Me.colFeeChannelTotalAmount.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeChannelTotalAmount.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "FeeChannelAmount", "{0:c0}")})
        Me.colFeeChannelTotalAmount.Width = 114
        '
        'colFeeChannelTotalPercent
        '
        Me.colFeeChannelTotalPercent.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeChannelTotalPercent.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeChannelTotalPercent.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeChannelTotalPercent.AppearanceCell.Options.UseBackColor = True
        Me.colFeeChannelTotalPercent.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeChannelTotalPercent.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeChannelTotalPercent.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeChannelTotalPercent.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeChannelTotalPercent.Caption = "Fee Channel (Total) %"
        Me.colFeeChannelTotalPercent.DisplayFormat.FormatString = "p1"
        Me.colFeeChannelTotalPercent.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeChannelTotalPercent.FieldName = "FeeChannelPercent"
        Me.colFeeChannelTotalPercent.Name = "colFeeChannelTotalPercent"
        Me.colFeeChannelTotalPercent.OptionsColumn.AllowEdit = False
        Me.colFeeChannelTotalPercent.OptionsColumn.AllowFocus = False
        Me.colFeeChannelTotalPercent.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeChannelTotalPercent.Width = 116
        '
        'colFeeMarketingEquipmentAmount
        '
        Me.colFeeMarketingEquipmentAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeMarketingEquipmentAmount.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeMarketingEquipmentAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeMarketingEquipmentAmount.AppearanceCell.Options.UseBackColor = True
        Me.colFeeMarketingEquipmentAmount.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeMarketingEquipmentAmount.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeMarketingEquipmentAmount.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeMarketingEquipmentAmount.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeMarketingEquipmentAmount.Caption = "Fee Marketing (Equip) $"
        Me.colFeeMarketingEquipmentAmount.DisplayFormat.FormatString = "c2"
        Me.colFeeMarketingEquipmentAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeMarketingEquipmentAmount.FieldName = "FeeMarketingAmount"
        Me.colFeeMarketingEquipmentAmount.Name = "colFeeMarketingEquipmentAmount"
        Me.colFeeMarketingEquipmentAmount.OptionsColumn.AllowEdit = False
        Me.colFeeMarketingEquipmentAmount.OptionsColumn.AllowFocus = False
        Me.colFeeMarketingEquipmentAmount.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeMarketingEquipmentAmount.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "FeeMarketingAmount", "{0:c0}")})
        Me.colFeeMarketingEquipmentAmount.Width = 125
        '
        'colFeeMarketingEquipmentPercent
        '
        Me.colFeeMarketingEquipmentPercent.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeMarketingEquipmentPercent.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeMarketingEquipmentPercent.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeMarketingEquipmentPercent.AppearanceCell.Options.UseBackColor = True
        Me.colFeeMarketingEquipmentPercent.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeMarketingEquipmentPercent.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeMarketingEquipmentPercent.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeMarketingEquipmentPercent.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeMarketingEquipmentPercent.Caption = "Fee Marketing (Equip) %"
        Me.colFeeMarketingEquipmentPercent.DisplayFormat.FormatString = "p1"
        Me.colFeeMarketingEquipmentPercent.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeMarketingEquipmentPercent.FieldName = "FeeMarketingPercent"
        Me.colFeeMarketingEquipmentPercent.Name = "colFeeMarketingEquipmentPercent"
        Me.colFeeMarketingEquipmentPercent.OptionsColumn.AllowEdit = False
        Me.colFeeMarketingEquipmentPercent.OptionsColumn.AllowFocus = False
        Me.colFeeMarketingEquipmentPercent.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeMarketingEquipmentPercent.Width = 127
        '
        'colFeeTelemarketingEquipmentAmount
        '
        Me.colFeeTelemarketingEquipmentAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeTelemarketingEquipmentAmount.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeTelemarketingEquipmentAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeTelemarketingEquipmentAmount.AppearanceCell.Options.UseBackColor = True
        Me.colFeeTelemarketingEquipmentAmount.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeTelemarketingEquipmentAmount.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeTelemarketingEquipmentAmount.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeTelemarketingEquipmentAmount.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeTelemarketingEquipmentAmount.Caption = "Fee Telemarket (Equip) $"
        Me.colFeeTelemarketingEquipmentAmount.DisplayFormat.FormatString = "c2"
        Me.colFeeTelemarketingEquipmentAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeTelemarketingEquipmentAmount.FieldName = "FeeTelemarketingAmount"
        Me.colFeeTelemarketingEquipmentAmount.Name = "colFeeTelemarketingEquipmentAmount"
        Me.colFeeTelemarketingEquipmentAmount.OptionsColumn.AllowEdit = False
        Me.colFeeTelemarketingEquipmentAmount.OptionsColumn.AllowFocus = False
        Me.colFeeTelemarketingEquipmentAmount.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeTelemarketingEquipmentAmount.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "FeeTelemarketingAmount", "{0:c0}")})
        Me.colFeeTelemarketingEquipmentAmount.Width = 131
        '
        'colFeeTelemarketingEquipmentPercent
        '
        Me.colFeeTelemarketingEquipmentPercent.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeTelemarketingEquipmentPercent.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeTelemarketingEquipmentPercent.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeTelemarketingEquipmentPercent.AppearanceCell.Options.UseBackColor = True
        Me.colFeeTelemarketingEquipmentPercent.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeTelemarketingEquipmentPercent.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeTelemarketingEquipmentPercent.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeTelemarketingEquipmentPercent.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeTelemarketingEquipmentPercent.Caption = "Fee Telemarket (Equip) %"
        Me.colFeeTelemarketingEquipmentPercent.DisplayFormat.FormatString = "p1"
        Me.colFeeTelemarketingEquipmentPercent.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeTelemarketingEquipmentPercent.FieldName = "FeeTelemarketingPercent"
        Me.colFeeTelemarketingEquipmentPercent.Name = "colFeeTelemarketingEquipmentPercent"
        Me.colFeeTelemarketingEquipmentPercent.OptionsColumn.AllowEdit = False
        Me.colFeeTelemarketingEquipmentPercent.OptionsColumn.AllowFocus = False
        Me.colFeeTelemarketingEquipmentPercent.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeTelemarketingEquipmentPercent.Width = 133
        '
        'colFeeTotalAmount
        '
        Me.colFeeTotalAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeTotalAmount.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeTotalAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeTotalAmount.AppearanceCell.Options.UseBackColor = True
        Me.colFeeTotalAmount.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeTotalAmount.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeTotalAmount.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeTotalAmount.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeTotalAmount.Caption = "Fee (All) $"
        Me.colFeeTotalAmount.DisplayFormat.FormatString = "c2"
        Me.colFeeTotalAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeTotalAmount.FieldName = "FeeTotalAmount"
        Me.colFeeTotalAmount.Name = "colFeeTotalAmount"
        Me.colFeeTotalAmount.OptionsColumn.AllowEdit = False
        Me.colFeeTotalAmount.OptionsColumn.AllowFocus = False
        Me.colFeeTotalAmount.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeTotalAmount.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "FeeTotalAmount", "{0:c0}")})
        Me.colFeeTotalAmount.Width = 59
        '
        'colFeeTotalPercent
        '
        Me.colFeeTotalPercent.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colFeeTotalPercent.AppearanceCell.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.colFeeTotalPercent.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colFeeTotalPercent.AppearanceCell.Options.UseBackColor = True
        Me.colFeeTotalPercent.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colFeeTotalPercent.AppearanceHeader.Options.UseForeColor = True
        Me.colFeeTotalPercent.AppearanceHeader.Options.UseTextOptions = True
        Me.colFeeTotalPercent.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colFeeTotalPercent.Caption = "Fee (All) %"
        Me.colFeeTotalPercent.DisplayFormat.FormatString = "p1"
        Me.colFeeTotalPercent.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colFeeTotalPercent.FieldName = "FeeTotalPercent"
        Me.colFeeTotalPercent.Name = "colFeeTotalPercent"
        Me.colFeeTotalPercent.OptionsColumn.AllowEdit = False
        Me.colFeeTotalPercent.OptionsColumn.AllowFocus = False
        Me.colFeeTotalPercent.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colFeeTotalPercent.Width = 61
        '
        'colTotalRepSaleGrossProfit
        '
        Me.colTotalRepSaleGrossProfit.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalRepSaleGrossProfit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colTotalRepSaleGrossProfit.Caption = "Sale Total Rep GP (after fees. before split)"
        Me.colTotalRepSaleGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colTotalRepSaleGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalRepSaleGrossProfit.FieldName = "TotalRepGrossProfit"
        Me.colTotalRepSaleGrossProfit.Name = "colTotalRepSaleGrossProfit"
        Me.colTotalRepSaleGrossProfit.OptionsColumn.AllowEdit = False
        Me.colTotalRepSaleGrossProfit.OptionsColumn.AllowFocus = False
        Me.colTotalRepSaleGrossProfit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colTotalRepSaleGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalRepGrossProfit", "{0:c0}")})
        Me.colTotalRepSaleGrossProfit.Width = 184
        '
        'colRepTotalGrossProfit
        '
        Me.colRepTotalGrossProfit.AppearanceHeader.Options.UseTextOptions = True
        Me.colRepTotalGrossProfit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colRepTotalGrossProfit.Caption = "Rep Total GP"
        Me.colRepTotalGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colRepTotalGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRepTotalGrossProfit.FieldName = "Rep1TotalGrossProfit"
        Me.colRepTotalGrossProfit.Name = "colRepTotalGrossProfit"
        Me.colRepTotalGrossProfit.OptionsColumn.AllowEdit = False
        Me.colRepTotalGrossProfit.OptionsColumn.AllowFocus = False
        Me.colRepTotalGrossProfit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colRepTotalGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Rep1TotalGrossProfit", "{0:c0}")})
        Me.colRepTotalGrossProfit.Visible = True
        Me.colRepTotalGrossProfit.VisibleIndex = 13
        Me.colRepTotalGrossProfit.Width = 87
        '
        'colRepTotalContractGrossProfit
        '
        Me.colRepTotalContractGrossProfit.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colRepTotalContractGrossProfit.AppearanceCell.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.colRepTotalContractGrossProfit.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colRepTotalContractGrossProfit.AppearanceCell.Options.UseBackColor = True
        Me.colRepTotalContractGrossProfit.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colRepTotalContractGrossProfit.AppearanceHeader.Options.UseForeColor = True
        Me.colRepTotalContractGrossProfit.AppearanceHeader.Options.UseTextOptions = True
        Me.colRepTotalContractGrossProfit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colRepTotalContractGrossProfit.Caption = "Rep Contract GP"
        Me.colRepTotalContractGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colRepTotalContractGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRepTotalContractGrossProfit.FieldName = "Rep1ContractGrossProfit"
        Me.colRepTotalContractGrossProfit.Name = "colRepTotalContractGrossProfit"
        Me.colRepTotalContractGrossProfit.OptionsColumn.AllowEdit = False
        Me.colRepTotalContractGrossProfit.OptionsColumn.AllowFocus = False
        Me.colRepTotalContractGrossProfit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colRepTotalContractGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Rep1ContractGrossProfit", "{0:c0}")})
        Me.colRepTotalContractGrossProfit.Width = 93
        '
        'colRepTotalEquipmentGrossProfit
        '
        Me.colRepTotalEquipmentGrossProfit.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colRepTotalEquipmentGrossProfit.AppearanceCell.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.colRepTotalEquipmentGrossProfit.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colRepTotalEquipmentGrossProfit.AppearanceCell.Options.UseBackColor = True
        Me.colRepTotalEquipmentGrossProfit.AppearanceHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colRepTotalEquipmentGrossProfit.AppearanceHeader.Options.UseForeColor = True
        Me.colRepTotalEquipmentGrossProfit.AppearanceHeader.Options.UseTextOptions = True
        Me.colRepTotalEquipmentGrossProfit.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colRepTotalEquipmentGrossProfit.Caption = "Rep Equipment GP"
        Me.colRepTotalEquipmentGrossProfit.DisplayFormat.FormatString = "c2"
        Me.colRepTotalEquipmentGrossProfit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRepTotalEquipmentGrossProfit.FieldName = "Rep1EquipmentGrossProfit"
        Me.colRepTotalEquipmentGrossProfit.Name = "colRepTotalEquipmentGrossProfit"
        Me.colRepTotalEquipmentGrossProfit.OptionsColumn.AllowEdit = False
        Me.colRepTotalEquipmentGrossProfit.OptionsColumn.AllowFocus = False
        Me.colRepTotalEquipmentGrossProfit.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colRepTotalEquipmentGrossProfit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Rep1EquipmentGrossProfit", "{0:c0}")})
        Me.colRepTotalEquipmentGrossProfit.Width = 113
        '
        'rbtneOpen
        '
        EditorButtonImageOptions1.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        SerializableAppearanceObject9.Options.UseTextOptions = True
        SerializableAppearanceObject9.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Near
        SerializableAppearanceObject9.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        SerializableAppearanceObject10.Options.UseTextOptions = True
        SerializableAppearanceObject10.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        SerializableAppearanceObject10.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        SerializableAppearanceObject10.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        SerializableAppearanceObject11.Options.UseTextOptions = True
        SerializableAppearanceObject11.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        SerializableAppearanceObject11.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        SerializableAppearanceObject11.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        SerializableAppearanceObject12.Options.UseTextOptions = True
        SerializableAppearanceObject12.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        SerializableAppearanceObject12.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        SerializableAppearanceObject12.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.rbtneOpen.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Open", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.rbtneOpen.Name = "rbtneOpen"
        Me.rbtneOpen.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barMenu, Me.barStatus})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarStaticItem1, Me.lblCount, Me.BarStaticItem3, Me.BarButtonItem1, Me.btnLoad})
        Me.BarManager1.MaxItemId = 5
        Me.BarManager1.StatusBar = Me.barStatus
        '
        'barMenu
        '
        Me.barMenu.BarName = "Tools"
        Me.barMenu.DockCol = 0
        Me.barMenu.DockRow = 0
        Me.barMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnLoad, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu)})
        Me.barMenu.OptionsBar.AllowQuickCustomization = False
        Me.barMenu.OptionsBar.DisableClose = True
        Me.barMenu.OptionsBar.DisableCustomization = True
        Me.barMenu.OptionsBar.DrawDragBorder = False
        Me.barMenu.OptionsBar.UseWholeRow = True
        Me.barMenu.Text = "Tools"
        Me.barMenu.Visible = False
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "New Sale"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'btnLoad
        '
        Me.btnLoad.Caption = "Load"
        Me.btnLoad.Id = 4
        Me.btnLoad.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.RefreshSvg
        Me.btnLoad.Name = "btnLoad"
        '
        'barStatus
        '
        Me.barStatus.BarName = "Status bar"
        Me.barStatus.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.barStatus.DockCol = 0
        Me.barStatus.DockRow = 0
        Me.barStatus.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.barStatus.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.lblCount), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1)})
        Me.barStatus.OptionsBar.AllowQuickCustomization = False
        Me.barStatus.OptionsBar.DrawDragBorder = False
        Me.barStatus.OptionsBar.UseWholeRow = True
        Me.barStatus.Text = "Status bar"
        Me.barStatus.Visible = False
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItem3.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem3.Caption = "Showing"
        Me.BarStaticItem3.Id = 2
        Me.BarStaticItem3.Name = "BarStaticItem3"
        '
        'lblCount
        '
        Me.lblCount.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lblCount.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblCount.Caption = "0"
        Me.lblCount.Id = 1
        Me.lblCount.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblCount.ItemAppearance.Normal.Options.UseFont = True
        Me.lblCount.Name = "lblCount"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Caption = "Sales"
        Me.BarStaticItem1.Id = 0
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1019, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 651)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1019, 26)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 620)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1019, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 620)
        '
        'lblNoRecordsFound
        '
        Me.lblNoRecordsFound.Appearance.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoRecordsFound.Appearance.Options.UseFont = True
        Me.lblNoRecordsFound.Appearance.Options.UseTextOptions = True
        Me.lblNoRecordsFound.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblNoRecordsFound.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblNoRecordsFound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoRecordsFound.Location = New System.Drawing.Point(0, 31)
        Me.lblNoRecordsFound.Name = "lblNoRecordsFound"
        Me.lblNoRecordsFound.Size = New System.Drawing.Size(1019, 620)
        Me.lblNoRecordsFound.TabIndex = 11
        Me.lblNoRecordsFound.Text = "No Records Found"
        '
        'BelnorexGridSaleMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdSale)
        Me.Controls.Add(Me.lblNoRecordsFound)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridSaleMonitor"
        Me.Size = New System.Drawing.Size(1019, 677)
        CType(Me.grdSale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvSale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdSale As BelnorexGridControl
    Friend WithEvents rbtneOpen As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colRepOther As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barMenu As DevExpress.XtraBars.Bar
    Friend WithEvents barStatus As DevExpress.XtraBars.Bar
    Friend WithEvents lblCount As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLoad As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblNoRecordsFound As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BandedGridColumn1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grdvSale As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colPrimarySale As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSaleDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInstallDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCategory As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFinance As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colClient As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colClientLegal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBillToClient As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDealer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDealerManager As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMarketingManager As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTeleMarketer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTeleMarketerManager As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInstallJob As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsCompleted As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsApproved As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colApprovedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colApprovedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDealSplit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRep1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRep2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductGroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colComment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colClientReference As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLeadSource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastSaleNote As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colYourLastSaleNote As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastModifiedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastModifiedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalSalePrice As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalGrossRevenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalContractGrossProfit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalEquipmentGrossProfit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalInstallRevenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalMaintenanceRevenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSaleGrossMargin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalRepGrossProfitBeforeFee As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeChannelTotalAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeChannelTotalPercent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeMarketingEquipmentAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeMarketingEquipmentPercent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeTelemarketingEquipmentAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeTelemarketingEquipmentPercent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeTotalAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFeeTotalPercent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalRepSaleGrossProfit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRepTotalGrossProfit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRepTotalContractGrossProfit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRepTotalEquipmentGrossProfit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalInstallGrossRevenue As DevExpress.XtraGrid.Columns.GridColumn
End Class
