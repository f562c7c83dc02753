<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BelnorexClientSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim ItemTemplate1 As DevExpress.XtraGrid.Views.Tile.ItemTemplate = New DevExpress.XtraGrid.Views.Tile.ItemTemplate()
        Dim TableColumnDefinition1 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition2 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition3 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition4 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TileViewItemElement1 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement2 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement3 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement4 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement5 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement6 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement7 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement8 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement9 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement10 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TableRowDefinition1 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition2 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition3 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableSpan1 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableSpan2 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim ItemTemplate2 As DevExpress.XtraGrid.Views.Tile.ItemTemplate = New DevExpress.XtraGrid.Views.Tile.ItemTemplate()
        Dim TableColumnDefinition5 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition6 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition7 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition8 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition9 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TileViewItemElement11 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement12 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement13 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement14 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement15 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement16 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement17 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement18 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement19 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement20 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement21 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TableRowDefinition4 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition5 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition6 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableSpan3 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableSpan4 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableSpan5 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableColumnDefinition10 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition11 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableRowDefinition7 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition8 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TileViewItemElement22 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement23 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement24 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement25 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim ColumnDefinition1 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim ColumnDefinition2 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim ColumnDefinition3 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim ColumnDefinition4 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim RowDefinition1 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition2 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition3 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition4 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition5 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Me.colTileTradingName = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileLegalName = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileSuburb = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileOfficePhone = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileDealer = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileABN = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileContact = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileContactPhone = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileContactEmail = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileCIDN = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileAddress = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.txtContact = New DevExpress.XtraEditors.TextEdit()
        Me.txtRef = New DevExpress.XtraEditors.TextEdit()
        Me.grdClient = New DevExpress.XtraGrid.GridControl()
        Me.grdvClient = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnSelectClient = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colContact1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContact1Phone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContact1AltPhone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContact1Email = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLegalName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTradingName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSuburb = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colABN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colACN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOfficePhone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOfficeFax = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOfficeEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastModifiedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastModifiedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostalAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSector = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndustry = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGeozone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccountManager = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVendor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDealer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TileView1 = New DevExpress.XtraGrid.Views.Tile.TileView()
        Me.colTileContactAltPhone = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileACN = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileOfficeFax = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileOfficeEmail = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileCreatedOn = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileCreatedBy = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileLastModifiedOn = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileLastModifiedBy = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTilePostalAddress = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileSector = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileIndustry = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileGeozone = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileAccountManager = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTileVendor = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.txtTradingNameToSearch = New DevExpress.XtraEditors.TextEdit()
        Me.btnSearch = New DevExpress.XtraEditors.SimpleButton()
        Me.txtphoneToSearch = New DevExpress.XtraEditors.TextEdit()
        Me.txtABNToSearch = New DevExpress.XtraEditors.TextEdit()
        Me.txtSuburbToSearch = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciTrading = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciResults = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPhone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSuburb = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciABN = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtContact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSelectClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TileView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTradingNameToSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtphoneToSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtABNToSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuburbToSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTrading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSuburb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciABN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colTileTradingName
        '
        Me.colTileTradingName.Caption = "Trading Name"
        Me.colTileTradingName.FieldName = "TradingName"
        Me.colTileTradingName.Name = "colTileTradingName"
        Me.colTileTradingName.Visible = True
        Me.colTileTradingName.VisibleIndex = 5
        Me.colTileTradingName.Width = 136
        '
        'colTileLegalName
        '
        Me.colTileLegalName.Caption = "Legal Entity Name"
        Me.colTileLegalName.FieldName = "LegalName"
        Me.colTileLegalName.Name = "colTileLegalName"
        Me.colTileLegalName.Visible = True
        Me.colTileLegalName.VisibleIndex = 4
        Me.colTileLegalName.Width = 111
        '
        'colTileSuburb
        '
        Me.colTileSuburb.Caption = "Suburb"
        Me.colTileSuburb.FieldName = "Suburb"
        Me.colTileSuburb.Name = "colTileSuburb"
        Me.colTileSuburb.OptionsColumn.FixedWidth = True
        Me.colTileSuburb.Visible = True
        Me.colTileSuburb.VisibleIndex = 6
        Me.colTileSuburb.Width = 79
        '
        'colTileOfficePhone
        '
        Me.colTileOfficePhone.Caption = "Office Phone"
        Me.colTileOfficePhone.FieldName = "MainPhone"
        Me.colTileOfficePhone.Name = "colTileOfficePhone"
        Me.colTileOfficePhone.OptionsColumn.FixedWidth = True
        Me.colTileOfficePhone.Visible = True
        Me.colTileOfficePhone.VisibleIndex = 10
        Me.colTileOfficePhone.Width = 101
        '
        'colTileDealer
        '
        Me.colTileDealer.Caption = "Dealer"
        Me.colTileDealer.Name = "colTileDealer"
        Me.colTileDealer.Visible = True
        Me.colTileDealer.VisibleIndex = 23
        Me.colTileDealer.Width = 114
        '
        'colTileABN
        '
        Me.colTileABN.FieldName = "ABN"
        Me.colTileABN.Name = "colTileABN"
        Me.colTileABN.OptionsColumn.FixedWidth = True
        Me.colTileABN.Visible = True
        Me.colTileABN.VisibleIndex = 8
        Me.colTileABN.Width = 81
        '
        'colTileContact
        '
        Me.colTileContact.Caption = "Primary Contact"
        Me.colTileContact.FieldName = "Contact1DisplayName"
        Me.colTileContact.Name = "colTileContact"
        Me.colTileContact.OptionsColumn.FixedWidth = True
        Me.colTileContact.Visible = True
        Me.colTileContact.VisibleIndex = 0
        Me.colTileContact.Width = 93
        '
        'colTileContactPhone
        '
        Me.colTileContactPhone.Caption = "Primary Phone"
        Me.colTileContactPhone.FieldName = "Contact1Phone"
        Me.colTileContactPhone.Name = "colTileContactPhone"
        Me.colTileContactPhone.Visible = True
        Me.colTileContactPhone.VisibleIndex = 1
        '
        'colTileContactEmail
        '
        Me.colTileContactEmail.Caption = "Primary Email"
        Me.colTileContactEmail.FieldName = "Contact1Email"
        Me.colTileContactEmail.Name = "colTileContactEmail"
        Me.colTileContactEmail.Visible = True
        Me.colTileContactEmail.VisibleIndex = 3
        '
        'colTileCIDN
        '
        Me.colTileCIDN.Caption = "CIDN"
        Me.colTileCIDN.FieldName = "CIDNReference"
        Me.colTileCIDN.Name = "colTileCIDN"
        Me.colTileCIDN.Visible = True
        Me.colTileCIDN.VisibleIndex = 24
        '
        'colTileAddress
        '
        Me.colTileAddress.Caption = "Address"
        Me.colTileAddress.FieldName = "Address"
        Me.colTileAddress.Name = "colTileAddress"
        Me.colTileAddress.Visible = True
        Me.colTileAddress.VisibleIndex = 7
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.txtContact)
        Me.LayoutControl1.Controls.Add(Me.txtRef)
        Me.LayoutControl1.Controls.Add(Me.grdClient)
        Me.LayoutControl1.Controls.Add(Me.txtTradingNameToSearch)
        Me.LayoutControl1.Controls.Add(Me.btnSearch)
        Me.LayoutControl1.Controls.Add(Me.txtphoneToSearch)
        Me.LayoutControl1.Controls.Add(Me.txtABNToSearch)
        Me.LayoutControl1.Controls.Add(Me.txtSuburbToSearch)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(945, 209, 650, 400)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(583, 491)
        Me.LayoutControl1.TabIndex = 4
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(371, 12)
        Me.txtContact.MinimumSize = New System.Drawing.Size(150, 0)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(150, 20)
        Me.txtContact.StyleController = Me.LayoutControl1
        Me.txtContact.TabIndex = 4
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(139, 60)
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(150, 20)
        Me.txtRef.StyleController = Me.LayoutControl1
        Me.txtRef.TabIndex = 4
        '
        'grdClient
        '
        Me.grdClient.Location = New System.Drawing.Point(12, 118)
        Me.grdClient.MainView = Me.grdvClient
        Me.grdClient.Name = "grdClient"
        Me.grdClient.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnSelectClient})
        Me.grdClient.ShowOnlyPredefinedDetails = True
        Me.grdClient.Size = New System.Drawing.Size(559, 361)
        Me.grdClient.TabIndex = 1
        Me.grdClient.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvClient, Me.TileView1})
        Me.grdClient.Visible = False
        '
        'grdvClient
        '
        Me.grdvClient.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.grdvClient.Appearance.Row.Options.UseForeColor = True
        Me.grdvClient.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSelect, Me.colContact1, Me.colContact1Phone, Me.colContact1AltPhone, Me.colContact1Email, Me.colLegalName, Me.colTradingName, Me.colSuburb, Me.colAddress, Me.colABN, Me.colACN, Me.colOfficePhone, Me.colOfficeFax, Me.colOfficeEmail, Me.colCreatedOn, Me.colCreatedBy, Me.colLastModifiedOn, Me.colLastModifiedBy, Me.colPostalAddress, Me.colSector, Me.colIndustry, Me.colGeozone, Me.colAccountManager, Me.colVendor, Me.colDealer})
        Me.grdvClient.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grdvClient.GridControl = Me.grdClient
        Me.grdvClient.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "ID", Nothing, "{0} Dealers")})
        Me.grdvClient.Name = "grdvClient"
        Me.grdvClient.OptionsBehavior.Editable = False
        Me.grdvClient.OptionsDetail.EnableMasterViewMode = False
        Me.grdvClient.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grdvClient.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grdvClient.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grdvClient.OptionsView.ColumnAutoWidth = False
        Me.grdvClient.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        Me.grdvClient.OptionsView.ShowGroupPanel = False
        Me.grdvClient.OptionsView.ShowIndicator = False
        Me.grdvClient.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdvClient.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colGeozone, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colSelect
        '
        Me.colSelect.ColumnEdit = Me.btnSelectClient
        Me.colSelect.Name = "colSelect"
        Me.colSelect.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSelect.OptionsColumn.AllowMove = False
        Me.colSelect.OptionsColumn.AllowShowHide = False
        Me.colSelect.OptionsColumn.AllowSize = False
        Me.colSelect.Visible = True
        Me.colSelect.VisibleIndex = 0
        Me.colSelect.Width = 24
        '
        'btnSelectClient
        '
        Me.btnSelectClient.AutoHeight = False
        Me.btnSelectClient.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select", -1, True, True, False, CType(Nothing, DevExpress.XtraEditors.Controls.EditorButtonImageOptions), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.btnSelectClient.Name = "btnSelectClient"
        Me.btnSelectClient.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colContact1
        '
        Me.colContact1.Caption = "Primary Contact"
        Me.colContact1.FieldName = "Contact1DisplayName"
        Me.colContact1.Name = "colContact1"
        Me.colContact1.OptionsColumn.FixedWidth = True
        Me.colContact1.Visible = True
        Me.colContact1.VisibleIndex = 4
        Me.colContact1.Width = 93
        '
        'colContact1Phone
        '
        Me.colContact1Phone.Caption = "Primary Phone"
        Me.colContact1Phone.FieldName = "Contact1Phone"
        Me.colContact1Phone.Name = "colContact1Phone"
        '
        'colContact1AltPhone
        '
        Me.colContact1AltPhone.Caption = "Primary Alt Phone"
        Me.colContact1AltPhone.FieldName = "Contact1AltPhone"
        Me.colContact1AltPhone.Name = "colContact1AltPhone"
        '
        'colContact1Email
        '
        Me.colContact1Email.Caption = "Primary Email"
        Me.colContact1Email.FieldName = "Contact1Email"
        Me.colContact1Email.Name = "colContact1Email"
        '
        'colLegalName
        '
        Me.colLegalName.Caption = "Legal Entity Name"
        Me.colLegalName.FieldName = "LegalName"
        Me.colLegalName.Name = "colLegalName"
        Me.colLegalName.Visible = True
        Me.colLegalName.VisibleIndex = 2
        Me.colLegalName.Width = 111
        '
        'colTradingName
        '
        Me.colTradingName.Caption = "Trading Name"
        Me.colTradingName.FieldName = "TradingName"
        Me.colTradingName.Name = "colTradingName"
        Me.colTradingName.Visible = True
        Me.colTradingName.VisibleIndex = 1
        Me.colTradingName.Width = 136
        '
        'colSuburb
        '
        Me.colSuburb.Caption = "Suburb"
        Me.colSuburb.FieldName = "Suburb"
        Me.colSuburb.Name = "colSuburb"
        Me.colSuburb.OptionsColumn.FixedWidth = True
        Me.colSuburb.Visible = True
        Me.colSuburb.VisibleIndex = 3
        Me.colSuburb.Width = 79
        '
        'colAddress
        '
        Me.colAddress.Caption = "Address"
        Me.colAddress.FieldName = "Address"
        Me.colAddress.Name = "colAddress"
        '
        'colABN
        '
        Me.colABN.FieldName = "ABN"
        Me.colABN.Name = "colABN"
        Me.colABN.OptionsColumn.FixedWidth = True
        Me.colABN.Width = 81
        '
        'colACN
        '
        Me.colACN.FieldName = "ACN"
        Me.colACN.Name = "colACN"
        '
        'colOfficePhone
        '
        Me.colOfficePhone.Caption = "Office Phone"
        Me.colOfficePhone.FieldName = "MainPhone"
        Me.colOfficePhone.Name = "colOfficePhone"
        Me.colOfficePhone.OptionsColumn.FixedWidth = True
        Me.colOfficePhone.Width = 101
        '
        'colOfficeFax
        '
        Me.colOfficeFax.Caption = "Main Fax"
        Me.colOfficeFax.FieldName = "MainFax"
        Me.colOfficeFax.Name = "colOfficeFax"
        Me.colOfficeFax.Width = 103
        '
        'colOfficeEmail
        '
        Me.colOfficeEmail.Caption = "Main Email"
        Me.colOfficeEmail.FieldName = "MainEmail"
        Me.colOfficeEmail.Name = "colOfficeEmail"
        Me.colOfficeEmail.Width = 103
        '
        'colCreatedOn
        '
        Me.colCreatedOn.FieldName = "CreatedOn"
        Me.colCreatedOn.Name = "colCreatedOn"
        '
        'colCreatedBy
        '
        Me.colCreatedBy.FieldName = "CreatedBy!"
        Me.colCreatedBy.Name = "colCreatedBy"
        '
        'colLastModifiedOn
        '
        Me.colLastModifiedOn.FieldName = "LastModifiedOn"
        Me.colLastModifiedOn.Name = "colLastModifiedOn"
        '
        'colLastModifiedBy
        '
        Me.colLastModifiedBy.FieldName = "LastModifiedBy!"
        Me.colLastModifiedBy.Name = "colLastModifiedBy"
        '
        'colPostalAddress
        '
        Me.colPostalAddress.Caption = "Postal Address"
        Me.colPostalAddress.FieldName = "PostalAddress"
        Me.colPostalAddress.Name = "colPostalAddress"
        '
        'colSector
        '
        Me.colSector.Caption = "Sector"
        Me.colSector.FieldName = "Sector!"
        Me.colSector.Name = "colSector"
        Me.colSector.Width = 105
        '
        'colIndustry
        '
        Me.colIndustry.Caption = "Industry"
        Me.colIndustry.FieldName = "Industry!"
        Me.colIndustry.Name = "colIndustry"
        Me.colIndustry.Width = 89
        '
        'colGeozone
        '
        Me.colGeozone.Caption = "Geozone"
        Me.colGeozone.FieldName = "Geozone!"
        Me.colGeozone.Name = "colGeozone"
        Me.colGeozone.Width = 134
        '
        'colAccountManager
        '
        Me.colAccountManager.Caption = "Account Manager"
        Me.colAccountManager.FieldName = "AccountManager!"
        Me.colAccountManager.Name = "colAccountManager"
        Me.colAccountManager.Width = 305
        '
        'colVendor
        '
        Me.colVendor.Caption = "Vendor"
        Me.colVendor.FieldName = "VendorLegacy.Title"
        Me.colVendor.Name = "colVendor"
        '
        'colDealer
        '
        Me.colDealer.Caption = "Dealer"
        Me.colDealer.Name = "colDealer"
        Me.colDealer.Visible = True
        Me.colDealer.VisibleIndex = 5
        Me.colDealer.Width = 114
        '
        'TileView1
        '
        Me.TileView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTileContact, Me.colTileContactPhone, Me.colTileContactAltPhone, Me.colTileContactEmail, Me.colTileLegalName, Me.colTileTradingName, Me.colTileSuburb, Me.colTileAddress, Me.colTileABN, Me.colTileACN, Me.colTileOfficePhone, Me.colTileOfficeFax, Me.colTileOfficeEmail, Me.colTileCreatedOn, Me.colTileCreatedBy, Me.colTileLastModifiedOn, Me.colTileLastModifiedBy, Me.colTilePostalAddress, Me.colTileSector, Me.colTileIndustry, Me.colTileGeozone, Me.colTileAccountManager, Me.colTileVendor, Me.colTileDealer, Me.colTileCIDN})
        Me.TileView1.GridControl = Me.grdClient
        Me.TileView1.Name = "TileView1"
        Me.TileView1.OptionsTiles.GroupTextPadding = New System.Windows.Forms.Padding(12, 8, 12, 8)
        Me.TileView1.OptionsTiles.IndentBetweenGroups = 0
        Me.TileView1.OptionsTiles.IndentBetweenItems = 0
        Me.TileView1.OptionsTiles.ItemSize = New System.Drawing.Size(496, 54)
        Me.TileView1.OptionsTiles.LayoutMode = DevExpress.XtraGrid.Views.Tile.TileViewLayoutMode.Table
        Me.TileView1.OptionsTiles.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TileView1.OptionsTiles.Padding = New System.Windows.Forms.Padding(0)
        Me.TileView1.OptionsTiles.RowCount = 0
        Me.TileView1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colTileGeozone, DevExpress.Data.ColumnSortOrder.Ascending)})
        TableColumnDefinition1.Length.Value = 165.0R
        TableColumnDefinition2.Length.Value = 93.0R
        TableColumnDefinition3.Length.Value = 130.0R
        TableColumnDefinition4.Length.Value = 130.0R
        ItemTemplate1.Columns.Add(TableColumnDefinition1)
        ItemTemplate1.Columns.Add(TableColumnDefinition2)
        ItemTemplate1.Columns.Add(TableColumnDefinition3)
        ItemTemplate1.Columns.Add(TableColumnDefinition4)
        TileViewItemElement1.Appearance.Normal.FontSizeDelta = 2
        TileViewItemElement1.Appearance.Normal.Options.UseFont = True
        TileViewItemElement1.Appearance.Pressed.FontStyleDelta = System.Drawing.FontStyle.Bold
        TileViewItemElement1.Appearance.Pressed.Options.UseFont = True
        TileViewItemElement1.Appearance.Selected.FontSizeDelta = 2
        TileViewItemElement1.Appearance.Selected.FontStyleDelta = System.Drawing.FontStyle.Bold
        TileViewItemElement1.Appearance.Selected.Options.UseFont = True
        TileViewItemElement1.Column = Me.colTileTradingName
        TileViewItemElement1.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement1.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement1.StretchHorizontal = True
        TileViewItemElement1.Text = "colTileTradingName"
        TileViewItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement2.Column = Me.colTileLegalName
        TileViewItemElement2.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement2.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement2.RowIndex = 1
        TileViewItemElement2.StretchHorizontal = True
        TileViewItemElement2.Text = "colTileLegalName"
        TileViewItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement2.TextLocation = New System.Drawing.Point(5, 0)
        TileViewItemElement3.Column = Me.colTileSuburb
        TileViewItemElement3.ColumnIndex = 2
        TileViewItemElement3.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement3.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement3.StretchHorizontal = True
        TileViewItemElement3.Text = "colTileSuburb"
        TileViewItemElement3.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement4.Column = Me.colTileOfficePhone
        TileViewItemElement4.ColumnIndex = 2
        TileViewItemElement4.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement4.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement4.RowIndex = 1
        TileViewItemElement4.StretchHorizontal = True
        TileViewItemElement4.Text = "colTileOfficePhone"
        TileViewItemElement4.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement5.Column = Me.colTileDealer
        TileViewItemElement5.ColumnIndex = 3
        TileViewItemElement5.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement5.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement5.StretchHorizontal = True
        TileViewItemElement5.Text = "colTileDealer"
        TileViewItemElement5.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TileViewItemElement6.Column = Me.colTileABN
        TileViewItemElement6.ColumnIndex = 3
        TileViewItemElement6.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement6.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement6.RowIndex = 1
        TileViewItemElement6.StretchHorizontal = True
        TileViewItemElement6.Text = "colTileABN"
        TileViewItemElement6.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TileViewItemElement7.Column = Me.colTileContact
        TileViewItemElement7.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement7.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement7.RowIndex = 2
        TileViewItemElement7.StretchHorizontal = True
        TileViewItemElement7.Text = "colTileContact"
        TileViewItemElement7.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement7.TextLocation = New System.Drawing.Point(5, 0)
        TileViewItemElement8.Column = Me.colTileContactPhone
        TileViewItemElement8.ColumnIndex = 1
        TileViewItemElement8.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement8.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement8.RowIndex = 2
        TileViewItemElement8.StretchHorizontal = True
        TileViewItemElement8.Text = "colTileContactPhone"
        TileViewItemElement8.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement9.Column = Me.colTileContactEmail
        TileViewItemElement9.ColumnIndex = 2
        TileViewItemElement9.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement9.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement9.RowIndex = 2
        TileViewItemElement9.StretchHorizontal = True
        TileViewItemElement9.Text = "colTileContactEmail"
        TileViewItemElement9.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement10.Column = Me.colTileCIDN
        TileViewItemElement10.ColumnIndex = 3
        TileViewItemElement10.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement10.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement10.RowIndex = 2
        TileViewItemElement10.StretchHorizontal = True
        TileViewItemElement10.Text = "colTileCIDN"
        TileViewItemElement10.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        ItemTemplate1.Elements.Add(TileViewItemElement1)
        ItemTemplate1.Elements.Add(TileViewItemElement2)
        ItemTemplate1.Elements.Add(TileViewItemElement3)
        ItemTemplate1.Elements.Add(TileViewItemElement4)
        ItemTemplate1.Elements.Add(TileViewItemElement5)
        ItemTemplate1.Elements.Add(TileViewItemElement6)
        ItemTemplate1.Elements.Add(TileViewItemElement7)
        ItemTemplate1.Elements.Add(TileViewItemElement8)
        ItemTemplate1.Elements.Add(TileViewItemElement9)
        ItemTemplate1.Elements.Add(TileViewItemElement10)
        ItemTemplate1.Name = "SizeMedium"
        TableRowDefinition1.Length.Value = 19.0R
        TableRowDefinition2.Length.Value = 15.0R
        TableRowDefinition3.Length.Value = 15.0R
        ItemTemplate1.Rows.Add(TableRowDefinition1)
        ItemTemplate1.Rows.Add(TableRowDefinition2)
        ItemTemplate1.Rows.Add(TableRowDefinition3)
        TableSpan1.ColumnSpan = 2
        TableSpan2.ColumnSpan = 2
        TableSpan2.RowIndex = 1
        ItemTemplate1.Spans.Add(TableSpan1)
        ItemTemplate1.Spans.Add(TableSpan2)
        TableColumnDefinition5.Length.Value = 178.0R
        TableColumnDefinition6.Length.Value = 78.0R
        TableColumnDefinition7.Length.Value = 128.0R
        TableColumnDefinition8.Length.Value = 114.0R
        TableColumnDefinition9.Length.Value = 96.0R
        ItemTemplate2.Columns.Add(TableColumnDefinition5)
        ItemTemplate2.Columns.Add(TableColumnDefinition6)
        ItemTemplate2.Columns.Add(TableColumnDefinition7)
        ItemTemplate2.Columns.Add(TableColumnDefinition8)
        ItemTemplate2.Columns.Add(TableColumnDefinition9)
        TileViewItemElement11.Appearance.Normal.FontSizeDelta = 2
        TileViewItemElement11.Appearance.Normal.Options.UseFont = True
        TileViewItemElement11.Appearance.Pressed.FontStyleDelta = System.Drawing.FontStyle.Bold
        TileViewItemElement11.Appearance.Pressed.Options.UseFont = True
        TileViewItemElement11.Appearance.Selected.FontSizeDelta = 2
        TileViewItemElement11.Appearance.Selected.FontStyleDelta = System.Drawing.FontStyle.Bold
        TileViewItemElement11.Appearance.Selected.Options.UseFont = True
        TileViewItemElement11.Column = Me.colTileTradingName
        TileViewItemElement11.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement11.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement11.StretchHorizontal = True
        TileViewItemElement11.Text = "colTileTradingName"
        TileViewItemElement11.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement12.Column = Me.colTileLegalName
        TileViewItemElement12.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement12.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement12.RowIndex = 1
        TileViewItemElement12.StretchHorizontal = True
        TileViewItemElement12.Text = "colTileLegalName"
        TileViewItemElement12.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement12.TextLocation = New System.Drawing.Point(5, 0)
        TileViewItemElement13.Column = Me.colTileSuburb
        TileViewItemElement13.ColumnIndex = 3
        TileViewItemElement13.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement13.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement13.StretchHorizontal = True
        TileViewItemElement13.Text = "colTileSuburb"
        TileViewItemElement13.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement14.Column = Me.colTileOfficePhone
        TileViewItemElement14.ColumnIndex = 3
        TileViewItemElement14.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement14.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement14.RowIndex = 1
        TileViewItemElement14.StretchHorizontal = True
        TileViewItemElement14.Text = "colTileOfficePhone"
        TileViewItemElement14.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement15.Column = Me.colTileDealer
        TileViewItemElement15.ColumnIndex = 4
        TileViewItemElement15.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement15.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement15.StretchHorizontal = True
        TileViewItemElement15.Text = "colTileDealer"
        TileViewItemElement15.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TileViewItemElement16.Column = Me.colTileABN
        TileViewItemElement16.ColumnIndex = 4
        TileViewItemElement16.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement16.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement16.RowIndex = 1
        TileViewItemElement16.StretchHorizontal = True
        TileViewItemElement16.Text = "colTileABN"
        TileViewItemElement16.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TileViewItemElement17.Column = Me.colTileContact
        TileViewItemElement17.ColumnIndex = 2
        TileViewItemElement17.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement17.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement17.StretchHorizontal = True
        TileViewItemElement17.Text = "colTileContact"
        TileViewItemElement17.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement18.Column = Me.colTileContactPhone
        TileViewItemElement18.ColumnIndex = 2
        TileViewItemElement18.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement18.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement18.RowIndex = 1
        TileViewItemElement18.StretchHorizontal = True
        TileViewItemElement18.Text = "colTileContactPhone"
        TileViewItemElement18.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement19.Column = Me.colTileContactEmail
        TileViewItemElement19.ColumnIndex = 3
        TileViewItemElement19.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement19.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement19.RowIndex = 2
        TileViewItemElement19.StretchHorizontal = True
        TileViewItemElement19.Text = "colTileContactEmail"
        TileViewItemElement19.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement20.Column = Me.colTileCIDN
        TileViewItemElement20.ColumnIndex = 4
        TileViewItemElement20.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement20.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement20.RowIndex = 2
        TileViewItemElement20.StretchHorizontal = True
        TileViewItemElement20.Text = "colTileCIDN"
        TileViewItemElement20.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TileViewItemElement21.Column = Me.colTileAddress
        TileViewItemElement21.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement21.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement21.RowIndex = 2
        TileViewItemElement21.StretchHorizontal = True
        TileViewItemElement21.Text = "colTileAddress"
        TileViewItemElement21.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement21.TextLocation = New System.Drawing.Point(5, 0)
        ItemTemplate2.Elements.Add(TileViewItemElement11)
        ItemTemplate2.Elements.Add(TileViewItemElement12)
        ItemTemplate2.Elements.Add(TileViewItemElement13)
        ItemTemplate2.Elements.Add(TileViewItemElement14)
        ItemTemplate2.Elements.Add(TileViewItemElement15)
        ItemTemplate2.Elements.Add(TileViewItemElement16)
        ItemTemplate2.Elements.Add(TileViewItemElement17)
        ItemTemplate2.Elements.Add(TileViewItemElement18)
        ItemTemplate2.Elements.Add(TileViewItemElement19)
        ItemTemplate2.Elements.Add(TileViewItemElement20)
        ItemTemplate2.Elements.Add(TileViewItemElement21)
        ItemTemplate2.Name = "SizeLarge"
        TableRowDefinition4.Length.Value = 19.0R
        TableRowDefinition5.Length.Value = 15.0R
        TableRowDefinition6.Length.Value = 15.0R
        ItemTemplate2.Rows.Add(TableRowDefinition4)
        ItemTemplate2.Rows.Add(TableRowDefinition5)
        ItemTemplate2.Rows.Add(TableRowDefinition6)
        TableSpan3.ColumnSpan = 2
        TableSpan4.ColumnSpan = 2
        TableSpan4.RowIndex = 1
        TableSpan5.ColumnSpan = 3
        TableSpan5.RowIndex = 2
        ItemTemplate2.Spans.Add(TableSpan3)
        ItemTemplate2.Spans.Add(TableSpan4)
        ItemTemplate2.Spans.Add(TableSpan5)
        Me.TileView1.Templates.Add(ItemTemplate1)
        Me.TileView1.Templates.Add(ItemTemplate2)
        TableColumnDefinition10.Length.Value = 165.0R
        TableColumnDefinition11.Length.Value = 93.0R
        Me.TileView1.TileColumns.Add(TableColumnDefinition10)
        Me.TileView1.TileColumns.Add(TableColumnDefinition11)
        TableRowDefinition7.Length.Value = 21.0R
        TableRowDefinition7.PaddingBottom = 2
        TableRowDefinition7.PaddingTop = 2
        TableRowDefinition8.Length.Value = 17.0R
        TableRowDefinition8.PaddingBottom = 2
        TableRowDefinition8.PaddingTop = 2
        Me.TileView1.TileRows.Add(TableRowDefinition7)
        Me.TileView1.TileRows.Add(TableRowDefinition8)
        TileViewItemElement22.Appearance.Normal.FontSizeDelta = 2
        TileViewItemElement22.Appearance.Normal.Options.UseFont = True
        TileViewItemElement22.Appearance.Pressed.FontStyleDelta = System.Drawing.FontStyle.Bold
        TileViewItemElement22.Appearance.Pressed.Options.UseFont = True
        TileViewItemElement22.Appearance.Selected.FontSizeDelta = 2
        TileViewItemElement22.Appearance.Selected.FontStyleDelta = System.Drawing.FontStyle.Bold
        TileViewItemElement22.Appearance.Selected.Options.UseFont = True
        TileViewItemElement22.Column = Me.colTileTradingName
        TileViewItemElement22.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement22.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement22.StretchHorizontal = True
        TileViewItemElement22.Text = "colTileTradingName"
        TileViewItemElement22.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement23.Column = Me.colTileLegalName
        TileViewItemElement23.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement23.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement23.RowIndex = 1
        TileViewItemElement23.StretchHorizontal = True
        TileViewItemElement23.Text = "colTileLegalName"
        TileViewItemElement23.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
        TileViewItemElement23.TextLocation = New System.Drawing.Point(5, 0)
        TileViewItemElement24.Column = Me.colTileSuburb
        TileViewItemElement24.ColumnIndex = 1
        TileViewItemElement24.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement24.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement24.RowIndex = 1
        TileViewItemElement24.StretchHorizontal = True
        TileViewItemElement24.Text = "colTileSuburb"
        TileViewItemElement24.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        TileViewItemElement25.Column = Me.colTileDealer
        TileViewItemElement25.ColumnIndex = 1
        TileViewItemElement25.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement25.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.StretchVertical
        TileViewItemElement25.StretchHorizontal = True
        TileViewItemElement25.Text = "colTileDealer"
        TileViewItemElement25.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleRight
        Me.TileView1.TileTemplate.Add(TileViewItemElement22)
        Me.TileView1.TileTemplate.Add(TileViewItemElement23)
        Me.TileView1.TileTemplate.Add(TileViewItemElement24)
        Me.TileView1.TileTemplate.Add(TileViewItemElement25)
        '
        'colTileContactAltPhone
        '
        Me.colTileContactAltPhone.Caption = "Primary Alt Phone"
        Me.colTileContactAltPhone.FieldName = "Contact1AltPhone"
        Me.colTileContactAltPhone.Name = "colTileContactAltPhone"
        Me.colTileContactAltPhone.Visible = True
        Me.colTileContactAltPhone.VisibleIndex = 2
        '
        'colTileACN
        '
        Me.colTileACN.FieldName = "ACN"
        Me.colTileACN.Name = "colTileACN"
        Me.colTileACN.Visible = True
        Me.colTileACN.VisibleIndex = 9
        '
        'colTileOfficeFax
        '
        Me.colTileOfficeFax.Caption = "Main Fax"
        Me.colTileOfficeFax.FieldName = "MainFax"
        Me.colTileOfficeFax.Name = "colTileOfficeFax"
        Me.colTileOfficeFax.Visible = True
        Me.colTileOfficeFax.VisibleIndex = 11
        Me.colTileOfficeFax.Width = 103
        '
        'colTileOfficeEmail
        '
        Me.colTileOfficeEmail.Caption = "Main Email"
        Me.colTileOfficeEmail.FieldName = "MainEmail"
        Me.colTileOfficeEmail.Name = "colTileOfficeEmail"
        Me.colTileOfficeEmail.Visible = True
        Me.colTileOfficeEmail.VisibleIndex = 12
        Me.colTileOfficeEmail.Width = 103
        '
        'colTileCreatedOn
        '
        Me.colTileCreatedOn.FieldName = "CreatedOn"
        Me.colTileCreatedOn.Name = "colTileCreatedOn"
        Me.colTileCreatedOn.Visible = True
        Me.colTileCreatedOn.VisibleIndex = 13
        '
        'colTileCreatedBy
        '
        Me.colTileCreatedBy.FieldName = "CreatedBy!"
        Me.colTileCreatedBy.Name = "colTileCreatedBy"
        Me.colTileCreatedBy.Visible = True
        Me.colTileCreatedBy.VisibleIndex = 14
        '
        'colTileLastModifiedOn
        '
        Me.colTileLastModifiedOn.FieldName = "LastModifiedOn"
        Me.colTileLastModifiedOn.Name = "colTileLastModifiedOn"
        Me.colTileLastModifiedOn.Visible = True
        Me.colTileLastModifiedOn.VisibleIndex = 15
        '
        'colTileLastModifiedBy
        '
        Me.colTileLastModifiedBy.FieldName = "LastModifiedBy!"
        Me.colTileLastModifiedBy.Name = "colTileLastModifiedBy"
        Me.colTileLastModifiedBy.Visible = True
        Me.colTileLastModifiedBy.VisibleIndex = 16
        '
        'colTilePostalAddress
        '
        Me.colTilePostalAddress.Caption = "Postal Address"
        Me.colTilePostalAddress.FieldName = "PostalAddress"
        Me.colTilePostalAddress.Name = "colTilePostalAddress"
        Me.colTilePostalAddress.Visible = True
        Me.colTilePostalAddress.VisibleIndex = 17
        '
        'colTileSector
        '
        Me.colTileSector.Caption = "Sector"
        Me.colTileSector.FieldName = "Sector!"
        Me.colTileSector.Name = "colTileSector"
        Me.colTileSector.Visible = True
        Me.colTileSector.VisibleIndex = 18
        Me.colTileSector.Width = 105
        '
        'colTileIndustry
        '
        Me.colTileIndustry.Caption = "Industry"
        Me.colTileIndustry.FieldName = "Industry!"
        Me.colTileIndustry.Name = "colTileIndustry"
        Me.colTileIndustry.Visible = True
        Me.colTileIndustry.VisibleIndex = 19
        Me.colTileIndustry.Width = 89
        '
        'colTileGeozone
        '
        Me.colTileGeozone.Caption = "Geozone"
        Me.colTileGeozone.FieldName = "Geozone!"
        Me.colTileGeozone.Name = "colTileGeozone"
        Me.colTileGeozone.Visible = True
        Me.colTileGeozone.VisibleIndex = 20
        Me.colTileGeozone.Width = 134
        '
        'colTileAccountManager
        '
        Me.colTileAccountManager.Caption = "Account Manager"
        Me.colTileAccountManager.FieldName = "AccountManager!"
        Me.colTileAccountManager.Name = "colTileAccountManager"
        Me.colTileAccountManager.Visible = True
        Me.colTileAccountManager.VisibleIndex = 21
        Me.colTileAccountManager.Width = 305
        '
        'colTileVendor
        '
        Me.colTileVendor.Caption = "Vendor"
        Me.colTileVendor.FieldName = "VendorLegacy.Title"
        Me.colTileVendor.Name = "colTileVendor"
        Me.colTileVendor.Visible = True
        Me.colTileVendor.VisibleIndex = 22
        '
        'txtTradingNameToSearch
        '
        Me.txtTradingNameToSearch.Location = New System.Drawing.Point(139, 12)
        Me.txtTradingNameToSearch.MinimumSize = New System.Drawing.Size(150, 0)
        Me.txtTradingNameToSearch.Name = "txtTradingNameToSearch"
        Me.txtTradingNameToSearch.Size = New System.Drawing.Size(150, 20)
        Me.txtTradingNameToSearch.StyleController = Me.LayoutControl1
        Me.txtTradingNameToSearch.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.ImageOptions.Image = Global.Belnorex.Resources.Images.Search24
        Me.btnSearch.Location = New System.Drawing.Point(216, 84)
        Me.btnSearch.MaximumSize = New System.Drawing.Size(150, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(150, 30)
        Me.btnSearch.StyleController = Me.LayoutControl1
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "Search Client"
        '
        'txtphoneToSearch
        '
        Me.txtphoneToSearch.Location = New System.Drawing.Point(371, 36)
        Me.txtphoneToSearch.Name = "txtphoneToSearch"
        Me.txtphoneToSearch.Size = New System.Drawing.Size(150, 20)
        Me.txtphoneToSearch.StyleController = Me.LayoutControl1
        Me.txtphoneToSearch.TabIndex = 3
        '
        'txtABNToSearch
        '
        Me.txtABNToSearch.Location = New System.Drawing.Point(139, 36)
        Me.txtABNToSearch.Name = "txtABNToSearch"
        Me.txtABNToSearch.Size = New System.Drawing.Size(150, 20)
        Me.txtABNToSearch.StyleController = Me.LayoutControl1
        Me.txtABNToSearch.TabIndex = 2
        '
        'txtSuburbToSearch
        '
        Me.txtSuburbToSearch.Location = New System.Drawing.Point(371, 60)
        Me.txtSuburbToSearch.Name = "txtSuburbToSearch"
        Me.txtSuburbToSearch.Size = New System.Drawing.Size(150, 20)
        Me.txtSuburbToSearch.StyleController = Me.LayoutControl1
        Me.txtSuburbToSearch.TabIndex = 1
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTrading, Me.LayoutControlItem6, Me.lciResults, Me.LayoutControlItem3, Me.lciPhone, Me.lciSuburb, Me.lciABN, Me.LayoutControlItem1})
        Me.LayoutControlGroup1.LayoutMode = DevExpress.XtraLayout.Utils.LayoutMode.Table
        Me.LayoutControlGroup1.Name = "Root"
        ColumnDefinition1.SizeType = System.Windows.Forms.SizeType.Percent
        ColumnDefinition1.Width = 50.0R
        ColumnDefinition2.SizeType = System.Windows.Forms.SizeType.AutoSize
        ColumnDefinition2.Width = 232.0R
        ColumnDefinition3.SizeType = System.Windows.Forms.SizeType.AutoSize
        ColumnDefinition3.Width = 232.0R
        ColumnDefinition4.SizeType = System.Windows.Forms.SizeType.Percent
        ColumnDefinition4.Width = 50.0R
        Me.LayoutControlGroup1.OptionsTableLayoutGroup.ColumnDefinitions.AddRange(New DevExpress.XtraLayout.ColumnDefinition() {ColumnDefinition1, ColumnDefinition2, ColumnDefinition3, ColumnDefinition4})
        RowDefinition1.Height = 24.0R
        RowDefinition1.SizeType = System.Windows.Forms.SizeType.AutoSize
        RowDefinition2.Height = 24.0R
        RowDefinition2.SizeType = System.Windows.Forms.SizeType.AutoSize
        RowDefinition3.Height = 24.0R
        RowDefinition3.SizeType = System.Windows.Forms.SizeType.AutoSize
        RowDefinition4.Height = 34.0R
        RowDefinition4.SizeType = System.Windows.Forms.SizeType.AutoSize
        RowDefinition5.Height = 365.0R
        RowDefinition5.SizeType = System.Windows.Forms.SizeType.AutoSize
        Me.LayoutControlGroup1.OptionsTableLayoutGroup.RowDefinitions.AddRange(New DevExpress.XtraLayout.RowDefinition() {RowDefinition1, RowDefinition2, RowDefinition3, RowDefinition4, RowDefinition5})
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(583, 491)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciTrading
        '
        Me.lciTrading.Control = Me.txtTradingNameToSearch
        Me.lciTrading.Location = New System.Drawing.Point(49, 0)
        Me.lciTrading.Name = "lciTrading"
        Me.lciTrading.OptionsTableLayoutItem.ColumnIndex = 1
        Me.lciTrading.Size = New System.Drawing.Size(232, 24)
        Me.lciTrading.Text = "Company Name"
        Me.lciTrading.TextSize = New System.Drawing.Size(75, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.btnSearch
        Me.LayoutControlItem6.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.LayoutControlItem6.Location = New System.Drawing.Point(49, 72)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.OptionsTableLayoutItem.ColumnIndex = 1
        Me.LayoutControlItem6.OptionsTableLayoutItem.ColumnSpan = 2
        Me.LayoutControlItem6.OptionsTableLayoutItem.RowIndex = 3
        Me.LayoutControlItem6.Size = New System.Drawing.Size(464, 34)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'lciResults
        '
        Me.lciResults.Control = Me.grdClient
        Me.lciResults.Location = New System.Drawing.Point(0, 106)
        Me.lciResults.Name = "lciResults"
        Me.lciResults.OptionsTableLayoutItem.ColumnSpan = 4
        Me.lciResults.OptionsTableLayoutItem.RowIndex = 4
        Me.lciResults.Size = New System.Drawing.Size(563, 365)
        Me.lciResults.TextSize = New System.Drawing.Size(0, 0)
        Me.lciResults.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtContact
        Me.LayoutControlItem3.Location = New System.Drawing.Point(281, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.OptionsTableLayoutItem.ColumnIndex = 2
        Me.LayoutControlItem3.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem3.Text = "Contact"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciPhone
        '
        Me.lciPhone.Control = Me.txtphoneToSearch
        Me.lciPhone.Location = New System.Drawing.Point(281, 24)
        Me.lciPhone.Name = "lciPhone"
        Me.lciPhone.OptionsTableLayoutItem.ColumnIndex = 2
        Me.lciPhone.OptionsTableLayoutItem.RowIndex = 1
        Me.lciPhone.Size = New System.Drawing.Size(232, 24)
        Me.lciPhone.Text = "Phone"
        Me.lciPhone.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciSuburb
        '
        Me.lciSuburb.Control = Me.txtSuburbToSearch
        Me.lciSuburb.Location = New System.Drawing.Point(281, 48)
        Me.lciSuburb.Name = "lciSuburb"
        Me.lciSuburb.OptionsTableLayoutItem.ColumnIndex = 2
        Me.lciSuburb.OptionsTableLayoutItem.RowIndex = 2
        Me.lciSuburb.Size = New System.Drawing.Size(232, 24)
        Me.lciSuburb.Text = "Suburb"
        Me.lciSuburb.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciABN
        '
        Me.lciABN.Control = Me.txtABNToSearch
        Me.lciABN.Location = New System.Drawing.Point(49, 24)
        Me.lciABN.Name = "lciABN"
        Me.lciABN.OptionsTableLayoutItem.ColumnIndex = 1
        Me.lciABN.OptionsTableLayoutItem.RowIndex = 1
        Me.lciABN.Size = New System.Drawing.Size(232, 24)
        Me.lciABN.Text = "ABN/ACN"
        Me.lciABN.TextSize = New System.Drawing.Size(75, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtRef
        Me.LayoutControlItem1.Location = New System.Drawing.Point(49, 48)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.OptionsTableLayoutItem.ColumnIndex = 1
        Me.LayoutControlItem1.OptionsTableLayoutItem.RowIndex = 2
        Me.LayoutControlItem1.Size = New System.Drawing.Size(232, 24)
        Me.LayoutControlItem1.Text = "CIDN/Ref"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(75, 13)
        '
        'BelnorexClientSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "BelnorexClientSelect"
        Me.Size = New System.Drawing.Size(583, 491)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtContact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSelectClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TileView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTradingNameToSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtphoneToSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtABNToSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuburbToSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTrading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSuburb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciABN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents txtContact As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtRef As DevExpress.XtraEditors.TextEdit
    Friend WithEvents grdClient As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvClient As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colContact1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContact1Phone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContact1AltPhone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContact1Email As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLegalName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTradingName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSuburb As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colABN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colACN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOfficePhone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOfficeFax As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOfficeEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastModifiedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastModifiedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostalAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSector As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIndustry As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGeozone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAccountManager As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVendor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDealer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnSelectClient As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents txtTradingNameToSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtphoneToSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtABNToSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSuburbToSearch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciTrading As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciResults As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPhone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSuburb As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciABN As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TileView1 As DevExpress.XtraGrid.Views.Tile.TileView
    Friend WithEvents colTileContact As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileContactPhone As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileContactAltPhone As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileContactEmail As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileLegalName As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileTradingName As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileSuburb As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileAddress As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileABN As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileACN As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileOfficePhone As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileOfficeFax As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileOfficeEmail As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileCreatedOn As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileCreatedBy As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileLastModifiedOn As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileLastModifiedBy As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTilePostalAddress As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileSector As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileIndustry As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileGeozone As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileAccountManager As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileVendor As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileDealer As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents colTileCIDN As DevExpress.XtraGrid.Columns.TileViewColumn
End Class
