<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceProduct
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorServiceProduct))
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.lcProduct = New DevExpress.XtraLayout.LayoutControl()
        Me.luGroup = New Global.Belnorex.xUi.BelnorexLookupEdit()
        Me.luProductType = New Global.Belnorex.xUi.BelnorexLookupEdit()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.gcProduct = New DevExpress.XtraGrid.GridControl()
        Me.gvProduct = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.bandAdd = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colProductAdd = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rbteAdd = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.gridBand12 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colProductTitle = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductDescription = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductData1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductData2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductData3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductData4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductData5 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductCode = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCommCode = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductGroup = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductCategory = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductTerm = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductAnnualRetailRevenue = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductTotalSalesCommission = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductIsObsolete = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colProductObsoleteOn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colEffectiveFrom = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colEffectiveTill = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.txtFilter = New DevExpress.XtraEditors.ButtonEdit()
        Me.lcgMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciProductGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciFilter = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciGroup = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciProductType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.chkShowMobiles = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowDates = New DevExpress.XtraEditors.CheckEdit()
        Me.chkObsolete = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMeta = New DevExpress.XtraEditors.CheckEdit()
        Me.luData1 = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.luData2 = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.luData3 = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.luData4 = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.luData5 = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        CType(Me.lcProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lcProduct.SuspendLayout()
        CType(Me.luGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luProductType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbteAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProductGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProductType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.chkShowMobiles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowDates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMeta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lcProduct
        '
        Me.lcProduct.Controls.Add(Me.luGroup)
        Me.lcProduct.Controls.Add(Me.luProductType)
        Me.lcProduct.Controls.Add(Me.btnClose)
        Me.lcProduct.Controls.Add(Me.gcProduct)
        Me.lcProduct.Controls.Add(Me.txtFilter)
        Me.lcProduct.Controls.Add(Me.luData1)
        Me.lcProduct.Controls.Add(Me.luData2)
        Me.lcProduct.Controls.Add(Me.luData3)
        Me.lcProduct.Controls.Add(Me.luData4)
        Me.lcProduct.Controls.Add(Me.luData5)
        Me.lcProduct.Location = New System.Drawing.Point(8, 8)
        Me.lcProduct.Name = "lcProduct"
        Me.lcProduct.Root = Me.lcgMain
        Me.lcProduct.Size = New System.Drawing.Size(670, 565)
        Me.lcProduct.TabIndex = 1
        Me.lcProduct.Text = "LayoutControl1"
        '
        'luGroup
        '
        Me.luGroup.Location = New System.Drawing.Point(73, 28)
        Me.luGroup.Name = "luGroup"
        Me.luGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luGroup.Properties.NullText = ""
        Me.luGroup.Size = New System.Drawing.Size(595, 20)
        Me.luGroup.StyleController = Me.lcProduct
        Me.luGroup.TabIndex = 12
        '
        'luProductType
        '
        Me.luProductType.Location = New System.Drawing.Point(445, 2)
        Me.luProductType.Name = "luProductType"
        Me.luProductType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luProductType.Properties.NullText = ""
        Me.luProductType.Size = New System.Drawing.Size(164, 20)
        Me.luProductType.StyleController = Me.lcProduct
        Me.luProductType.TabIndex = 11
        '
        'btnClose
        '
        Me.btnClose.AutoWidthInLayoutControl = True
        Me.btnClose.Location = New System.Drawing.Point(613, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnClose.Size = New System.Drawing.Size(55, 22)
        Me.btnClose.StyleController = Me.lcProduct
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        '
        'gcProduct
        '
        Me.gcProduct.Location = New System.Drawing.Point(2, 172)
        Me.gcProduct.MainView = Me.gvProduct
        Me.gcProduct.Name = "gcProduct"
        Me.gcProduct.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbteAdd})
        Me.gcProduct.Size = New System.Drawing.Size(666, 391)
        Me.gcProduct.TabIndex = 8
        Me.gcProduct.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvProduct})
        '
        'gvProduct
        '
        Me.gvProduct.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.bandAdd, Me.gridBand12})
        Me.gvProduct.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colProductAdd, Me.colProductCode, Me.colProductTitle, Me.colProductData5, Me.colProductData4, Me.colProductData3, Me.colProductData2, Me.colProductData1, Me.colProductDescription, Me.colProductGroup, Me.colProductCategory, Me.colProductTerm, Me.colProductAnnualRetailRevenue, Me.colProductTotalSalesCommission, Me.colProductIsObsolete, Me.colProductObsoleteOn, Me.colCommCode, Me.colEffectiveFrom, Me.colEffectiveTill})
        Me.gvProduct.GridControl = Me.gcProduct
        Me.gvProduct.Name = "gvProduct"
        Me.gvProduct.OptionsView.ShowBands = False
        Me.gvProduct.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedCell
        Me.gvProduct.OptionsView.ShowGroupPanel = False
        Me.gvProduct.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvProduct.OptionsView.ShowIndicator = False
        Me.gvProduct.RowSeparatorHeight = 3
        '
        'bandAdd
        '
        Me.bandAdd.Caption = "Add Band"
        Me.bandAdd.Columns.Add(Me.colProductAdd)
        Me.bandAdd.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.bandAdd.Name = "bandAdd"
        Me.bandAdd.RowCount = 2
        Me.bandAdd.VisibleIndex = 0
        Me.bandAdd.Width = 25
        '
        'colProductAdd
        '
        Me.colProductAdd.AppearanceCell.FontSizeDelta = 4
        Me.colProductAdd.AppearanceCell.Options.UseFont = True
        Me.colProductAdd.AutoFillDown = True
        Me.colProductAdd.Caption = " "
        Me.colProductAdd.ColumnEdit = Me.rbteAdd
        Me.colProductAdd.FieldName = "colProductAdd"
        Me.colProductAdd.Name = "colProductAdd"
        Me.colProductAdd.OptionsColumn.FixedWidth = True
        Me.colProductAdd.OptionsFilter.AllowAutoFilter = False
        Me.colProductAdd.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        Me.colProductAdd.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.colProductAdd.Visible = True
        Me.colProductAdd.Width = 25
        '
        'rbteAdd
        '
        Me.rbteAdd.Appearance.FontSizeDelta = 4
        Me.rbteAdd.Appearance.Options.UseFont = True
        Me.rbteAdd.AppearanceFocused.FontSizeDelta = 4
        Me.rbteAdd.AppearanceFocused.Options.UseFont = True
        Me.rbteAdd.AutoHeight = False
        EditorButtonImageOptions1.Image = Global.Belnorex.Resources.Images.Add16
        Me.rbteAdd.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbteAdd.Mask.EditMask = "n"
        Me.rbteAdd.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.rbteAdd.Name = "rbteAdd"
        '
        'gridBand12
        '
        Me.gridBand12.Caption = "gridBand12"
        Me.gridBand12.Columns.Add(Me.colProductTitle)
        Me.gridBand12.Columns.Add(Me.colProductDescription)
        Me.gridBand12.Columns.Add(Me.colProductData1)
        Me.gridBand12.Columns.Add(Me.colProductData2)
        Me.gridBand12.Columns.Add(Me.colProductData3)
        Me.gridBand12.Columns.Add(Me.colProductData4)
        Me.gridBand12.Columns.Add(Me.colProductData5)
        Me.gridBand12.Columns.Add(Me.colProductCode)
        Me.gridBand12.Columns.Add(Me.colCommCode)
        Me.gridBand12.Columns.Add(Me.colProductGroup)
        Me.gridBand12.Columns.Add(Me.colProductCategory)
        Me.gridBand12.Columns.Add(Me.colProductTerm)
        Me.gridBand12.Columns.Add(Me.colProductAnnualRetailRevenue)
        Me.gridBand12.Columns.Add(Me.colProductTotalSalesCommission)
        Me.gridBand12.Name = "gridBand12"
        Me.gridBand12.VisibleIndex = 1
        Me.gridBand12.Width = 617
        '
        'colProductTitle
        '
        Me.colProductTitle.AppearanceCell.FontSizeDelta = 1
        Me.colProductTitle.AppearanceCell.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.colProductTitle.AppearanceCell.Options.UseFont = True
        Me.colProductTitle.Caption = "Title"
        Me.colProductTitle.Name = "colProductTitle"
        Me.colProductTitle.Visible = True
        Me.colProductTitle.Width = 542
        '
        'colProductDescription
        '
        Me.colProductDescription.Caption = "Description"
        Me.colProductDescription.Name = "colProductDescription"
        Me.colProductDescription.RowIndex = 1
        Me.colProductDescription.Visible = True
        Me.colProductDescription.Width = 542
        '
        'colProductData1
        '
        Me.colProductData1.Caption = "Data 1"
        Me.colProductData1.Name = "colProductData1"
        Me.colProductData1.RowIndex = 2
        Me.colProductData1.Width = 128
        '
        'colProductData2
        '
        Me.colProductData2.Caption = "Data 2"
        Me.colProductData2.Name = "colProductData2"
        Me.colProductData2.RowIndex = 2
        Me.colProductData2.Width = 128
        '
        'colProductData3
        '
        Me.colProductData3.Caption = "Data 3"
        Me.colProductData3.Name = "colProductData3"
        Me.colProductData3.RowIndex = 2
        Me.colProductData3.Width = 128
        '
        'colProductData4
        '
        Me.colProductData4.Caption = "Data 4"
        Me.colProductData4.Name = "colProductData4"
        Me.colProductData4.RowIndex = 2
        Me.colProductData4.Width = 128
        '
        'colProductData5
        '
        Me.colProductData5.Caption = "Data 5"
        Me.colProductData5.Name = "colProductData5"
        Me.colProductData5.RowIndex = 2
        Me.colProductData5.Width = 134
        '
        'colProductCode
        '
        Me.colProductCode.Caption = "Family Code"
        Me.colProductCode.Name = "colProductCode"
        Me.colProductCode.RowIndex = 2
        Me.colProductCode.Visible = True
        Me.colProductCode.Width = 111
        '
        'colCommCode
        '
        Me.colCommCode.Caption = "Part Code"
        Me.colCommCode.Name = "colCommCode"
        Me.colCommCode.RowIndex = 2
        Me.colCommCode.Visible = True
        '
        'colProductGroup
        '
        Me.colProductGroup.Caption = "Group"
        Me.colProductGroup.Name = "colProductGroup"
        Me.colProductGroup.RowIndex = 2
        Me.colProductGroup.Visible = True
        Me.colProductGroup.Width = 81
        '
        'colProductCategory
        '
        Me.colProductCategory.Caption = "Category"
        Me.colProductCategory.Name = "colProductCategory"
        Me.colProductCategory.RowIndex = 2
        Me.colProductCategory.Visible = True
        Me.colProductCategory.Width = 82
        '
        'colProductTerm
        '
        Me.colProductTerm.Caption = "Term"
        Me.colProductTerm.Name = "colProductTerm"
        Me.colProductTerm.RowIndex = 2
        Me.colProductTerm.Visible = True
        Me.colProductTerm.Width = 68
        '
        'colProductAnnualRetailRevenue
        '
        Me.colProductAnnualRetailRevenue.Caption = "Annual Retail Revenue"
        Me.colProductAnnualRetailRevenue.DisplayFormat.FormatString = "c2"
        Me.colProductAnnualRetailRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colProductAnnualRetailRevenue.Name = "colProductAnnualRetailRevenue"
        Me.colProductAnnualRetailRevenue.RowIndex = 2
        Me.colProductAnnualRetailRevenue.Visible = True
        Me.colProductAnnualRetailRevenue.Width = 96
        '
        'colProductTotalSalesCommission
        '
        Me.colProductTotalSalesCommission.Caption = "Base REM"
        Me.colProductTotalSalesCommission.DisplayFormat.FormatString = "c2"
        Me.colProductTotalSalesCommission.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colProductTotalSalesCommission.Name = "colProductTotalSalesCommission"
        Me.colProductTotalSalesCommission.RowIndex = 2
        Me.colProductTotalSalesCommission.Visible = True
        Me.colProductTotalSalesCommission.Width = 104
        '
        'colProductIsObsolete
        '
        Me.colProductIsObsolete.Caption = "Obsolete?"
        Me.colProductIsObsolete.Name = "colProductIsObsolete"
        '
        'colProductObsoleteOn
        '
        Me.colProductObsoleteOn.Caption = "Obsolete On"
        Me.colProductObsoleteOn.Name = "colProductObsoleteOn"
        '
        'colEffectiveFrom
        '
        Me.colEffectiveFrom.Caption = "Start Date"
        Me.colEffectiveFrom.Name = "colEffectiveFrom"
        Me.colEffectiveFrom.Visible = True
        '
        'colEffectiveTill
        '
        Me.colEffectiveTill.Caption = "End Date"
        Me.colEffectiveTill.Name = "colEffectiveTill"
        Me.colEffectiveTill.Visible = True
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(73, 2)
        Me.txtFilter.Name = "txtFilter"
        EditorButtonImageOptions2.SvgImage = CType(resources.GetObject("EditorButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        EditorButtonImageOptions3.SvgImage = CType(resources.GetObject("EditorButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.txtFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtFilter.Properties.EditValueChangedDelay = 2000
        Me.txtFilter.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtFilter.Size = New System.Drawing.Size(297, 22)
        Me.txtFilter.StyleController = Me.lcProduct
        Me.txtFilter.TabIndex = 9
        '
        'lcgMain
        '
        Me.lcgMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgMain.GroupBordersVisible = False
        Me.lcgMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciProductGrid, Me.lciFilter, Me.LayoutControlItem1, Me.lciGroup, Me.lciData1, Me.lciData2, Me.lciData3, Me.lciData4, Me.lciData5, Me.lciProductType})
        Me.lcgMain.Name = "lcgMain"
        Me.lcgMain.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgMain.Size = New System.Drawing.Size(670, 565)
        Me.lcgMain.TextVisible = False
        '
        'lciProductGrid
        '
        Me.lciProductGrid.Control = Me.gcProduct
        Me.lciProductGrid.Location = New System.Drawing.Point(0, 170)
        Me.lciProductGrid.Name = "lciProductGrid"
        Me.lciProductGrid.Size = New System.Drawing.Size(670, 395)
        Me.lciProductGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.lciProductGrid.TextVisible = False
        '
        'lciFilter
        '
        Me.lciFilter.Control = Me.txtFilter
        Me.lciFilter.Location = New System.Drawing.Point(0, 0)
        Me.lciFilter.Name = "lciFilter"
        Me.lciFilter.Size = New System.Drawing.Size(372, 26)
        Me.lciFilter.Text = "Filter:"
        Me.lciFilter.TextSize = New System.Drawing.Size(68, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.btnClose
        Me.LayoutControlItem1.Location = New System.Drawing.Point(611, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(59, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'lciGroup
        '
        Me.lciGroup.Control = Me.luGroup
        Me.lciGroup.Location = New System.Drawing.Point(0, 26)
        Me.lciGroup.Name = "lciGroup"
        Me.lciGroup.Size = New System.Drawing.Size(670, 24)
        Me.lciGroup.Text = "Group:"
        Me.lciGroup.TextSize = New System.Drawing.Size(68, 13)
        Me.lciGroup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData1
        '
        Me.lciData1.Control = Me.luData1
        Me.lciData1.Location = New System.Drawing.Point(0, 50)
        Me.lciData1.Name = "lciData1"
        Me.lciData1.Size = New System.Drawing.Size(670, 24)
        Me.lciData1.Text = "Data 1:"
        Me.lciData1.TextSize = New System.Drawing.Size(68, 13)
        Me.lciData1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData2
        '
        Me.lciData2.Control = Me.luData2
        Me.lciData2.Location = New System.Drawing.Point(0, 74)
        Me.lciData2.Name = "lciData2"
        Me.lciData2.Size = New System.Drawing.Size(670, 24)
        Me.lciData2.Text = "Data 2:"
        Me.lciData2.TextSize = New System.Drawing.Size(68, 13)
        Me.lciData2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData3
        '
        Me.lciData3.Control = Me.luData3
        Me.lciData3.Location = New System.Drawing.Point(0, 98)
        Me.lciData3.Name = "lciData3"
        Me.lciData3.Size = New System.Drawing.Size(670, 24)
        Me.lciData3.Text = "Data 3:"
        Me.lciData3.TextSize = New System.Drawing.Size(68, 13)
        Me.lciData3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData4
        '
        Me.lciData4.Control = Me.luData4
        Me.lciData4.Location = New System.Drawing.Point(0, 122)
        Me.lciData4.Name = "lciData4"
        Me.lciData4.Size = New System.Drawing.Size(670, 24)
        Me.lciData4.Text = "Data 4:"
        Me.lciData4.TextSize = New System.Drawing.Size(68, 13)
        Me.lciData4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData5
        '
        Me.lciData5.Control = Me.luData5
        Me.lciData5.Location = New System.Drawing.Point(0, 146)
        Me.lciData5.Name = "lciData5"
        Me.lciData5.Size = New System.Drawing.Size(670, 24)
        Me.lciData5.Text = "Data 5:"
        Me.lciData5.TextSize = New System.Drawing.Size(68, 13)
        Me.lciData5.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciProductType
        '
        Me.lciProductType.Control = Me.luProductType
        Me.lciProductType.Location = New System.Drawing.Point(372, 0)
        Me.lciProductType.Name = "lciProductType"
        Me.lciProductType.Size = New System.Drawing.Size(239, 26)
        Me.lciProductType.Text = "Product Type:"
        Me.lciProductType.TextSize = New System.Drawing.Size(68, 13)
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.Controls.Add(Me.FlyoutPanelControl1)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(126, 634)
        Me.FlyoutPanel1.Name = "FlyoutPanel1"
        Me.FlyoutPanel1.Options.CloseOnOuterClick = True
        Me.FlyoutPanel1.OwnerControl = Me.gcProduct
        Me.FlyoutPanel1.Size = New System.Drawing.Size(461, 31)
        Me.FlyoutPanel1.TabIndex = 11
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.Controls.Add(Me.chkShowMobiles)
        Me.FlyoutPanelControl1.Controls.Add(Me.chkShowDates)
        Me.FlyoutPanelControl1.Controls.Add(Me.chkObsolete)
        Me.FlyoutPanelControl1.Controls.Add(Me.chkMeta)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.FlyoutPanel1
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(461, 31)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'chkShowMobiles
        '
        Me.chkShowMobiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkShowMobiles.Location = New System.Drawing.Point(276, 2)
        Me.chkShowMobiles.Name = "chkShowMobiles"
        Me.chkShowMobiles.Properties.AutoWidth = True
        Me.chkShowMobiles.Properties.Caption = "Show Mobiles"
        Me.chkShowMobiles.Size = New System.Drawing.Size(86, 27)
        Me.chkShowMobiles.TabIndex = 3
        '
        'chkShowDates
        '
        Me.chkShowDates.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkShowDates.Location = New System.Drawing.Point(197, 2)
        Me.chkShowDates.Name = "chkShowDates"
        Me.chkShowDates.Properties.AutoWidth = True
        Me.chkShowDates.Properties.Caption = "Show Dates"
        Me.chkShowDates.Size = New System.Drawing.Size(79, 27)
        Me.chkShowDates.TabIndex = 2
        '
        'chkObsolete
        '
        Me.chkObsolete.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkObsolete.Location = New System.Drawing.Point(103, 2)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Properties.AutoWidth = True
        Me.chkObsolete.Properties.Caption = "Show Obsolete"
        Me.chkObsolete.Size = New System.Drawing.Size(94, 27)
        Me.chkObsolete.TabIndex = 1
        '
        'chkMeta
        '
        Me.chkMeta.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkMeta.Location = New System.Drawing.Point(2, 2)
        Me.chkMeta.Name = "chkMeta"
        Me.chkMeta.Properties.AutoWidth = True
        Me.chkMeta.Properties.Caption = "Show Meta Data"
        Me.chkMeta.Size = New System.Drawing.Size(101, 27)
        Me.chkMeta.TabIndex = 0
        '
        'luData1
        '
        Me.luData1.Location = New System.Drawing.Point(73, 52)
        Me.luData1.Name = "luData1"
        Me.luData1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData1.Size = New System.Drawing.Size(595, 20)
        Me.luData1.StyleController = Me.lcProduct
        Me.luData1.TabIndex = 13
        '
        'luData2
        '
        Me.luData2.Location = New System.Drawing.Point(73, 76)
        Me.luData2.Name = "luData2"
        Me.luData2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData2.Size = New System.Drawing.Size(595, 20)
        Me.luData2.StyleController = Me.lcProduct
        Me.luData2.TabIndex = 14
        '
        'luData3
        '
        Me.luData3.Location = New System.Drawing.Point(73, 100)
        Me.luData3.Name = "luData3"
        Me.luData3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData3.Size = New System.Drawing.Size(595, 20)
        Me.luData3.StyleController = Me.lcProduct
        Me.luData3.TabIndex = 15
        '
        'luData4
        '
        Me.luData4.Location = New System.Drawing.Point(73, 124)
        Me.luData4.Name = "luData4"
        Me.luData4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData4.Size = New System.Drawing.Size(595, 20)
        Me.luData4.StyleController = Me.lcProduct
        Me.luData4.TabIndex = 16
        '
        'luData5
        '
        Me.luData5.Location = New System.Drawing.Point(73, 148)
        Me.luData5.Name = "luData5"
        Me.luData5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData5.Size = New System.Drawing.Size(595, 20)
        Me.luData5.StyleController = Me.lcProduct
        Me.luData5.TabIndex = 17
        '
        'BelnorexGridVendorServiceProduct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlyoutPanel1)
        Me.Controls.Add(Me.lcProduct)
        Me.Name = "BelnorexGridVendorServiceProduct"
        Me.Size = New System.Drawing.Size(732, 753)
        CType(Me.lcProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lcProduct.ResumeLayout(False)
        CType(Me.luGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luProductType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbteAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProductGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProductType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        Me.FlyoutPanelControl1.PerformLayout()
        CType(Me.chkShowMobiles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowDates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMeta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lcProduct As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcProduct As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvProduct As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents colProductAdd As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents rbteAdd As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colProductTitle As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductDescription As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductData1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductData2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductData3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductData4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductData5 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductCode As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductGroup As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductCategory As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductTerm As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductAnnualRetailRevenue As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductTotalSalesCommission As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductIsObsolete As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colProductObsoleteOn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents lcgMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciProductGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciFilter As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtFilter As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents chkObsolete As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMeta As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents colCommCode As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colEffectiveFrom As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colEffectiveTill As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents chkShowDates As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents bandAdd As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand12 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents chkShowMobiles As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents luGroup As Global.Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents luProductType As Global.Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents lciGroup As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciProductType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luData1 As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents luData2 As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents luData3 As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents luData4 As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents luData5 As DevExpress.XtraEditors.CheckedComboBoxEdit
End Class
