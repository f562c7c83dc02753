<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceProduct2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorServiceProduct2))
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
        Dim ColumnDefinition1 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim ColumnDefinition2 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim RowDefinition1 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition2 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition3 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Me.lcProduct = New DevExpress.XtraLayout.LayoutControl()
        Me.chkObsolete = New DevExpress.XtraEditors.CheckEdit()
        Me.listGroup = New DevExpress.XtraEditors.ListBoxControl()
        Me.searchGroup = New Belnorex.xUi.BelnorexSearchControl()
        Me.searchData5 = New Belnorex.xUi.BelnorexSearchControl()
        Me.checkData5 = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.searchData4 = New Belnorex.xUi.BelnorexSearchControl()
        Me.checkData4 = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.searchData3 = New Belnorex.xUi.BelnorexSearchControl()
        Me.checkData3 = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.searchData2 = New Belnorex.xUi.BelnorexSearchControl()
        Me.checkData2 = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.searchData1 = New Belnorex.xUi.BelnorexSearchControl()
        Me.checkData1 = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.luProductType = New Belnorex.xUi.BelnorexLookupEdit()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.gcProduct = New DevExpress.XtraGrid.GridControl()
        Me.gvSimple = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSimpleAction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rbteAdd = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colSimpleProductCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSimpleTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSimpleBaseRem = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSimpleCommissionCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn18 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn19 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtFilter = New DevExpress.XtraEditors.ButtonEdit()
        Me.lcgMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupResults = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciProductGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciFilter = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupFilters = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.groupMetaFilters = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.groupData3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupData4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupData5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupData1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.groupData2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciSearchData2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciProductType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSpace = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.splitterResult = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.chkShowMobiles = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowDates = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMeta = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.lcProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lcProduct.SuspendLayout()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.listGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchData5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkData5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchData4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkData4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchData3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkData3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchData2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkData2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchData1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkData1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luProductType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSimple, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbteAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProductGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupMetaFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupData3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupData4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupData5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupData1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupData2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSearchData2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProductType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitterResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.chkShowMobiles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowDates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMeta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lcProduct
        '
        Me.lcProduct.Controls.Add(Me.chkObsolete)
        Me.lcProduct.Controls.Add(Me.listGroup)
        Me.lcProduct.Controls.Add(Me.searchGroup)
        Me.lcProduct.Controls.Add(Me.searchData5)
        Me.lcProduct.Controls.Add(Me.searchData4)
        Me.lcProduct.Controls.Add(Me.searchData3)
        Me.lcProduct.Controls.Add(Me.searchData2)
        Me.lcProduct.Controls.Add(Me.searchData1)
        Me.lcProduct.Controls.Add(Me.checkData3)
        Me.lcProduct.Controls.Add(Me.checkData4)
        Me.lcProduct.Controls.Add(Me.checkData5)
        Me.lcProduct.Controls.Add(Me.checkData2)
        Me.lcProduct.Controls.Add(Me.checkData1)
        Me.lcProduct.Controls.Add(Me.luProductType)
        Me.lcProduct.Controls.Add(Me.btnClose)
        Me.lcProduct.Controls.Add(Me.gcProduct)
        Me.lcProduct.Controls.Add(Me.txtFilter)
        Me.lcProduct.Location = New System.Drawing.Point(8, 8)
        Me.lcProduct.Name = "lcProduct"
        Me.lcProduct.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(3002, 257, 650, 400)
        Me.lcProduct.Root = Me.lcgMain
        Me.lcProduct.Size = New System.Drawing.Size(1127, 548)
        Me.lcProduct.TabIndex = 1
        Me.lcProduct.Text = "LayoutControl1"
        '
        'chkObsolete
        '
        Me.chkObsolete.Location = New System.Drawing.Point(2, 2)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Properties.AutoWidth = True
        Me.chkObsolete.Properties.Caption = "Show Obsolete"
        Me.chkObsolete.Size = New System.Drawing.Size(94, 19)
        Me.chkObsolete.StyleController = Me.lcProduct
        Me.chkObsolete.TabIndex = 1
        '
        'listGroup
        '
        Me.listGroup.Location = New System.Drawing.Point(14, 135)
        Me.listGroup.Name = "listGroup"
        Me.listGroup.Size = New System.Drawing.Size(177, 94)
        Me.listGroup.StyleController = Me.lcProduct
        Me.listGroup.TabIndex = 28
        '
        'searchGroup
        '
        Me.searchGroup.Client = Me.listGroup
        Me.searchGroup.Location = New System.Drawing.Point(14, 111)
        Me.searchGroup.Name = "searchGroup"
        Me.searchGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.searchGroup.Properties.Client = Me.listGroup
        Me.searchGroup.Properties.UsePhraseSearch = True
        Me.searchGroup.Size = New System.Drawing.Size(177, 20)
        Me.searchGroup.StyleController = Me.lcProduct
        Me.searchGroup.TabIndex = 25
        '
        'searchData5
        '
        Me.searchData5.Client = Me.checkData5
        Me.searchData5.Location = New System.Drawing.Point(207, 415)
        Me.searchData5.Name = "searchData5"
        Me.searchData5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.searchData5.Properties.Client = Me.checkData5
        Me.searchData5.Properties.UsePhraseSearch = True
        Me.searchData5.Size = New System.Drawing.Size(178, 20)
        Me.searchData5.StyleController = Me.lcProduct
        Me.searchData5.TabIndex = 27
        '
        'checkData5
        '
        Me.checkData5.Location = New System.Drawing.Point(207, 439)
        Me.checkData5.Name = "checkData5"
        Me.checkData5.Size = New System.Drawing.Size(178, 95)
        Me.checkData5.StyleController = Me.lcProduct
        Me.checkData5.TabIndex = 20
        '
        'searchData4
        '
        Me.searchData4.Client = Me.checkData4
        Me.searchData4.Location = New System.Drawing.Point(14, 415)
        Me.searchData4.Name = "searchData4"
        Me.searchData4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.searchData4.Properties.Client = Me.checkData4
        Me.searchData4.Properties.UsePhraseSearch = True
        Me.searchData4.Size = New System.Drawing.Size(177, 20)
        Me.searchData4.StyleController = Me.lcProduct
        Me.searchData4.TabIndex = 26
        '
        'checkData4
        '
        Me.checkData4.Location = New System.Drawing.Point(14, 439)
        Me.checkData4.Name = "checkData4"
        Me.checkData4.Size = New System.Drawing.Size(177, 95)
        Me.checkData4.StyleController = Me.lcProduct
        Me.checkData4.TabIndex = 21
        '
        'searchData3
        '
        Me.searchData3.Client = Me.checkData3
        Me.searchData3.Location = New System.Drawing.Point(207, 263)
        Me.searchData3.Name = "searchData3"
        Me.searchData3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.searchData3.Properties.Client = Me.checkData3
        Me.searchData3.Properties.UsePhraseSearch = True
        Me.searchData3.Size = New System.Drawing.Size(178, 20)
        Me.searchData3.StyleController = Me.lcProduct
        Me.searchData3.TabIndex = 25
        '
        'checkData3
        '
        Me.checkData3.Location = New System.Drawing.Point(207, 287)
        Me.checkData3.Name = "checkData3"
        Me.checkData3.Size = New System.Drawing.Size(178, 94)
        Me.checkData3.StyleController = Me.lcProduct
        Me.checkData3.TabIndex = 22
        '
        'searchData2
        '
        Me.searchData2.Client = Me.checkData2
        Me.searchData2.Location = New System.Drawing.Point(14, 263)
        Me.searchData2.Name = "searchData2"
        Me.searchData2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.searchData2.Properties.Client = Me.checkData2
        Me.searchData2.Properties.UsePhraseSearch = True
        Me.searchData2.Size = New System.Drawing.Size(177, 20)
        Me.searchData2.StyleController = Me.lcProduct
        Me.searchData2.TabIndex = 24
        '
        'checkData2
        '
        Me.checkData2.Location = New System.Drawing.Point(14, 287)
        Me.checkData2.Name = "checkData2"
        Me.checkData2.Size = New System.Drawing.Size(177, 94)
        Me.checkData2.StyleController = Me.lcProduct
        Me.checkData2.TabIndex = 19
        '
        'searchData1
        '
        Me.searchData1.Client = Me.checkData1
        Me.searchData1.Location = New System.Drawing.Point(207, 111)
        Me.searchData1.Name = "searchData1"
        Me.searchData1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.searchData1.Properties.Client = Me.checkData1
        Me.searchData1.Properties.UsePhraseSearch = True
        Me.searchData1.Size = New System.Drawing.Size(178, 20)
        Me.searchData1.StyleController = Me.lcProduct
        Me.searchData1.TabIndex = 23
        '
        'checkData1
        '
        Me.checkData1.Location = New System.Drawing.Point(207, 135)
        Me.checkData1.Name = "checkData1"
        Me.checkData1.Size = New System.Drawing.Size(178, 94)
        Me.checkData1.StyleController = Me.lcProduct
        Me.checkData1.TabIndex = 18
        '
        'luProductType
        '
        Me.luProductType.Location = New System.Drawing.Point(79, 52)
        Me.luProductType.Name = "luProductType"
        Me.luProductType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luProductType.Properties.NullText = ""
        Me.luProductType.Size = New System.Drawing.Size(312, 20)
        Me.luProductType.StyleController = Me.lcProduct
        Me.luProductType.TabIndex = 11
        '
        'btnClose
        '
        Me.btnClose.AutoWidthInLayoutControl = True
        Me.btnClose.Location = New System.Drawing.Point(1070, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnClose.Size = New System.Drawing.Size(55, 22)
        Me.btnClose.StyleController = Me.lcProduct
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        '
        'gcProduct
        '
        Me.gcProduct.Location = New System.Drawing.Point(412, 78)
        Me.gcProduct.MainView = Me.gvSimple
        Me.gcProduct.Name = "gcProduct"
        Me.gcProduct.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbteAdd})
        Me.gcProduct.Size = New System.Drawing.Size(707, 462)
        Me.gcProduct.TabIndex = 8
        Me.gcProduct.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSimple})
        '
        'gvSimple
        '
        Me.gvSimple.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSimpleAction, Me.colSimpleProductCode, Me.colSimpleTitle, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn9, Me.GridColumn10, Me.GridColumn11, Me.GridColumn12, Me.GridColumn13, Me.colSimpleBaseRem, Me.GridColumn15, Me.GridColumn16, Me.colSimpleCommissionCode, Me.GridColumn18, Me.GridColumn19})
        Me.gvSimple.GridControl = Me.gcProduct
        Me.gvSimple.Name = "gvSimple"
        Me.gvSimple.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.gvSimple.OptionsView.ShowGroupPanel = False
        Me.gvSimple.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvSimple.OptionsView.ShowIndicator = False
        Me.gvSimple.OptionsView.ShowPreview = True
        Me.gvSimple.PreviewFieldName = "Description"
        Me.gvSimple.RowSeparatorHeight = 3
        '
        'colSimpleAction
        '
        Me.colSimpleAction.AppearanceCell.FontSizeDelta = 4
        Me.colSimpleAction.AppearanceCell.Options.UseFont = True
        Me.colSimpleAction.Caption = " "
        Me.colSimpleAction.ColumnEdit = Me.rbteAdd
        Me.colSimpleAction.FieldName = "colProductAdd"
        Me.colSimpleAction.Name = "colSimpleAction"
        Me.colSimpleAction.OptionsColumn.FixedWidth = True
        Me.colSimpleAction.OptionsFilter.AllowAutoFilter = False
        Me.colSimpleAction.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.colSimpleAction.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.colSimpleAction.Visible = True
        Me.colSimpleAction.VisibleIndex = 0
        Me.colSimpleAction.Width = 25
        '
        'rbteAdd
        '
        Me.rbteAdd.Appearance.FontSizeDelta = 4
        Me.rbteAdd.Appearance.Options.UseFont = True
        Me.rbteAdd.AppearanceFocused.FontSizeDelta = 4
        Me.rbteAdd.AppearanceFocused.Options.UseFont = True
        Me.rbteAdd.AutoHeight = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        Me.rbteAdd.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.rbteAdd.Mask.EditMask = "n"
        Me.rbteAdd.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.rbteAdd.Name = "rbteAdd"
        '
        'colSimpleProductCode
        '
        Me.colSimpleProductCode.Caption = "Family Code"
        Me.colSimpleProductCode.Name = "colSimpleProductCode"
        Me.colSimpleProductCode.Visible = True
        Me.colSimpleProductCode.VisibleIndex = 3
        Me.colSimpleProductCode.Width = 120
        '
        'colSimpleTitle
        '
        Me.colSimpleTitle.AppearanceCell.FontSizeDelta = 1
        Me.colSimpleTitle.AppearanceCell.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.colSimpleTitle.AppearanceCell.Options.UseFont = True
        Me.colSimpleTitle.Caption = "Title"
        Me.colSimpleTitle.Name = "colSimpleTitle"
        Me.colSimpleTitle.Visible = True
        Me.colSimpleTitle.VisibleIndex = 1
        Me.colSimpleTitle.Width = 548
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Data 5"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Width = 27
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Data 4"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Width = 26
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Data 3"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Width = 26
        '
        'GridColumn7
        '
        Me.GridColumn7.Caption = "Data 2"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.Width = 26
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Data 1"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.Width = 26
        '
        'GridColumn9
        '
        Me.GridColumn9.Caption = "Description"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.Width = 83
        '
        'GridColumn10
        '
        Me.GridColumn10.Caption = "Group"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.Width = 20
        '
        'GridColumn11
        '
        Me.GridColumn11.Caption = "Category"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.Width = 20
        '
        'GridColumn12
        '
        Me.GridColumn12.Caption = "Term"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.Width = 20
        '
        'GridColumn13
        '
        Me.GridColumn13.Caption = "Annual Retail Revenue"
        Me.GridColumn13.DisplayFormat.FormatString = "c2"
        Me.GridColumn13.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.Width = 20
        '
        'colSimpleBaseRem
        '
        Me.colSimpleBaseRem.Caption = "Base REM"
        Me.colSimpleBaseRem.DisplayFormat.FormatString = "c2"
        Me.colSimpleBaseRem.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colSimpleBaseRem.Name = "colSimpleBaseRem"
        Me.colSimpleBaseRem.Visible = True
        Me.colSimpleBaseRem.VisibleIndex = 4
        Me.colSimpleBaseRem.Width = 88
        '
        'GridColumn15
        '
        Me.GridColumn15.Caption = "Obsolete?"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.Width = 20
        '
        'GridColumn16
        '
        Me.GridColumn16.Caption = "Obsolete On"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.Width = 20
        '
        'colSimpleCommissionCode
        '
        Me.colSimpleCommissionCode.Caption = "Part Code"
        Me.colSimpleCommissionCode.Name = "colSimpleCommissionCode"
        Me.colSimpleCommissionCode.Visible = True
        Me.colSimpleCommissionCode.VisibleIndex = 2
        Me.colSimpleCommissionCode.Width = 108
        '
        'GridColumn18
        '
        Me.GridColumn18.Caption = "Start Date"
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.Width = 88
        '
        'GridColumn19
        '
        Me.GridColumn19.Caption = "End Date"
        Me.GridColumn19.Name = "GridColumn19"
        Me.GridColumn19.Width = 144
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(483, 52)
        Me.txtFilter.Name = "txtFilter"
        EditorButtonImageOptions2.SvgImage = CType(resources.GetObject("EditorButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        EditorButtonImageOptions3.SvgImage = CType(resources.GetObject("EditorButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.txtFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtFilter.Properties.EditValueChangedDelay = 2000
        Me.txtFilter.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtFilter.Size = New System.Drawing.Size(636, 22)
        Me.txtFilter.StyleController = Me.lcProduct
        Me.txtFilter.TabIndex = 9
        '
        'lcgMain
        '
        Me.lcgMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgMain.GroupBordersVisible = False
        Me.lcgMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.groupResults, Me.groupFilters, Me.splitterResult, Me.LayoutControlItem13})
        Me.lcgMain.Name = "Root"
        Me.lcgMain.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgMain.Size = New System.Drawing.Size(1127, 548)
        Me.lcgMain.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.btnClose
        Me.LayoutControlItem1.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem1.Location = New System.Drawing.Point(1068, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(59, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'groupResults
        '
        Me.groupResults.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciProductGrid, Me.lciFilter})
        Me.groupResults.Location = New System.Drawing.Point(404, 26)
        Me.groupResults.Name = "groupResults"
        Me.groupResults.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupResults.Size = New System.Drawing.Size(723, 522)
        Me.groupResults.Text = "Results"
        Me.groupResults.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        '
        'lciProductGrid
        '
        Me.lciProductGrid.Control = Me.gcProduct
        Me.lciProductGrid.Location = New System.Drawing.Point(0, 26)
        Me.lciProductGrid.Name = "lciProductGrid"
        Me.lciProductGrid.Size = New System.Drawing.Size(711, 466)
        Me.lciProductGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.lciProductGrid.TextVisible = False
        '
        'lciFilter
        '
        Me.lciFilter.Control = Me.txtFilter
        Me.lciFilter.Location = New System.Drawing.Point(0, 0)
        Me.lciFilter.Name = "lciFilter"
        Me.lciFilter.Size = New System.Drawing.Size(711, 26)
        Me.lciFilter.Text = "Filter:"
        Me.lciFilter.TextSize = New System.Drawing.Size(68, 13)
        '
        'groupFilters
        '
        Me.groupFilters.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.groupMetaFilters, Me.lciProductType, Me.lciSpace})
        Me.groupFilters.Location = New System.Drawing.Point(0, 26)
        Me.groupFilters.Name = "groupFilters"
        Me.groupFilters.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupFilters.Size = New System.Drawing.Size(399, 522)
        Me.groupFilters.Text = "Filters"
        '
        'groupMetaFilters
        '
        Me.groupMetaFilters.CustomizationFormText = "groupFilters"
        Me.groupMetaFilters.GroupBordersVisible = False
        Me.groupMetaFilters.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.groupData3, Me.groupData4, Me.groupData5, Me.groupData1, Me.groupGroup, Me.groupData2})
        Me.groupMetaFilters.LayoutMode = DevExpress.XtraLayout.Utils.LayoutMode.Table
        Me.groupMetaFilters.Location = New System.Drawing.Point(0, 35)
        Me.groupMetaFilters.Name = "groupMetaFilters"
        ColumnDefinition1.SizeType = System.Windows.Forms.SizeType.Percent
        ColumnDefinition1.Width = 50.0R
        ColumnDefinition2.SizeType = System.Windows.Forms.SizeType.Percent
        ColumnDefinition2.Width = 50.0R
        Me.groupMetaFilters.OptionsTableLayoutGroup.ColumnDefinitions.AddRange(New DevExpress.XtraLayout.ColumnDefinition() {ColumnDefinition1, ColumnDefinition2})
        RowDefinition1.Height = 33.33333333333333R
        RowDefinition1.SizeType = System.Windows.Forms.SizeType.Percent
        RowDefinition2.Height = 33.33333333333333R
        RowDefinition2.SizeType = System.Windows.Forms.SizeType.Percent
        RowDefinition3.Height = 33.33333333333333R
        RowDefinition3.SizeType = System.Windows.Forms.SizeType.Percent
        Me.groupMetaFilters.OptionsTableLayoutGroup.RowDefinitions.AddRange(New DevExpress.XtraLayout.RowDefinition() {RowDefinition1, RowDefinition2, RowDefinition3})
        Me.groupMetaFilters.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupMetaFilters.Size = New System.Drawing.Size(387, 457)
        Me.groupMetaFilters.Text = "Filters"
        Me.groupMetaFilters.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        '
        'groupData3
        '
        Me.groupData3.Enabled = False
        Me.groupData3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9, Me.LayoutControlItem6})
        Me.groupData3.Location = New System.Drawing.Point(193, 152)
        Me.groupData3.Name = "groupData3"
        Me.groupData3.OptionsTableLayoutItem.ColumnIndex = 1
        Me.groupData3.OptionsTableLayoutItem.RowIndex = 1
        Me.groupData3.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupData3.Size = New System.Drawing.Size(194, 152)
        Me.groupData3.Text = "Data 3"
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.searchData3
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(182, 24)
        Me.LayoutControlItem9.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.checkData3
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(182, 98)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'groupData4
        '
        Me.groupData4.Enabled = False
        Me.groupData4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem5})
        Me.groupData4.Location = New System.Drawing.Point(0, 304)
        Me.groupData4.Name = "groupData4"
        Me.groupData4.OptionsTableLayoutItem.RowIndex = 2
        Me.groupData4.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupData4.Size = New System.Drawing.Size(193, 153)
        Me.groupData4.Text = "Data 4"
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.searchData4
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(181, 24)
        Me.LayoutControlItem10.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.checkData4
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(181, 99)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'groupData5
        '
        Me.groupData5.Enabled = False
        Me.groupData5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11, Me.LayoutControlItem4})
        Me.groupData5.Location = New System.Drawing.Point(193, 304)
        Me.groupData5.Name = "groupData5"
        Me.groupData5.OptionsTableLayoutItem.ColumnIndex = 1
        Me.groupData5.OptionsTableLayoutItem.RowIndex = 2
        Me.groupData5.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupData5.Size = New System.Drawing.Size(194, 153)
        Me.groupData5.Text = "Data 5"
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.searchData5
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(182, 24)
        Me.LayoutControlItem11.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.checkData5
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(182, 99)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'groupData1
        '
        Me.groupData1.Enabled = False
        Me.groupData1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem2})
        Me.groupData1.Location = New System.Drawing.Point(193, 0)
        Me.groupData1.Name = "groupData1"
        Me.groupData1.OptionsTableLayoutItem.ColumnIndex = 1
        Me.groupData1.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupData1.Size = New System.Drawing.Size(194, 152)
        Me.groupData1.Text = "Data 1"
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.searchData1
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(182, 24)
        Me.LayoutControlItem7.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.checkData1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(182, 98)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'groupGroup
        '
        Me.groupGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem12, Me.LayoutControlItem8})
        Me.groupGroup.Location = New System.Drawing.Point(0, 0)
        Me.groupGroup.Name = "groupGroup"
        Me.groupGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupGroup.Size = New System.Drawing.Size(193, 152)
        Me.groupGroup.Text = "Group"
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.searchGroup
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(181, 24)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.listGroup
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(181, 98)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'groupData2
        '
        Me.groupData2.Enabled = False
        Me.groupData2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciSearchData2, Me.LayoutControlItem3})
        Me.groupData2.Location = New System.Drawing.Point(0, 152)
        Me.groupData2.Name = "groupData2"
        Me.groupData2.OptionsTableLayoutItem.RowIndex = 1
        Me.groupData2.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.groupData2.Size = New System.Drawing.Size(193, 152)
        Me.groupData2.Text = "Data 2"
        '
        'lciSearchData2
        '
        Me.lciSearchData2.Control = Me.searchData2
        Me.lciSearchData2.Location = New System.Drawing.Point(0, 0)
        Me.lciSearchData2.Name = "lciSearchData2"
        Me.lciSearchData2.Size = New System.Drawing.Size(181, 24)
        Me.lciSearchData2.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciSearchData2.TextSize = New System.Drawing.Size(0, 0)
        Me.lciSearchData2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.checkData2
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(181, 98)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'lciProductType
        '
        Me.lciProductType.Control = Me.luProductType
        Me.lciProductType.Location = New System.Drawing.Point(0, 0)
        Me.lciProductType.Name = "lciProductType"
        Me.lciProductType.OptionsTableLayoutItem.ColumnSpan = 2
        Me.lciProductType.Size = New System.Drawing.Size(387, 24)
        Me.lciProductType.Text = "Product Type:"
        Me.lciProductType.TextSize = New System.Drawing.Size(68, 13)
        '
        'lciSpace
        '
        Me.lciSpace.AllowHotTrack = False
        Me.lciSpace.Location = New System.Drawing.Point(0, 24)
        Me.lciSpace.Name = "lciSpace"
        Me.lciSpace.Size = New System.Drawing.Size(387, 11)
        Me.lciSpace.TextSize = New System.Drawing.Size(0, 0)
        '
        'splitterResult
        '
        Me.splitterResult.AllowHotTrack = True
        Me.splitterResult.Location = New System.Drawing.Point(399, 26)
        Me.splitterResult.Name = "splitterResult"
        Me.splitterResult.Size = New System.Drawing.Size(5, 522)
        Me.splitterResult.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.chkObsolete
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(1068, 26)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.Controls.Add(Me.FlyoutPanelControl1)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(123, 571)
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
        Me.chkShowMobiles.Location = New System.Drawing.Point(276, 2)
        Me.chkShowMobiles.Name = "chkShowMobiles"
        Me.chkShowMobiles.Properties.AutoWidth = True
        Me.chkShowMobiles.Properties.Caption = "Show Mobiles"
        Me.chkShowMobiles.Size = New System.Drawing.Size(86, 19)
        Me.chkShowMobiles.TabIndex = 3
        '
        'chkShowDates
        '
        Me.chkShowDates.Location = New System.Drawing.Point(197, 2)
        Me.chkShowDates.Name = "chkShowDates"
        Me.chkShowDates.Properties.AutoWidth = True
        Me.chkShowDates.Properties.Caption = "Show Dates"
        Me.chkShowDates.Size = New System.Drawing.Size(79, 19)
        Me.chkShowDates.TabIndex = 2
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
        'BelnorexGridVendorServiceProduct2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlyoutPanel1)
        Me.Controls.Add(Me.lcProduct)
        Me.Name = "BelnorexGridVendorServiceProduct2"
        Me.Size = New System.Drawing.Size(1172, 637)
        CType(Me.lcProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lcProduct.ResumeLayout(False)
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.listGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchData5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkData5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchData4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkData4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchData3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkData3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchData2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkData2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchData1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkData1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luProductType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSimple, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbteAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProductGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupFilters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupMetaFilters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupData3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupData4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupData5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupData1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupData2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSearchData2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProductType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splitterResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        Me.FlyoutPanelControl1.PerformLayout()
        CType(Me.chkShowMobiles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowDates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMeta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lcProduct As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcProduct As DevExpress.XtraGrid.GridControl
    Friend WithEvents rbteAdd As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents lcgMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciProductGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciFilter As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtFilter As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents chkObsolete As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMeta As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkShowDates As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkShowMobiles As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents luProductType As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents lciProductType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents searchGroup As Belnorex.xUi.BelnorexSearchControl
    Friend WithEvents searchData5 As Belnorex.xUi.BelnorexSearchControl
    Friend WithEvents checkData5 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents searchData4 As Belnorex.xUi.BelnorexSearchControl
    Friend WithEvents checkData4 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents searchData3 As Belnorex.xUi.BelnorexSearchControl
    Friend WithEvents checkData3 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents searchData2 As Belnorex.xUi.BelnorexSearchControl
    Friend WithEvents checkData2 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents searchData1 As Belnorex.xUi.BelnorexSearchControl
    Friend WithEvents checkData1 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents gvSimple As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colSimpleAction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleProductCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn13 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleBaseRem As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn15 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn16 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleCommissionCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn18 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn19 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents groupMetaFilters As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents groupData3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents groupData4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents groupData5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents groupData1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents groupGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents groupData2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciSearchData2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents groupResults As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents groupFilters As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciSpace As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents splitterResult As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents listGroup As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
End Class
