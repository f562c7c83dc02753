<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridAsset
    Inherits xUi.BaseDetailCollectionControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridAsset))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.AssetGrid = New DevExpress.XtraGrid.GridControl()
        Me.AssetGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colRemove = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colClient = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInstallDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMake = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colModel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPrimary = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSalePerson = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSale = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSerialNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.AddButton = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.SaleEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.AddPanel = New DevExpress.XtraEditors.PanelControl()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TypeEdit = New DevExpress.XtraEditors.RadioGroup()
        Me.SalePanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.ProductPanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.ProductEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.SerialNumberPanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.SerialNumberEdit = New DevExpress.XtraEditors.TextEdit()
        Me.InstallDatePanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.InstallDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.PrimaryEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ButtonPanel = New DevExpress.XtraEditors.PanelControl()
        Me.SaveButton = New DevExpress.XtraEditors.SimpleButton()
        Me.AbortButton = New DevExpress.XtraEditors.SimpleButton()
        Me.DataError = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.AssetGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AssetGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AddPanel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.TypeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SalePanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SalePanel.SuspendLayout()
        CType(Me.ProductPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProductPanel.SuspendLayout()
        CType(Me.ProductEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SerialNumberPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SerialNumberPanel.SuspendLayout()
        CType(Me.SerialNumberEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InstallDatePanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InstallDatePanel.SuspendLayout()
        CType(Me.InstallDateEdit.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InstallDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimaryEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.DataError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AssetGrid
        '
        Me.AssetGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AssetGrid.Location = New System.Drawing.Point(0, 258)
        Me.AssetGrid.MainView = Me.AssetGridView
        Me.AssetGrid.Name = "AssetGrid"
        Me.AssetGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemButtonEdit1})
        Me.AssetGrid.ShowOnlyPredefinedDetails = True
        Me.AssetGrid.Size = New System.Drawing.Size(595, 280)
        Me.AssetGrid.TabIndex = 0
        Me.AssetGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.AssetGridView})
        '
        'AssetGridView
        '
        Me.AssetGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colRemove, Me.colClient, Me.colID, Me.colInstallDate, Me.colMake, Me.colModel, Me.colPrimary, Me.colProduct, Me.colSalePerson, Me.colSale, Me.colSerialNumber})
        Me.AssetGridView.GridControl = Me.AssetGrid
        Me.AssetGridView.Name = "AssetGridView"
        Me.AssetGridView.OptionsDetail.EnableMasterViewMode = False
        Me.AssetGridView.OptionsView.ColumnAutoWidth = False
        Me.AssetGridView.OptionsView.ShowGroupPanel = False
        Me.AssetGridView.OptionsView.ShowIndicator = False
        '
        'colRemove
        '
        Me.colRemove.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.colRemove.Name = "colRemove"
        Me.colRemove.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRemove.OptionsColumn.AllowMove = False
        Me.colRemove.OptionsColumn.AllowShowHide = False
        Me.colRemove.OptionsColumn.AllowSize = False
        Me.colRemove.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRemove.OptionsColumn.FixedWidth = True
        Me.colRemove.OptionsColumn.ShowCaption = False
        Me.colRemove.Visible = True
        Me.colRemove.VisibleIndex = 0
        Me.colRemove.Width = 30
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colClient
        '
        Me.colClient.FieldName = "Client!"
        Me.colClient.Name = "colClient"
        Me.colClient.OptionsColumn.ShowInCustomizationForm = False
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.ShowInCustomizationForm = False
        '
        'colInstallDate
        '
        Me.colInstallDate.FieldName = "InstallDate"
        Me.colInstallDate.Name = "colInstallDate"
        Me.colInstallDate.Visible = True
        Me.colInstallDate.VisibleIndex = 7
        Me.colInstallDate.Width = 77
        '
        'colMake
        '
        Me.colMake.FieldName = "Make"
        Me.colMake.Name = "colMake"
        Me.colMake.OptionsColumn.AllowFocus = False
        Me.colMake.OptionsColumn.ReadOnly = True
        Me.colMake.Visible = True
        Me.colMake.VisibleIndex = 3
        Me.colMake.Width = 73
        '
        'colModel
        '
        Me.colModel.FieldName = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.OptionsColumn.AllowFocus = False
        Me.colModel.OptionsColumn.ReadOnly = True
        Me.colModel.Visible = True
        Me.colModel.VisibleIndex = 4
        Me.colModel.Width = 73
        '
        'colPrimary
        '
        Me.colPrimary.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.colPrimary.FieldName = "Primary"
        Me.colPrimary.Name = "colPrimary"
        Me.colPrimary.Visible = True
        Me.colPrimary.VisibleIndex = 1
        Me.colPrimary.Width = 58
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'colProduct
        '
        Me.colProduct.Caption = "Product"
        Me.colProduct.FieldName = "Product!Key"
        Me.colProduct.Name = "colProduct"
        Me.colProduct.Visible = True
        Me.colProduct.VisibleIndex = 2
        Me.colProduct.Width = 73
        '
        'colSalePerson
        '
        Me.colSalePerson.Caption = "Sales Person"
        Me.colSalePerson.FieldName = "Sale!SalesPerson!FullName"
        Me.colSalePerson.Name = "colSalePerson"
        Me.colSalePerson.OptionsColumn.AllowFocus = False
        Me.colSalePerson.OptionsColumn.ReadOnly = True
        Me.colSalePerson.Visible = True
        Me.colSalePerson.VisibleIndex = 5
        Me.colSalePerson.Width = 86
        '
        'colSale
        '
        Me.colSale.Caption = "Sale#"
        Me.colSale.FieldName = "Sale!Key"
        Me.colSale.Name = "colSale"
        Me.colSale.Visible = True
        Me.colSale.VisibleIndex = 6
        Me.colSale.Width = 57
        '
        'colSerialNumber
        '
        Me.colSerialNumber.FieldName = "SerialNumber"
        Me.colSerialNumber.Name = "colSerialNumber"
        Me.colSerialNumber.Visible = True
        Me.colSerialNumber.VisibleIndex = 8
        Me.colSerialNumber.Width = 117
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.AddButton})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.AddButton)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'AddButton
        '
        Me.AddButton.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.AddButton.Caption = "Add Asset"
        Me.AddButton.Id = 0
        Me.AddButton.Name = "AddButton"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(595, 29)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 538)
        Me.barDockControlBottom.Size = New System.Drawing.Size(595, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 29)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 509)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(595, 29)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 509)
        '
        'SaleEdit
        '
        Me.SaleEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaleEdit.Location = New System.Drawing.Point(50, 3)
        Me.SaleEdit.MenuManager = Me.BarManager1
        Me.SaleEdit.Name = "SaleEdit"
        Me.SaleEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SaleEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "Sale#", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Client.TradingName", 160, "Client")})
        Me.SaleEdit.Properties.DisplayMember = "Title"
        Me.SaleEdit.Properties.NullText = ""
        Me.SaleEdit.Properties.NullValuePrompt = "Select Sale"
        Me.SaleEdit.Properties.PopupWidth = 200
        Me.SaleEdit.Properties.ValueMember = "ID"
        Me.SaleEdit.Size = New System.Drawing.Size(76, 20)
        Me.SaleEdit.TabIndex = 1
        '
        'AddPanel
        '
        Me.AddPanel.AutoSize = True
        Me.AddPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddPanel.Controls.Add(Me.FlowLayoutPanel1)
        Me.AddPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.AddPanel.Location = New System.Drawing.Point(0, 29)
        Me.AddPanel.Name = "AddPanel"
        Me.AddPanel.Size = New System.Drawing.Size(595, 229)
        Me.AddPanel.TabIndex = 6
        Me.AddPanel.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.TypeEdit)
        Me.FlowLayoutPanel1.Controls.Add(Me.SalePanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.ProductPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.SerialNumberPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.InstallDatePanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.PrimaryEdit)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonPanel)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(5, 5)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(236, 217)
        Me.FlowLayoutPanel1.TabIndex = 15
        '
        'TypeEdit
        '
        Me.TypeEdit.Location = New System.Drawing.Point(3, 3)
        Me.TypeEdit.MenuManager = Me.BarManager1
        Me.TypeEdit.Name = "TypeEdit"
        Me.TypeEdit.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.TypeEdit.Properties.Appearance.Options.UseBackColor = True
        Me.TypeEdit.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TypeEdit.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "From Sale"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Manual Entry")})
        Me.TypeEdit.Size = New System.Drawing.Size(230, 20)
        Me.TypeEdit.TabIndex = 11
        '
        'SalePanel
        '
        Me.SalePanel.AutoSize = True
        Me.SalePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SalePanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SalePanel.Controls.Add(Me.LabelControl1)
        Me.SalePanel.Controls.Add(Me.SaleEdit)
        Me.SalePanel.Location = New System.Drawing.Point(3, 29)
        Me.SalePanel.Name = "SalePanel"
        Me.SalePanel.Size = New System.Drawing.Size(230, 26)
        Me.SalePanel.TabIndex = 16
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(3, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl1.TabIndex = 12
        Me.LabelControl1.Text = "Sale:"
        '
        'ProductPanel
        '
        Me.ProductPanel.AutoSize = True
        Me.ProductPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ProductPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ProductPanel.Controls.Add(Me.LabelControl2)
        Me.ProductPanel.Controls.Add(Me.ProductEdit)
        Me.ProductPanel.Location = New System.Drawing.Point(3, 61)
        Me.ProductPanel.Name = "ProductPanel"
        Me.ProductPanel.Size = New System.Drawing.Size(230, 26)
        Me.ProductPanel.TabIndex = 16
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(3, 6)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl2.TabIndex = 13
        Me.LabelControl2.Text = "Product:"
        '
        'ProductEdit
        '
        Me.ProductEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProductEdit.Location = New System.Drawing.Point(50, 3)
        Me.ProductEdit.MenuManager = Me.BarManager1
        Me.ProductEdit.Name = "ProductEdit"
        Me.ProductEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ProductEdit.Properties.DisplayMember = "Title"
        Me.ProductEdit.Properties.NullText = ""
        Me.ProductEdit.Properties.NullValuePrompt = "Select Product"
        Me.ProductEdit.Properties.ValueMember = "ID"
        Me.ProductEdit.Size = New System.Drawing.Size(177, 20)
        Me.ProductEdit.TabIndex = 2
        '
        'SerialNumberPanel
        '
        Me.SerialNumberPanel.AutoSize = True
        Me.SerialNumberPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SerialNumberPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SerialNumberPanel.Controls.Add(Me.LabelControl3)
        Me.SerialNumberPanel.Controls.Add(Me.SerialNumberEdit)
        Me.SerialNumberPanel.Location = New System.Drawing.Point(3, 93)
        Me.SerialNumberPanel.Name = "SerialNumberPanel"
        Me.SerialNumberPanel.Size = New System.Drawing.Size(230, 26)
        Me.SerialNumberPanel.TabIndex = 16
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(3, 6)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl3.TabIndex = 14
        Me.LabelControl3.Text = "Serial Number:"
        '
        'SerialNumberEdit
        '
        Me.SerialNumberEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerialNumberEdit.Location = New System.Drawing.Point(81, 3)
        Me.SerialNumberEdit.MenuManager = Me.BarManager1
        Me.SerialNumberEdit.Name = "SerialNumberEdit"
        Me.SerialNumberEdit.Size = New System.Drawing.Size(146, 20)
        Me.SerialNumberEdit.TabIndex = 12
        '
        'InstallDatePanel
        '
        Me.InstallDatePanel.AutoSize = True
        Me.InstallDatePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InstallDatePanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.InstallDatePanel.Controls.Add(Me.LabelControl4)
        Me.InstallDatePanel.Controls.Add(Me.InstallDateEdit)
        Me.InstallDatePanel.Location = New System.Drawing.Point(3, 125)
        Me.InstallDatePanel.Name = "InstallDatePanel"
        Me.InstallDatePanel.Size = New System.Drawing.Size(230, 26)
        Me.InstallDatePanel.TabIndex = 16
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(3, 6)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl4.TabIndex = 15
        Me.LabelControl4.Text = "Install Date:"
        '
        'InstallDateEdit
        '
        Me.InstallDateEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallDateEdit.EditValue = Nothing
        Me.InstallDateEdit.Location = New System.Drawing.Point(81, 3)
        Me.InstallDateEdit.MenuManager = Me.BarManager1
        Me.InstallDateEdit.Name = "InstallDateEdit"
        Me.InstallDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.InstallDateEdit.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.InstallDateEdit.Size = New System.Drawing.Size(146, 20)
        Me.InstallDateEdit.TabIndex = 4
        '
        'PrimaryEdit
        '
        Me.PrimaryEdit.Location = New System.Drawing.Point(3, 157)
        Me.PrimaryEdit.MenuManager = Me.BarManager1
        Me.PrimaryEdit.Name = "PrimaryEdit"
        Me.PrimaryEdit.Properties.Caption = "Is Primary Asset (main system for the site)"
        Me.PrimaryEdit.Size = New System.Drawing.Size(230, 19)
        Me.PrimaryEdit.TabIndex = 6
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.AbortButton)
        Me.ButtonPanel.Location = New System.Drawing.Point(3, 182)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(230, 32)
        Me.ButtonPanel.TabIndex = 15
        '
        'SaveButton
        '
        Me.SaveButton.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.SaveSvg
        Me.SaveButton.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SaveButton.Location = New System.Drawing.Point(5, 5)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(84, 22)
        Me.SaveButton.TabIndex = 7
        Me.SaveButton.Text = "Save"
        '
        'AbortButton
        '
        Me.AbortButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AbortButton.Image = Global.Belnorex.Resources.Images.Stop16
        Me.AbortButton.Location = New System.Drawing.Point(143, 5)
        Me.AbortButton.Name = "AbortButton"
        Me.AbortButton.Size = New System.Drawing.Size(84, 22)
        Me.AbortButton.TabIndex = 8
        Me.AbortButton.Text = "Cancel"
        '
        'DataError
        '
        Me.DataError.ContainerControl = Me
        '
        'BelnorexGridAsset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AssetGrid)
        Me.Controls.Add(Me.AddPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridAsset"
        Me.Size = New System.Drawing.Size(595, 538)
        CType(Me.AssetGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AssetGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AddPanel.ResumeLayout(False)
        Me.AddPanel.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.TypeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SalePanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SalePanel.ResumeLayout(False)
        Me.SalePanel.PerformLayout()
        CType(Me.ProductPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductPanel.ResumeLayout(False)
        Me.ProductPanel.PerformLayout()
        CType(Me.ProductEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SerialNumberPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SerialNumberPanel.ResumeLayout(False)
        Me.SerialNumberPanel.PerformLayout()
        CType(Me.SerialNumberEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InstallDatePanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InstallDatePanel.ResumeLayout(False)
        Me.InstallDatePanel.PerformLayout()
        CType(Me.InstallDateEdit.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InstallDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimaryEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        CType(Me.DataError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AssetGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents AssetGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents colClient As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInstallDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMake As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colModel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPrimary As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSalePerson As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSale As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSerialNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AddButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AddPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SaveButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PrimaryEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents InstallDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ProductEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents AbortButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SaleEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TypeEdit As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents SerialNumberEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DataError As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents ButtonPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SalePanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ProductPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SerialNumberPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents InstallDatePanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colRemove As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
End Class
