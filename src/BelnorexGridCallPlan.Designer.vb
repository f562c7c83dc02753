<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridCallPlan
    Inherits Belnorex.xUi.BaseDetailCollectionControl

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
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridCallPlan))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions8 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.gvPayments = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPaymentType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rlePaymentCategory = New Belnorex.xUi.RepositoryItemBelnorexLookupEdit()
        Me.grdCallplan = New DevExpress.XtraGrid.GridControl()
        Me.gvReconcilliation = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colRecProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCallplanProductEdit1 = New Belnorex.xUi.RepositoryItemCallplanProductEdit()
        Me.colRecProduct2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecProductTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecRepGP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecBase = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecRepGPMultiplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnMultiplier = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colRecRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecPayments = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecBalance = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReconcile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colPayment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPaymentDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btneSoldOn = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.grdvCallplan = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallPlanProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOrder = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallPlanStart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallPlanExpires = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallPlanPeriod = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBase = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRepGP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRepGPMultiplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSignedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSignedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSoldOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPayments = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBalance = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.btnAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtQty = New DevExpress.XtraEditors.TextEdit()
        Me.btneMigrate = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colMigrate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsMigrated = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.gvPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rlePaymentCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCallplan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvReconcilliation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCallplanProductEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btneSoldOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvCallplan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.txtQty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btneMigrate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gvPayments
        '
        Me.gvPayments.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDate, Me.colAmount, Me.colComment, Me.colPaymentType})
        Me.gvPayments.GridControl = Me.grdCallplan
        Me.gvPayments.Name = "gvPayments"
        Me.gvPayments.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvPayments.OptionsView.ShowGroupPanel = False
        '
        'colDate
        '
        Me.colDate.Caption = "Date"
        Me.colDate.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDate.Name = "colDate"
        Me.colDate.Visible = True
        Me.colDate.VisibleIndex = 0
        '
        'colAmount
        '
        Me.colAmount.Caption = "Amount"
        Me.colAmount.DisplayFormat.FormatString = "c2"
        Me.colAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAmount.Name = "colAmount"
        Me.colAmount.Visible = True
        Me.colAmount.VisibleIndex = 2
        '
        'colComment
        '
        Me.colComment.Caption = "Comment"
        Me.colComment.Name = "colComment"
        Me.colComment.Visible = True
        Me.colComment.VisibleIndex = 3
        '
        'colPaymentType
        '
        Me.colPaymentType.Caption = "Type"
        Me.colPaymentType.ColumnEdit = Me.rlePaymentCategory
        Me.colPaymentType.Name = "colPaymentType"
        Me.colPaymentType.Visible = True
        Me.colPaymentType.VisibleIndex = 1
        '
        'rlePaymentCategory
        '
        Me.rlePaymentCategory.AutoHeight = False
        Me.rlePaymentCategory.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rlePaymentCategory.Name = "rlePaymentCategory"
        Me.rlePaymentCategory.NullText = ""
        '
        'grdCallplan
        '
        Me.grdCallplan.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'grdCallplan.EmbeddedNavigator
        '
        Me.grdCallplan.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.grdCallplan.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.grdCallplan.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.grdCallplan.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.grdCallplan.EmbeddedNavigator.TextStringFormat = "{1} Contracts"
        GridLevelNode1.LevelTemplate = Me.gvPayments
        GridLevelNode1.RelationName = "Payments"
        Me.grdCallplan.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.grdCallplan.Location = New System.Drawing.Point(0, 0)
        Me.grdCallplan.MainView = Me.grdvCallplan
        Me.grdCallplan.Name = "grdCallplan"
        Me.grdCallplan.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.RepositoryItemLookUpEdit1, Me.RepositoryItemButtonEdit2, Me.btneSoldOn, Me.RepositoryItemCallplanProductEdit1, Me.btnMultiplier, Me.RepositoryItemCheckEdit1, Me.rlePaymentCategory, Me.btneMigrate})
        Me.grdCallplan.ShowOnlyPredefinedDetails = True
        Me.grdCallplan.Size = New System.Drawing.Size(1067, 589)
        Me.grdCallplan.TabIndex = 0
        Me.grdCallplan.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvReconcilliation, Me.grdvCallplan, Me.gvPayments})
        '
        'gvReconcilliation
        '
        Me.gvReconcilliation.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.gvReconcilliation.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.gvReconcilliation.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colRecProduct, Me.colRecProduct2, Me.colRecProductTitle, Me.colRecRepGP, Me.colRecBase, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7, Me.colRecRepGPMultiplier, Me.colRecRevenue, Me.GridColumn11, Me.GridColumn12, Me.GridColumn13, Me.colRecPayments, Me.colRecBalance, Me.colReconcile, Me.colPayment, Me.colPaymentDate})
        Me.gvReconcilliation.GridControl = Me.grdCallplan
        Me.gvReconcilliation.Name = "gvReconcilliation"
        Me.gvReconcilliation.NewItemRowText = "Click in this row to add a new contract"
        Me.gvReconcilliation.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.gvReconcilliation.OptionsDetail.AllowBelnorexEmptyDetails = True
        Me.gvReconcilliation.OptionsDetail.ShowDetailTabs = False
        Me.gvReconcilliation.OptionsView.ColumnAutoWidth = False
        Me.gvReconcilliation.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvReconcilliation.OptionsView.ShowFooter = True
        Me.gvReconcilliation.OptionsView.ShowGroupPanel = False
        Me.gvReconcilliation.RowSeparatorHeight = 2
        '
        'colRecProduct
        '
        Me.colRecProduct.Caption = "Product"
        Me.colRecProduct.ColumnEdit = Me.RepositoryItemCallplanProductEdit1
        Me.colRecProduct.FieldName = "colProduct"
        Me.colRecProduct.Name = "colRecProduct"
        Me.colRecProduct.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colRecProduct.Visible = True
        Me.colRecProduct.VisibleIndex = 0
        Me.colRecProduct.Width = 53
        '
        'RepositoryItemCallplanProductEdit1
        '
        Me.RepositoryItemCallplanProductEdit1.ActionButtonIndex = 0
        Me.RepositoryItemCallplanProductEdit1.AutoHeight = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        Me.RepositoryItemCallplanProductEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Search", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "Click to search/list callplans", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemCallplanProductEdit1.EditValueChangedDelay = 300000
        Me.RepositoryItemCallplanProductEdit1.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.RepositoryItemCallplanProductEdit1.Name = "RepositoryItemCallplanProductEdit1"
        Me.RepositoryItemCallplanProductEdit1.Session = Nothing
        '
        'colRecProduct2
        '
        Me.colRecProduct2.Caption = "Product"
        Me.colRecProduct2.Name = "colRecProduct2"
        Me.colRecProduct2.OptionsColumn.AllowShowHide = False
        Me.colRecProduct2.OptionsColumn.ReadOnly = True
        Me.colRecProduct2.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.colRecProduct2.Width = 110
        '
        'colRecProductTitle
        '
        Me.colRecProductTitle.Caption = "Name"
        Me.colRecProductTitle.Name = "colRecProductTitle"
        Me.colRecProductTitle.OptionsColumn.AllowEdit = False
        Me.colRecProductTitle.OptionsColumn.AllowFocus = False
        Me.colRecProductTitle.Visible = True
        Me.colRecProductTitle.VisibleIndex = 1
        Me.colRecProductTitle.Width = 186
        '
        'colRecRepGP
        '
        Me.colRecRepGP.Caption = "Rep GP"
        Me.colRecRepGP.DisplayFormat.FormatString = "c2"
        Me.colRecRepGP.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRecRepGP.Name = "colRecRepGP"
        Me.colRecRepGP.OptionsColumn.AllowShowHide = False
        Me.colRecRepGP.Visible = True
        Me.colRecRepGP.VisibleIndex = 4
        Me.colRecRepGP.Width = 67
        '
        'colRecBase
        '
        Me.colRecBase.Caption = "Base GP"
        Me.colRecBase.DisplayFormat.FormatString = "c2"
        Me.colRecBase.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRecBase.Name = "colRecBase"
        Me.colRecBase.OptionsColumn.AllowEdit = False
        Me.colRecBase.OptionsColumn.AllowFocus = False
        Me.colRecBase.OptionsColumn.AllowShowHide = False
        Me.colRecBase.Visible = True
        Me.colRecBase.VisibleIndex = 2
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Order #"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Width = 63
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Starts"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.AllowShowHide = False
        Me.GridColumn5.Width = 73
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Expires"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsColumn.AllowEdit = False
        Me.GridColumn6.OptionsColumn.AllowFocus = False
        Me.GridColumn6.OptionsColumn.AllowShowHide = False
        Me.GridColumn6.Width = 67
        '
        'GridColumn7
        '
        Me.GridColumn7.Caption = "Months"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.AllowEdit = False
        Me.GridColumn7.OptionsColumn.AllowFocus = False
        Me.GridColumn7.OptionsColumn.AllowShowHide = False
        Me.GridColumn7.Width = 73
        '
        'colRecRepGPMultiplier
        '
        Me.colRecRepGPMultiplier.Caption = "Multiplier"
        Me.colRecRepGPMultiplier.ColumnEdit = Me.btnMultiplier
        Me.colRecRepGPMultiplier.DisplayFormat.FormatString = "n2"
        Me.colRecRepGPMultiplier.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRecRepGPMultiplier.FieldName = "colRecRepGPMultiplier"
        Me.colRecRepGPMultiplier.Name = "colRecRepGPMultiplier"
        Me.colRecRepGPMultiplier.OptionsColumn.AllowShowHide = False
        Me.colRecRepGPMultiplier.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.colRecRepGPMultiplier.Visible = True
        Me.colRecRepGPMultiplier.VisibleIndex = 3
        Me.colRecRepGPMultiplier.Width = 63
        '
        'btnMultiplier
        '
        Me.btnMultiplier.AutoHeight = False
        Me.btnMultiplier.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Down)})
        Me.btnMultiplier.DisplayFormat.FormatString = "n1"
        Me.btnMultiplier.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.btnMultiplier.Name = "btnMultiplier"
        '
        'colRecRevenue
        '
        Me.colRecRevenue.Caption = "Revenue"
        Me.colRecRevenue.DisplayFormat.FormatString = "c2"
        Me.colRecRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRecRevenue.Name = "colRecRevenue"
        Me.colRecRevenue.OptionsColumn.AllowEdit = False
        Me.colRecRevenue.OptionsColumn.AllowShowHide = False
        Me.colRecRevenue.OptionsColumn.ShowInCustomizationForm = False
        Me.colRecRevenue.Visible = True
        Me.colRecRevenue.VisibleIndex = 5
        Me.colRecRevenue.Width = 73
        '
        'GridColumn11
        '
        Me.GridColumn11.Caption = "Signed By"
        Me.GridColumn11.FieldName = "GridColumn11"
        Me.GridColumn11.Name = "GridColumn11"
        '
        'GridColumn12
        '
        Me.GridColumn12.Caption = "Signed On"
        Me.GridColumn12.Name = "GridColumn12"
        '
        'GridColumn13
        '
        Me.GridColumn13.Caption = "Sold On"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.ReadOnly = True
        Me.GridColumn13.Width = 100
        '
        'colRecPayments
        '
        Me.colRecPayments.Caption = "Payments Recv"
        Me.colRecPayments.DisplayFormat.FormatString = "c2"
        Me.colRecPayments.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRecPayments.Name = "colRecPayments"
        Me.colRecPayments.Visible = True
        Me.colRecPayments.VisibleIndex = 6
        Me.colRecPayments.Width = 92
        '
        'colRecBalance
        '
        Me.colRecBalance.Caption = "Balance"
        Me.colRecBalance.DisplayFormat.FormatString = "c2"
        Me.colRecBalance.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRecBalance.Name = "colRecBalance"
        Me.colRecBalance.Visible = True
        Me.colRecBalance.VisibleIndex = 7
        '
        'colReconcile
        '
        Me.colReconcile.Caption = "Rec"
        Me.colReconcile.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.colReconcile.FieldName = "colReconcile"
        Me.colReconcile.Name = "colReconcile"
        Me.colReconcile.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        Me.colReconcile.UnboundType = DevExpress.Data.UnboundColumnType.Boolean
        Me.colReconcile.Visible = True
        Me.colReconcile.VisibleIndex = 8
        Me.colReconcile.Width = 45
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit1.ValueGrayed = False
        '
        'colPayment
        '
        Me.colPayment.Caption = "Payment"
        Me.colPayment.DisplayFormat.FormatString = "c2"
        Me.colPayment.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colPayment.FieldName = "colPayment"
        Me.colPayment.Name = "colPayment"
        Me.colPayment.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.colPayment.Visible = True
        Me.colPayment.VisibleIndex = 9
        '
        'colPaymentDate
        '
        Me.colPaymentDate.Caption = "Paid Date"
        Me.colPaymentDate.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colPaymentDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colPaymentDate.FieldName = "colPaymentDate"
        Me.colPaymentDate.Name = "colPaymentDate"
        Me.colPaymentDate.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
        Me.colPaymentDate.Visible = True
        Me.colPaymentDate.VisibleIndex = 10
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Open", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        EditorButtonImageOptions4.Image = CType(resources.GetObject("EditorButtonImageOptions3.Image"), System.Drawing.Image)
        Me.RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select Plan", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "Search and Select a callplan", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'btneSoldOn
        '
        Me.btneSoldOn.AutoHeight = False
        Me.btneSoldOn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Down, "", -1, True, True, True, EditorButtonImageOptions7, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.btneSoldOn.Name = "btneSoldOn"
        Me.btneSoldOn.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'grdvCallplan
        '
        Me.grdvCallplan.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.grdvCallplan.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.grdvCallplan.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMigrate, Me.colIsMigrated, Me.colProduct, Me.colCallPlanProduct, Me.colProductTitle, Me.colOrder, Me.colCallPlanStart, Me.colCallPlanExpires, Me.colCallPlanPeriod, Me.colBase, Me.colRepGP, Me.colRepGPMultiplier, Me.colRevenue, Me.colSignedBy, Me.colSignedOn, Me.colSoldOn, Me.colPayments, Me.colBalance})
        Me.grdvCallplan.GridControl = Me.grdCallplan
        Me.grdvCallplan.Name = "grdvCallplan"
        Me.grdvCallplan.NewItemRowText = "Click in this row to add a new contract"
        Me.grdvCallplan.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.grdvCallplan.OptionsDetail.EnableMasterViewMode = False
        Me.grdvCallplan.OptionsView.ColumnAutoWidth = False
        Me.grdvCallplan.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grdvCallplan.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grdvCallplan.OptionsView.ShowFooter = True
        Me.grdvCallplan.OptionsView.ShowGroupPanel = False
        Me.grdvCallplan.RowSeparatorHeight = 2
        '
        'colProduct
        '
        Me.colProduct.Caption = "Product"
        Me.colProduct.ColumnEdit = Me.RepositoryItemCallplanProductEdit1
        Me.colProduct.FieldName = "colProduct"
        Me.colProduct.Name = "colProduct"
        Me.colProduct.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedCell
        Me.colProduct.Visible = True
        Me.colProduct.VisibleIndex = 2
        Me.colProduct.Width = 53
        '
        'colCallPlanProduct
        '
        Me.colCallPlanProduct.Caption = "Product"
        Me.colCallPlanProduct.Name = "colCallPlanProduct"
        Me.colCallPlanProduct.OptionsColumn.AllowShowHide = False
        Me.colCallPlanProduct.OptionsColumn.ReadOnly = True
        Me.colCallPlanProduct.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.colCallPlanProduct.Width = 110
        '
        'colProductTitle
        '
        Me.colProductTitle.Caption = "Name"
        Me.colProductTitle.Name = "colProductTitle"
        Me.colProductTitle.OptionsColumn.AllowEdit = False
        Me.colProductTitle.OptionsColumn.AllowFocus = False
        Me.colProductTitle.Visible = True
        Me.colProductTitle.VisibleIndex = 3
        Me.colProductTitle.Width = 225
        '
        'colOrder
        '
        Me.colOrder.Caption = "Order #"
        Me.colOrder.Name = "colOrder"
        Me.colOrder.Width = 63
        '
        'colCallPlanStart
        '
        Me.colCallPlanStart.Caption = "Starts"
        Me.colCallPlanStart.Name = "colCallPlanStart"
        Me.colCallPlanStart.OptionsColumn.AllowShowHide = False
        Me.colCallPlanStart.Width = 73
        '
        'colCallPlanExpires
        '
        Me.colCallPlanExpires.Caption = "Expires"
        Me.colCallPlanExpires.Name = "colCallPlanExpires"
        Me.colCallPlanExpires.OptionsColumn.AllowEdit = False
        Me.colCallPlanExpires.OptionsColumn.AllowFocus = False
        Me.colCallPlanExpires.OptionsColumn.AllowShowHide = False
        Me.colCallPlanExpires.Width = 67
        '
        'colCallPlanPeriod
        '
        Me.colCallPlanPeriod.Caption = "Months"
        Me.colCallPlanPeriod.Name = "colCallPlanPeriod"
        Me.colCallPlanPeriod.OptionsColumn.AllowEdit = False
        Me.colCallPlanPeriod.OptionsColumn.AllowFocus = False
        Me.colCallPlanPeriod.OptionsColumn.AllowShowHide = False
        Me.colCallPlanPeriod.Width = 73
        '
        'colBase
        '
        Me.colBase.Caption = "Base GP"
        Me.colBase.DisplayFormat.FormatString = "c2"
        Me.colBase.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBase.Name = "colBase"
        Me.colBase.OptionsColumn.AllowShowHide = False
        Me.colBase.Visible = True
        Me.colBase.VisibleIndex = 4
        '
        'colRepGP
        '
        Me.colRepGP.Caption = "Rep GP"
        Me.colRepGP.DisplayFormat.FormatString = "c2"
        Me.colRepGP.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRepGP.Name = "colRepGP"
        Me.colRepGP.OptionsColumn.AllowShowHide = False
        Me.colRepGP.Visible = True
        Me.colRepGP.VisibleIndex = 6
        Me.colRepGP.Width = 67
        '
        'colRepGPMultiplier
        '
        Me.colRepGPMultiplier.Caption = "Multiplier"
        Me.colRepGPMultiplier.ColumnEdit = Me.btnMultiplier
        Me.colRepGPMultiplier.DisplayFormat.FormatString = "n1"
        Me.colRepGPMultiplier.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRepGPMultiplier.FieldName = "colRepGPMultiplier"
        Me.colRepGPMultiplier.Name = "colRepGPMultiplier"
        Me.colRepGPMultiplier.OptionsColumn.AllowShowHide = False
        Me.colRepGPMultiplier.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.colRepGPMultiplier.Visible = True
        Me.colRepGPMultiplier.VisibleIndex = 5
        Me.colRepGPMultiplier.Width = 63
        '
        'colRevenue
        '
        Me.colRevenue.Caption = "Revenue"
        Me.colRevenue.DisplayFormat.FormatString = "c2"
        Me.colRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRevenue.Name = "colRevenue"
        Me.colRevenue.OptionsColumn.AllowEdit = False
        Me.colRevenue.OptionsColumn.AllowShowHide = False
        Me.colRevenue.OptionsColumn.ShowInCustomizationForm = False
        Me.colRevenue.Visible = True
        Me.colRevenue.VisibleIndex = 7
        Me.colRevenue.Width = 73
        '
        'colSignedBy
        '
        Me.colSignedBy.Caption = "Signed By"
        Me.colSignedBy.Name = "colSignedBy"
        '
        'colSignedOn
        '
        Me.colSignedOn.Caption = "Signed On"
        Me.colSignedOn.Name = "colSignedOn"
        '
        'colSoldOn
        '
        Me.colSoldOn.Caption = "Sold On"
        Me.colSoldOn.Name = "colSoldOn"
        Me.colSoldOn.OptionsColumn.ReadOnly = True
        Me.colSoldOn.Width = 100
        '
        'colPayments
        '
        Me.colPayments.Caption = "Payments Recv"
        Me.colPayments.DisplayFormat.FormatString = "c2"
        Me.colPayments.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colPayments.Name = "colPayments"
        Me.colPayments.Visible = True
        Me.colPayments.VisibleIndex = 8
        Me.colPayments.Width = 92
        '
        'colBalance
        '
        Me.colBalance.Caption = "Balance"
        Me.colBalance.DisplayFormat.FormatString = "c2"
        Me.colBalance.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBalance.Name = "colBalance"
        Me.colBalance.Visible = True
        Me.colBalance.VisibleIndex = 9
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.Controls.Add(Me.FlyoutPanelControl1)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(197, 128)
        Me.FlyoutPanel1.Name = "FlyoutPanel1"
        Me.FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopRight
        Me.FlyoutPanel1.OwnerControl = Me.grdCallplan
        Me.FlyoutPanel1.Size = New System.Drawing.Size(100, 50)
        Me.FlyoutPanel1.TabIndex = 1
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlyoutPanelControl1.Controls.Add(Me.btnAdd)
        Me.FlyoutPanelControl1.Controls.Add(Me.LabelControl1)
        Me.FlyoutPanelControl1.Controls.Add(Me.txtQty)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.FlyoutPanel1
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(100, 50)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(52, 22)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(43, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(5, 5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Enter Qty:"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(5, 24)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(43, 20)
        Me.txtQty.TabIndex = 0
        '
        'btneMigrate
        '
        Me.btneMigrate.AutoHeight = False
        Me.btneMigrate.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Migrate", -1, True, True, False, EditorButtonImageOptions8, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.btneMigrate.Name = "btneMigrate"
        Me.btneMigrate.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colMigrate
        '
        Me.colMigrate.Name = "colMigrate"
        Me.colMigrate.OptionsColumn.ReadOnly = True
        Me.colMigrate.Visible = True
        Me.colMigrate.VisibleIndex = 0
        '
        'colIsMigrated
        '
        Me.colIsMigrated.Caption = "Migrated?"
        Me.colIsMigrated.Name = "colIsMigrated"
        Me.colIsMigrated.OptionsColumn.ReadOnly = True
        Me.colIsMigrated.Visible = True
        Me.colIsMigrated.VisibleIndex = 1
        Me.colIsMigrated.Width = 63
        '
        'BelnorexGridCallPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.FlyoutPanel1)
        Me.Controls.Add(Me.grdCallplan)
        Me.Name = "BelnorexGridCallPlan"
        Me.Size = New System.Drawing.Size(1067, 589)
        CType(Me.gvPayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rlePaymentCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCallplan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvReconcilliation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCallplanProductEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btneSoldOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvCallplan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        Me.FlyoutPanelControl1.PerformLayout()
        CType(Me.txtQty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btneMigrate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdCallplan As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvCallplan As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colCallPlanProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCallPlanStart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCallPlanExpires As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCallPlanPeriod As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colProductTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOrder As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSignedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSignedOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSoldOn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btneSoldOn As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemCallplanProductEdit1 As xUi.RepositoryItemCallplanProductEdit
    Friend WithEvents colRepGP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRepGPMultiplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents txtQty As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnMultiplier As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents gvReconcilliation As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colRecProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecProduct2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecProductTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecRepGP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecRepGPMultiplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecRevenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn13 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecPayments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecBalance As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReconcile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPayment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPaymentDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPayments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBalance As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colRecBase As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBase As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gvPayments As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colComment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPaymentType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rlePaymentCategory As xUi.RepositoryItemBelnorexLookupEdit
    Friend WithEvents colMigrate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btneMigrate As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colIsMigrated As DevExpress.XtraGrid.Columns.GridColumn
End Class
