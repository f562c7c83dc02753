<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTBSPTFind
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTBSPTFind))
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.rgrdvSite = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGoods = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTBSPT = New DevExpress.XtraGrid.GridControl()
        Me.rgrdvOrder = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdvClient = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.luTBSPT = New DevExpress.XtraEditors.LookUpEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.PictureEdit2 = New DevExpress.XtraEditors.PictureEdit()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.lblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.ErrorProvider = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.tabMain = New DevExpress.XtraTab.XtraTabControl()
        Me.tabOrder = New DevExpress.XtraTab.XtraTabPage()
        Me.tabClient = New DevExpress.XtraTab.XtraTabPage()
        Me.gcClient = New DevExpress.XtraGrid.GridControl()
        Me.gvClient = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTradingName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rbtnTradingName = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.btnLoadClients = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.luTools = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblClient = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.rgrdvSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTBSPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgrdvOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luTBSPT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tabOrder.SuspendLayout()
        Me.tabClient.SuspendLayout()
        CType(Me.gcClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnTradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luTools.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rgrdvSite
        '
        Me.rgrdvSite.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn7, Me.GridColumn6, Me.colGoods})
        Me.rgrdvSite.GridControl = Me.grdTBSPT
        Me.rgrdvSite.Name = "rgrdvSite"
        Me.rgrdvSite.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.rgrdvSite.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.rgrdvSite.OptionsDetail.ShowDetailTabs = False
        Me.rgrdvSite.OptionsView.ShowGroupPanel = False
        Me.rgrdvSite.OptionsView.ShowIndicator = False
        Me.rgrdvSite.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn6, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn7
        '
        Me.GridColumn7.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 0
        Me.GridColumn7.Width = 70
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Site"
        Me.GridColumn6.FieldName = "SiteName"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsColumn.AllowEdit = False
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 1
        Me.GridColumn6.Width = 143
        '
        'colGoods
        '
        Me.colGoods.Caption = "System"
        Me.colGoods.FieldName = "GoodsDescription"
        Me.colGoods.Name = "colGoods"
        Me.colGoods.OptionsColumn.AllowEdit = False
        Me.colGoods.Visible = True
        Me.colGoods.VisibleIndex = 2
        Me.colGoods.Width = 344
        '
        'grdTBSPT
        '
        Me.grdTBSPT.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.rgrdvSite
        GridLevelNode1.RelationName = "Site"
        Me.grdTBSPT.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.grdTBSPT.Location = New System.Drawing.Point(0, 66)
        Me.grdTBSPT.MainView = Me.rgrdvOrder
        Me.grdTBSPT.Name = "grdTBSPT"
        Me.grdTBSPT.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.grdTBSPT.ShowOnlyPredefinedDetails = True
        Me.grdTBSPT.Size = New System.Drawing.Size(555, 223)
        Me.grdTBSPT.TabIndex = 0
        Me.grdTBSPT.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.rgrdvOrder, Me.grdvClient, Me.rgrdvSite})
        Me.grdTBSPT.Visible = False
        '
        'rgrdvOrder
        '
        Me.rgrdvOrder.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn8, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5})
        Me.rgrdvOrder.GridControl = Me.grdTBSPT
        Me.rgrdvOrder.Name = "rgrdvOrder"
        Me.rgrdvOrder.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.rgrdvOrder.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.rgrdvOrder.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.[False]
        Me.rgrdvOrder.OptionsBehavior.Editable = False
        Me.rgrdvOrder.OptionsDetail.ShowDetailTabs = False
        Me.rgrdvOrder.OptionsView.ShowGroupPanel = False
        Me.rgrdvOrder.OptionsView.ShowIndicator = False
        Me.rgrdvOrder.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn8, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Order"
        Me.GridColumn8.FieldName = "OrderTitle"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 0
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "Vendor"
        Me.GridColumn2.FieldName = "Vendor"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        '
        'GridColumn3
        '
        Me.GridColumn3.Caption = "Finance"
        Me.GridColumn3.FieldName = "FinanceType"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Lease Type"
        Me.GridColumn4.FieldName = "LeaseType"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 3
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Sale Price"
        Me.GridColumn5.DisplayFormat.FormatString = "c2"
        Me.GridColumn5.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn5.FieldName = "SalePrice"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 4
        '
        'grdvClient
        '
        Me.grdvClient.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1})
        Me.grdvClient.GridControl = Me.grdTBSPT
        Me.grdvClient.Name = "grdvClient"
        Me.grdvClient.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdvClient.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdvClient.OptionsBehavior.Editable = False
        Me.grdvClient.OptionsDetail.ShowDetailTabs = False
        Me.grdvClient.OptionsView.ShowGroupPanel = False
        Me.grdvClient.OptionsView.ShowIndicator = False
        Me.grdvClient.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn1, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "Customer"
        Me.GridColumn1.FieldName = "TradingName"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        '
        'luTBSPT
        '
        Me.luTBSPT.Location = New System.Drawing.Point(128, 7)
        Me.luTBSPT.Name = "luTBSPT"
        Me.luTBSPT.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luTBSPT.Properties.NullText = ""
        Me.luTBSPT.Size = New System.Drawing.Size(178, 20)
        ToolTipTitleItem1.Text = "TBS Pricing Tool"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Select the linked Pricing Tool you would like to connect to."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.luTBSPT.SuperTip = SuperToolTip1
        Me.luTBSPT.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(5, 10)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(117, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Select TBSPT Client Link:"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.SimpleButton1)
        Me.PanelControl1.Controls.Add(Me.lblClient)
        Me.PanelControl1.Controls.Add(Me.PictureEdit2)
        Me.PanelControl1.Controls.Add(Me.SimpleButton2)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.luTBSPT)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(555, 66)
        Me.PanelControl1.TabIndex = 6
        '
        'PictureEdit2
        '
        Me.PictureEdit2.EditValue = resources.GetObject("PictureEdit2.EditValue")
        Me.PictureEdit2.Location = New System.Drawing.Point(312, 8)
        Me.PictureEdit2.Name = "PictureEdit2"
        Me.PictureEdit2.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit2.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit2.Properties.ShowMenu = False
        Me.PictureEdit2.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.PictureEdit2.Size = New System.Drawing.Size(48, 48)
        Me.PictureEdit2.TabIndex = 8
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(231, 33)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton2.TabIndex = 6
        Me.SimpleButton2.Text = "Load Orders"
        '
        'lblInfo
        '
        Me.lblInfo.AllowHtmlString = True
        Me.lblInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.lblInfo.Appearance.Options.UseFont = True
        Me.lblInfo.Appearance.Options.UseTextOptions = True
        Me.lblInfo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblInfo.Location = New System.Drawing.Point(81, 89)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(561, 251)
        Me.lblInfo.TabIndex = 7
        Me.lblInfo.Text = "<b>No search performed yet</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You must select a" & 
    " pricing tool before you can search" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<size=10><i>Optionally en" & 
    "ter a partial client name to reduce the results</i></size>"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'tabMain
        '
        Me.tabMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.tabMain.BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedTabPage = Me.tabOrder
        Me.tabMain.Size = New System.Drawing.Size(561, 317)
        Me.tabMain.TabIndex = 8
        Me.tabMain.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabOrder, Me.tabClient})
        '
        'tabOrder
        '
        Me.tabOrder.Controls.Add(Me.lblInfo)
        Me.tabOrder.Controls.Add(Me.grdTBSPT)
        Me.tabOrder.Controls.Add(Me.PanelControl1)
        Me.tabOrder.Name = "tabOrder"
        Me.tabOrder.Size = New System.Drawing.Size(555, 289)
        Me.tabOrder.Text = "Select Order"
        '
        'tabClient
        '
        Me.tabClient.Controls.Add(Me.gcClient)
        Me.tabClient.Controls.Add(Me.PanelControl2)
        Me.tabClient.Name = "tabClient"
        Me.tabClient.Size = New System.Drawing.Size(555, 289)
        Me.tabClient.Text = "Select Client"
        '
        'gcClient
        '
        Me.gcClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcClient.Location = New System.Drawing.Point(0, 66)
        Me.gcClient.MainView = Me.gvClient
        Me.gcClient.Name = "gcClient"
        Me.gcClient.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbtnTradingName})
        Me.gcClient.Size = New System.Drawing.Size(555, 223)
        Me.gcClient.TabIndex = 8
        Me.gcClient.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvClient})
        '
        'gvClient
        '
        Me.gvClient.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTradingName, Me.colAddress})
        Me.gvClient.GridControl = Me.gcClient
        Me.gvClient.Name = "gvClient"
        Me.gvClient.OptionsView.ShowGroupPanel = False
        Me.gvClient.OptionsView.ShowIndicator = False
        Me.gvClient.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colTradingName, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colTradingName
        '
        Me.colTradingName.Caption = "Trading Name"
        Me.colTradingName.ColumnEdit = Me.rbtnTradingName
        Me.colTradingName.FieldName = "TradingName"
        Me.colTradingName.Name = "colTradingName"
        Me.colTradingName.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colTradingName.Visible = True
        Me.colTradingName.VisibleIndex = 0
        '
        'rbtnTradingName
        '
        Me.rbtnTradingName.AutoHeight = False
        EditorButtonImageOptions2.SvgImage = CType(resources.GetObject("EditorButtonImageOptions6.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.rbtnTradingName.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, True, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbtnTradingName.Name = "rbtnTradingName"
        '
        'colAddress
        '
        Me.colAddress.Caption = "Address"
        Me.colAddress.Name = "colAddress"
        Me.colAddress.Visible = True
        Me.colAddress.VisibleIndex = 1
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.PictureEdit1)
        Me.PanelControl2.Controls.Add(Me.btnLoadClients)
        Me.PanelControl2.Controls.Add(Me.LabelControl2)
        Me.PanelControl2.Controls.Add(Me.luTools)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(555, 66)
        Me.PanelControl2.TabIndex = 7
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = resources.GetObject("PictureEdit1.EditValue")
        Me.PictureEdit1.Location = New System.Drawing.Point(312, 8)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Properties.ShowMenu = False
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.PictureEdit1.Size = New System.Drawing.Size(48, 48)
        Me.PictureEdit1.TabIndex = 7
        '
        'btnLoadClients
        '
        Me.btnLoadClients.Location = New System.Drawing.Point(231, 33)
        Me.btnLoadClients.Name = "btnLoadClients"
        Me.btnLoadClients.Size = New System.Drawing.Size(75, 23)
        Me.btnLoadClients.TabIndex = 6
        Me.btnLoadClients.Text = "Load Clients"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(5, 10)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "Select TBSPT Tool:"
        '
        'luTools
        '
        Me.luTools.Location = New System.Drawing.Point(128, 7)
        Me.luTools.Name = "luTools"
        Me.luTools.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luTools.Properties.NullText = ""
        Me.luTools.Size = New System.Drawing.Size(178, 20)
        ToolTipTitleItem2.Text = "TBS Pricing Tool"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Select the linked Pricing Tool you would like to connect to."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.luTools.SuperTip = SuperToolTip2
        Me.luTools.TabIndex = 3
        '
        'lblClient
        '
        Me.lblClient.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.lblClient.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblClient.Appearance.Options.UseFont = True
        Me.lblClient.Appearance.Options.UseForeColor = True
        Me.lblClient.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblClient.Location = New System.Drawing.Point(11, 33)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(214, 23)
        Me.lblClient.TabIndex = 9
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(375, 33)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 10
        Me.SimpleButton1.Text = "Change Client"
        '
        'frmTBSPTFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 317)
        Me.Controls.Add(Me.tabMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTBSPTFind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Link TBS Order to BMS Sale File"
        CType(Me.rgrdvSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTBSPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgrdvOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luTBSPT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabOrder.ResumeLayout(False)
        Me.tabClient.ResumeLayout(False)
        CType(Me.gcClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnTradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luTools.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdTBSPT As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvClient As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents rgrdvOrder As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents rgrdvSite As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents luTBSPT As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ErrorProvider As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGoods As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tabMain As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabOrder As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabClient As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gcClient As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvClient As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTradingName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rbtnTradingName As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnLoadClients As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents luTools As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents PictureEdit2 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents lblClient As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
End Class
