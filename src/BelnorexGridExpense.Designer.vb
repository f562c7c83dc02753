<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridExpense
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridExpense))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.repoGrid = New DevExpress.XtraEditors.Repository.PersistentRepository(Me.components)
        Me.rluVendor = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.calcUnit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.rbtnePart = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rluStatus = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.rbtneRemove = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rbtneAccept = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rbtneCancel = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.grdExpense = New Belnorex.BelnorexGridControl()
        Me.grdvExpense = New Belnorex.BelnorexBandedGridView()
        Me.GridBand5 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colID = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDate = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colSupplier = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colRef = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colUnitCost = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colUnitSellPrice = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colIsLocked = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedOn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colComment = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.rluVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.calcUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnePart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneAccept, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'repoGrid
        '
        Me.repoGrid.Items.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rluVendor, Me.calcUnit, Me.rbtnePart, Me.rluStatus, Me.rbtneRemove, Me.rbtneAccept, Me.rbtneCancel})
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
        'rbtnePart
        '
        Me.rbtnePart.AutoHeight = False
        ToolTipTitleItem1.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        ToolTipTitleItem1.Image = CType(resources.GetObject("ToolTipTitleItem1.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Text = "Part Code entry"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = resources.GetString("ToolTipItem1.Text")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.rbtnePart.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Search", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtnePart.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.F3), SerializableAppearanceObject1, "", Nothing, SuperToolTip1, True)})
        Me.rbtnePart.Name = "rbtnePart"
        Me.rbtnePart.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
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
        Me.rbtneRemove.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtneRemove.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "", Nothing, Nothing, True)})
        Me.rbtneRemove.Name = "rbtneRemove"
        Me.rbtneRemove.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'rbtneAccept
        '
        Me.rbtneAccept.AutoHeight = False
        Me.rbtneAccept.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtneAccept.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, "", Nothing, Nothing, True)})
        Me.rbtneAccept.Name = "rbtneAccept"
        Me.rbtneAccept.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'rbtneCancel
        '
        Me.rbtneCancel.AutoHeight = False
        Me.rbtneCancel.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("rbtneCancel.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject4, "", Nothing, Nothing, True)})
        Me.rbtneCancel.Name = "rbtneCancel"
        Me.rbtneCancel.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'grdExpense
        '
        Me.grdExpense.ExternalRepository = Me.repoGrid
        Me.grdExpense.Location = New System.Drawing.Point(4, 4)
        Me.grdExpense.MainView = Me.grdvExpense
        Me.grdExpense.Name = "grdExpense"
        Me.grdExpense.Size = New System.Drawing.Size(927, 408)
        Me.grdExpense.TabIndex = 1
        Me.grdExpense.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvExpense})
        '
        'grdvExpense
        '
        Me.grdvExpense.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvExpense.Appearance.FocusedRow.Options.UseBackColor = True
        Me.grdvExpense.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvExpense.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.grdvExpense.Appearance.RowSeparator.BackColor = System.Drawing.Color.Black
        Me.grdvExpense.Appearance.RowSeparator.Options.UseBackColor = True
        Me.grdvExpense.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvExpense.Appearance.SelectedRow.Options.UseBackColor = True
        Me.grdvExpense.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.grdvExpense.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.grdvExpense.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand5})
        Me.grdvExpense.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colID, Me.colDate, Me.colSupplier, Me.colRef, Me.colUnitCost, Me.colUnitSellPrice, Me.colIsLocked, Me.colCreatedBy, Me.colCreatedOn, Me.colDescription, Me.colComment})
        Me.grdvExpense.CustomizationFormBounds = New System.Drawing.Rectangle(1234, 639, 223, 236)
        Me.grdvExpense.FooterHeight = 24
        Me.grdvExpense.FooterPanelHeight = 24
        Me.grdvExpense.GridControl = Me.grdExpense
        Me.grdvExpense.Name = "grdvExpense"
        Me.grdvExpense.NewItemRowText = "Click here to add a new expense"
        Me.grdvExpense.OptionsDetail.EnableMasterViewMode = False
        Me.grdvExpense.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.grdvExpense.OptionsView.ShowBands = False
        Me.grdvExpense.OptionsView.ShowFooter = True
        Me.grdvExpense.OptionsView.ShowGroupPanel = False
        Me.grdvExpense.RowSeparatorHeight = 1
        Me.grdvExpense.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.grdvExpense.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colSupplier, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridBand5
        '
        Me.GridBand5.Caption = "GridBand1"
        Me.GridBand5.Columns.Add(Me.colID)
        Me.GridBand5.Columns.Add(Me.colDate)
        Me.GridBand5.Columns.Add(Me.colSupplier)
        Me.GridBand5.Columns.Add(Me.colRef)
        Me.GridBand5.Columns.Add(Me.colUnitCost)
        Me.GridBand5.Columns.Add(Me.colUnitSellPrice)
        Me.GridBand5.Columns.Add(Me.colIsLocked)
        Me.GridBand5.Columns.Add(Me.colCreatedBy)
        Me.GridBand5.Columns.Add(Me.colCreatedOn)
        Me.GridBand5.Columns.Add(Me.colDescription)
        Me.GridBand5.Columns.Add(Me.colComment)
        Me.GridBand5.MinWidth = 20
        Me.GridBand5.Name = "GridBand5"
        Me.GridBand5.Width = 841
        '
        'colID
        '
        Me.colID.Caption = "ID"
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.ShowInCustomizationForm = False
        Me.colID.OptionsFilter.AllowAutoFilter = False
        Me.colID.OptionsFilter.AllowFilter = False
        Me.colID.Width = 420
        '
        'colDate
        '
        Me.colDate.Caption = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.Visible = True
        '
        'colSupplier
        '
        Me.colSupplier.AppearanceCell.ForeColor = System.Drawing.Color.Blue
        Me.colSupplier.AppearanceCell.Options.UseForeColor = True
        Me.colSupplier.Caption = "Contractor/Supplier"
        Me.colSupplier.Name = "colSupplier"
        Me.colSupplier.OptionsColumn.AllowMove = False
        Me.colSupplier.OptionsColumn.AllowShowHide = False
        Me.colSupplier.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSupplier.OptionsFilter.AllowAutoFilter = False
        Me.colSupplier.OptionsFilter.AllowFilter = False
        Me.colSupplier.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedCell
        Me.colSupplier.Visible = True
        Me.colSupplier.Width = 197
        '
        'colRef
        '
        Me.colRef.Caption = "Ref/Inv #"
        Me.colRef.Name = "colRef"
        Me.colRef.Visible = True
        '
        'colUnitCost
        '
        Me.colUnitCost.Caption = "Cost"
        Me.colUnitCost.ColumnEdit = Me.calcUnit
        Me.colUnitCost.DisplayFormat.FormatString = "c2"
        Me.colUnitCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colUnitCost.FieldName = "UnitCostPrice"
        Me.colUnitCost.Name = "colUnitCost"
        Me.colUnitCost.OptionsColumn.AllowMove = False
        Me.colUnitCost.OptionsColumn.AllowShowHide = False
        Me.colUnitCost.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colUnitCost.OptionsFilter.AllowAutoFilter = False
        Me.colUnitCost.OptionsFilter.AllowFilter = False
        Me.colUnitCost.SummaryItem.DisplayFormat = "{0:c2}"
        Me.colUnitCost.SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        Me.colUnitCost.Visible = True
        Me.colUnitCost.Width = 64
        '
        'colUnitSellPrice
        '
        Me.colUnitSellPrice.Caption = "Sell"
        Me.colUnitSellPrice.ColumnEdit = Me.calcUnit
        Me.colUnitSellPrice.DisplayFormat.FormatString = "c2"
        Me.colUnitSellPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colUnitSellPrice.FieldName = "UnitSellPrice"
        Me.colUnitSellPrice.Name = "colUnitSellPrice"
        Me.colUnitSellPrice.OptionsColumn.AllowMove = False
        Me.colUnitSellPrice.OptionsColumn.AllowShowHide = False
        Me.colUnitSellPrice.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colUnitSellPrice.OptionsFilter.AllowAutoFilter = False
        Me.colUnitSellPrice.OptionsFilter.AllowFilter = False
        Me.colUnitSellPrice.SummaryItem.DisplayFormat = "{0:c2}"
        Me.colUnitSellPrice.SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        Me.colUnitSellPrice.Visible = True
        Me.colUnitSellPrice.Width = 60
        '
        'colIsLocked
        '
        Me.colIsLocked.Caption = "Locked"
        Me.colIsLocked.FieldName = "IsLocked"
        Me.colIsLocked.Name = "colIsLocked"
        Me.colIsLocked.OptionsColumn.AllowMove = False
        Me.colIsLocked.OptionsColumn.AllowShowHide = False
        Me.colIsLocked.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIsLocked.OptionsFilter.AllowAutoFilter = False
        Me.colIsLocked.OptionsFilter.AllowFilter = False
        Me.colIsLocked.Visible = True
        Me.colIsLocked.Width = 55
        '
        'colCreatedBy
        '
        Me.colCreatedBy.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colCreatedBy.AppearanceCell.Options.UseBackColor = True
        Me.colCreatedBy.Caption = "Who"
        Me.colCreatedBy.FieldName = "CreatedBy.Initials"
        Me.colCreatedBy.Name = "colCreatedBy"
        Me.colCreatedBy.OptionsColumn.AllowFocus = False
        Me.colCreatedBy.OptionsColumn.AllowMove = False
        Me.colCreatedBy.OptionsColumn.AllowShowHide = False
        Me.colCreatedBy.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCreatedBy.OptionsColumn.TabStop = False
        Me.colCreatedBy.OptionsFilter.AllowAutoFilter = False
        Me.colCreatedBy.OptionsFilter.AllowFilter = False
        Me.colCreatedBy.Visible = True
        Me.colCreatedBy.Width = 44
        '
        'colCreatedOn
        '
        Me.colCreatedOn.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colCreatedOn.AppearanceCell.Options.UseBackColor = True
        Me.colCreatedOn.Caption = "When"
        Me.colCreatedOn.FieldName = "CreatedOn"
        Me.colCreatedOn.Name = "colCreatedOn"
        Me.colCreatedOn.OptionsColumn.AllowFocus = False
        Me.colCreatedOn.OptionsColumn.AllowMove = False
        Me.colCreatedOn.OptionsColumn.AllowShowHide = False
        Me.colCreatedOn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCreatedOn.OptionsColumn.TabStop = False
        Me.colCreatedOn.OptionsFilter.AllowAutoFilter = False
        Me.colCreatedOn.OptionsFilter.AllowFilter = False
        Me.colCreatedOn.Visible = True
        '
        'colDescription
        '
        Me.colDescription.Caption = "Description"
        Me.colDescription.FieldName = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.OptionsColumn.AllowMove = False
        Me.colDescription.OptionsColumn.AllowShowHide = False
        Me.colDescription.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colDescription.OptionsFilter.AllowAutoFilter = False
        Me.colDescription.OptionsFilter.AllowFilter = False
        Me.colDescription.RowIndex = 1
        Me.colDescription.Visible = True
        Me.colDescription.Width = 420
        '
        'colComment
        '
        Me.colComment.Caption = "Comment"
        Me.colComment.FieldName = "Comment"
        Me.colComment.Name = "colComment"
        Me.colComment.OptionsColumn.AllowMove = False
        Me.colComment.OptionsColumn.AllowShowHide = False
        Me.colComment.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colComment.OptionsFilter.AllowAutoFilter = False
        Me.colComment.OptionsFilter.AllowFilter = False
        Me.colComment.RowIndex = 1
        Me.colComment.Visible = True
        Me.colComment.Width = 421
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
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Text = "LayoutControlGroup2"
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.grdExpense)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup3
        Me.LayoutControl2.Size = New System.Drawing.Size(935, 416)
        Me.LayoutControl2.TabIndex = 5
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "LayoutControlGroup2"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(935, 416)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.Text = "LayoutControlGroup2"
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.grdExpense
        Me.LayoutControlItem14.CustomizationFormText = "LayoutControlItem14"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(931, 412)
        Me.LayoutControlItem14.Text = "LayoutControlItem14"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextToControlDistance = 0
        Me.LayoutControlItem14.TextVisible = False
        '
        'BelnorexGridExpense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Name = "BelnorexGridExpense"
        Me.Size = New System.Drawing.Size(935, 416)
        CType(Me.rluVendor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.calcUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnePart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneAccept, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExpense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvExpense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdExpense As BelnorexGridControl
    Friend WithEvents grdvExpense As BelnorexBandedGridView
    Friend WithEvents colID As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colSupplier As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colUnitCost As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colUnitSellPrice As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colIsLocked As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedOn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colComment As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents repoGrid As DevExpress.XtraEditors.Repository.PersistentRepository
    Friend WithEvents rluVendor As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents calcUnit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents rbtnePart As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rluStatus As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents rbtneRemove As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rbtneAccept As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rbtneCancel As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridBand5 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colDate As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colRef As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
End Class
