<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTBSPTSync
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTBSPTSync))
        Dim GridFormatRule1 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleExpression1 As DevExpress.XtraEditors.FormatConditionRuleExpression = New DevExpress.XtraEditors.FormatConditionRuleExpression()
        Dim GridFormatRule2 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleExpression2 As DevExpress.XtraEditors.FormatConditionRuleExpression = New DevExpress.XtraEditors.FormatConditionRuleExpression()
        Dim GridFormatRule3 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleExpression3 As DevExpress.XtraEditors.FormatConditionRuleExpression = New DevExpress.XtraEditors.FormatConditionRuleExpression()
        Me.colTBSPTValue = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colBMSValue = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colField = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.gcData = New DevExpress.XtraGrid.GridControl()
        Me.gvData = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.bandBMS = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colBMSSelect = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rchkBMS = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bandTBSPT = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colTBSPTSelect = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rchkTBSPT = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemToggleSwitch1 = New DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciProgress = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rchkBMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rchkTBSPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemToggleSwitch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colTBSPTValue
        '
        Me.colTBSPTValue.Caption = "TBSPT Value"
        Me.colTBSPTValue.FieldName = "TBSPTValue"
        Me.colTBSPTValue.Name = "colTBSPTValue"
        Me.colTBSPTValue.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTBSPTValue.OptionsColumn.AllowMove = False
        Me.colTBSPTValue.OptionsColumn.AllowShowHide = False
        Me.colTBSPTValue.OptionsColumn.AllowSize = False
        Me.colTBSPTValue.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTBSPTValue.OptionsColumn.ShowInCustomizationForm = False
        Me.colTBSPTValue.OptionsColumn.ShowInExpressionEditor = False
        Me.colTBSPTValue.OptionsColumn.TabStop = False
        Me.colTBSPTValue.Visible = True
        Me.colTBSPTValue.Width = 307
        '
        'colBMSValue
        '
        Me.colBMSValue.AppearanceCell.Options.UseTextOptions = True
        Me.colBMSValue.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colBMSValue.AppearanceHeader.Options.UseTextOptions = True
        Me.colBMSValue.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colBMSValue.Caption = "BMS Value"
        Me.colBMSValue.FieldName = "BMSValue"
        Me.colBMSValue.Name = "colBMSValue"
        Me.colBMSValue.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBMSValue.OptionsColumn.AllowMove = False
        Me.colBMSValue.OptionsColumn.AllowShowHide = False
        Me.colBMSValue.OptionsColumn.AllowSize = False
        Me.colBMSValue.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBMSValue.OptionsColumn.ShowInCustomizationForm = False
        Me.colBMSValue.OptionsColumn.ShowInExpressionEditor = False
        Me.colBMSValue.OptionsColumn.TabStop = False
        Me.colBMSValue.Visible = True
        Me.colBMSValue.Width = 307
        '
        'colField
        '
        Me.colField.AppearanceCell.Options.UseTextOptions = True
        Me.colField.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colField.AppearanceHeader.Options.UseTextOptions = True
        Me.colField.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colField.Caption = "Field"
        Me.colField.FieldName = "FieldTitle"
        Me.colField.Name = "colField"
        Me.colField.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colField.OptionsColumn.AllowMove = False
        Me.colField.OptionsColumn.AllowShowHide = False
        Me.colField.OptionsColumn.AllowSize = False
        Me.colField.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colField.OptionsColumn.FixedWidth = True
        Me.colField.OptionsColumn.ShowInCustomizationForm = False
        Me.colField.OptionsColumn.ShowInExpressionEditor = False
        Me.colField.OptionsColumn.TabStop = False
        Me.colField.Visible = True
        Me.colField.Width = 200
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.ProgressPanel1)
        Me.LayoutControl1.Controls.Add(Me.PictureEdit1)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton2)
        Me.LayoutControl1.Controls.Add(Me.LabelControl2)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.gcData)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(838, 746)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.AutoHeight = True
        Me.ProgressPanel1.AutoWidth = True
        Me.ProgressPanel1.Location = New System.Drawing.Point(12, 660)
        Me.ProgressPanel1.MinimumSize = New System.Drawing.Size(0, 48)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Size = New System.Drawing.Size(126, 35)
        Me.ProgressPanel1.StyleController = Me.LayoutControl1
        Me.ProgressPanel1.TabIndex = 12
        Me.ProgressPanel1.Text = "ProgressPanel1"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = resources.GetObject("PictureEdit1.EditValue")
        Me.PictureEdit1.Location = New System.Drawing.Point(12, 12)
        Me.PictureEdit1.MaximumSize = New System.Drawing.Size(64, 64)
        Me.PictureEdit1.MinimumSize = New System.Drawing.Size(64, 64)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Size = New System.Drawing.Size(64, 64)
        Me.PictureEdit1.StyleController = Me.LayoutControl1
        Me.PictureEdit1.TabIndex = 11
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(726, 712)
        Me.SimpleButton2.MaximumSize = New System.Drawing.Size(100, 0)
        Me.SimpleButton2.MinimumSize = New System.Drawing.Size(100, 0)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(100, 22)
        Me.SimpleButton2.StyleController = Me.LayoutControl1
        Me.SimpleButton2.TabIndex = 8
        Me.SimpleButton2.Text = "Cancel"
        '
        'LabelControl2
        '
        Me.LabelControl2.AllowHtmlString = True
        Me.LabelControl2.Location = New System.Drawing.Point(80, 33)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Padding = New System.Windows.Forms.Padding(5, 5, 5, 15)
        Me.LabelControl2.Size = New System.Drawing.Size(451, 72)
        Me.LabelControl2.StyleController = Me.LayoutControl1
        Me.LabelControl2.TabIndex = 9
        Me.LabelControl2.Text = resources.GetString("LabelControl2.Text")
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.FontSizeDelta = 2
        Me.LabelControl1.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(80, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(746, 17)
        Me.LabelControl1.StyleController = Me.LayoutControl1
        Me.LabelControl1.TabIndex = 8
        Me.LabelControl1.Text = "Sync Client Data between TBSPT and BMS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(602, 712)
        Me.SimpleButton1.MaximumSize = New System.Drawing.Size(100, 0)
        Me.SimpleButton1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(100, 22)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 7
        Me.SimpleButton1.Text = "OK"
        '
        'gcData
        '
        Me.gcData.Location = New System.Drawing.Point(12, 109)
        Me.gcData.MainView = Me.gvData
        Me.gcData.Name = "gcData"
        Me.gcData.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemToggleSwitch1, Me.rchkBMS, Me.rchkTBSPT})
        Me.gcData.ShowOnlyPredefinedDetails = True
        Me.gcData.Size = New System.Drawing.Size(814, 547)
        Me.gcData.TabIndex = 6
        Me.gcData.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvData})
        '
        'gvData
        '
        Me.gvData.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.bandBMS, Me.gridBand2, Me.bandTBSPT})
        Me.gvData.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colBMSValue, Me.colBMSSelect, Me.colField, Me.colTBSPTSelect, Me.colTBSPTValue})
        Me.gvData.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule1.Column = Me.colTBSPTValue
        GridFormatRule1.ColumnApplyTo = Me.colTBSPTValue
        GridFormatRule1.Name = "Format0"
        FormatConditionRuleExpression1.Appearance.FontSizeDelta = 1
        FormatConditionRuleExpression1.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        FormatConditionRuleExpression1.Appearance.Options.UseFont = True
        FormatConditionRuleExpression1.Expression = "[FieldSelection] = 1"
        GridFormatRule1.Rule = FormatConditionRuleExpression1
        GridFormatRule2.Column = Me.colBMSValue
        GridFormatRule2.ColumnApplyTo = Me.colBMSValue
        GridFormatRule2.Name = "Format1"
        FormatConditionRuleExpression2.Appearance.FontSizeDelta = 1
        FormatConditionRuleExpression2.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        FormatConditionRuleExpression2.Appearance.Options.UseFont = True
        FormatConditionRuleExpression2.Expression = "[FieldSelection] = 0"
        GridFormatRule2.Rule = FormatConditionRuleExpression2
        GridFormatRule3.Column = Me.colField
        GridFormatRule3.ColumnApplyTo = Me.colField
        GridFormatRule3.Name = "Format2"
        FormatConditionRuleExpression3.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        FormatConditionRuleExpression3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        FormatConditionRuleExpression3.Appearance.Options.UseFont = True
        FormatConditionRuleExpression3.Appearance.Options.UseForeColor = True
        FormatConditionRuleExpression3.Expression = "[FieldSelection] != 2"
        GridFormatRule3.Rule = FormatConditionRuleExpression3
        Me.gvData.FormatRules.Add(GridFormatRule1)
        Me.gvData.FormatRules.Add(GridFormatRule2)
        Me.gvData.FormatRules.Add(GridFormatRule3)
        Me.gvData.GridControl = Me.gcData
        Me.gvData.Name = "gvData"
        Me.gvData.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.gvData.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvData.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvData.OptionsSelection.EnableAppearanceHideSelection = False
        Me.gvData.OptionsSelection.UseIndicatorForSelection = False
        Me.gvData.OptionsView.ShowGroupPanel = False
        Me.gvData.OptionsView.ShowIndicator = False
        Me.gvData.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'bandBMS
        '
        Me.bandBMS.AppearanceHeader.FontSizeDelta = 2
        Me.bandBMS.AppearanceHeader.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.bandBMS.AppearanceHeader.Options.UseFont = True
        Me.bandBMS.AppearanceHeader.Options.UseTextOptions = True
        Me.bandBMS.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bandBMS.Caption = "BMS"
        Me.bandBMS.Columns.Add(Me.colBMSValue)
        Me.bandBMS.Columns.Add(Me.colBMSSelect)
        Me.bandBMS.Name = "bandBMS"
        Me.bandBMS.OptionsBand.AllowHotTrack = False
        Me.bandBMS.OptionsBand.AllowMove = False
        Me.bandBMS.OptionsBand.AllowPress = False
        Me.bandBMS.OptionsBand.AllowSize = False
        Me.bandBMS.OptionsBand.ShowInCustomizationForm = False
        Me.bandBMS.VisibleIndex = 0
        Me.bandBMS.Width = 357
        '
        'colBMSSelect
        '
        Me.colBMSSelect.AppearanceCell.Options.UseTextOptions = True
        Me.colBMSSelect.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBMSSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.colBMSSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBMSSelect.Caption = "Keep"
        Me.colBMSSelect.ColumnEdit = Me.rchkBMS
        Me.colBMSSelect.FieldName = "FieldSelectionRaw"
        Me.colBMSSelect.Name = "colBMSSelect"
        Me.colBMSSelect.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBMSSelect.OptionsColumn.AllowMove = False
        Me.colBMSSelect.OptionsColumn.AllowShowHide = False
        Me.colBMSSelect.OptionsColumn.AllowSize = False
        Me.colBMSSelect.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBMSSelect.OptionsColumn.FixedWidth = True
        Me.colBMSSelect.OptionsColumn.ShowInCustomizationForm = False
        Me.colBMSSelect.OptionsColumn.ShowInExpressionEditor = False
        Me.colBMSSelect.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colBMSSelect.Visible = True
        Me.colBMSSelect.Width = 50
        '
        'rchkBMS
        '
        Me.rchkBMS.AutoHeight = False
        Me.rchkBMS.Name = "rchkBMS"
        Me.rchkBMS.ValueChecked = 0
        Me.rchkBMS.ValueUnchecked = 1
        '
        'gridBand2
        '
        Me.gridBand2.Caption = "gridBand2"
        Me.gridBand2.Columns.Add(Me.colField)
        Me.gridBand2.Image = CType(resources.GetObject("gridBand2.Image"), System.Drawing.Image)
        Me.gridBand2.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.gridBand2.Name = "gridBand2"
        Me.gridBand2.OptionsBand.AllowHotTrack = False
        Me.gridBand2.OptionsBand.AllowMove = False
        Me.gridBand2.OptionsBand.AllowPress = False
        Me.gridBand2.OptionsBand.AllowSize = False
        Me.gridBand2.OptionsBand.ShowCaption = False
        Me.gridBand2.OptionsBand.ShowInCustomizationForm = False
        Me.gridBand2.VisibleIndex = 1
        Me.gridBand2.Width = 200
        '
        'bandTBSPT
        '
        Me.bandTBSPT.AppearanceHeader.FontSizeDelta = 2
        Me.bandTBSPT.AppearanceHeader.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.bandTBSPT.AppearanceHeader.Options.UseFont = True
        Me.bandTBSPT.AppearanceHeader.Options.UseTextOptions = True
        Me.bandTBSPT.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bandTBSPT.Caption = "TBSPT"
        Me.bandTBSPT.Columns.Add(Me.colTBSPTSelect)
        Me.bandTBSPT.Columns.Add(Me.colTBSPTValue)
        Me.bandTBSPT.Name = "bandTBSPT"
        Me.bandTBSPT.OptionsBand.AllowHotTrack = False
        Me.bandTBSPT.OptionsBand.AllowMove = False
        Me.bandTBSPT.OptionsBand.AllowPress = False
        Me.bandTBSPT.OptionsBand.AllowSize = False
        Me.bandTBSPT.OptionsBand.ShowInCustomizationForm = False
        Me.bandTBSPT.VisibleIndex = 2
        Me.bandTBSPT.Width = 357
        '
        'colTBSPTSelect
        '
        Me.colTBSPTSelect.AppearanceCell.Options.UseTextOptions = True
        Me.colTBSPTSelect.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTBSPTSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.colTBSPTSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTBSPTSelect.Caption = "Keep"
        Me.colTBSPTSelect.ColumnEdit = Me.rchkTBSPT
        Me.colTBSPTSelect.FieldName = "FieldSelectionRaw"
        Me.colTBSPTSelect.Name = "colTBSPTSelect"
        Me.colTBSPTSelect.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTBSPTSelect.OptionsColumn.AllowMove = False
        Me.colTBSPTSelect.OptionsColumn.AllowShowHide = False
        Me.colTBSPTSelect.OptionsColumn.AllowSize = False
        Me.colTBSPTSelect.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTBSPTSelect.OptionsColumn.FixedWidth = True
        Me.colTBSPTSelect.OptionsColumn.ShowInCustomizationForm = False
        Me.colTBSPTSelect.OptionsColumn.ShowInExpressionEditor = False
        Me.colTBSPTSelect.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colTBSPTSelect.Visible = True
        Me.colTBSPTSelect.Width = 50
        '
        'rchkTBSPT
        '
        Me.rchkTBSPT.AutoHeight = False
        Me.rchkTBSPT.Name = "rchkTBSPT"
        Me.rchkTBSPT.ValueChecked = 1
        Me.rchkTBSPT.ValueUnchecked = 0
        '
        'RepositoryItemToggleSwitch1
        '
        Me.RepositoryItemToggleSwitch1.AutoHeight = False
        Me.RepositoryItemToggleSwitch1.Name = "RepositoryItemToggleSwitch1"
        Me.RepositoryItemToggleSwitch1.OffText = "BMS"
        Me.RepositoryItemToggleSwitch1.OnText = "TBSPT"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem2, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem1, Me.LayoutControlItem1, Me.LayoutControlItem7, Me.lciProgress})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(838, 746)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.gcData
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 97)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(818, 551)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.LabelControl1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(68, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(750, 21)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.LabelControl2
        Me.LayoutControlItem4.Location = New System.Drawing.Point(68, 21)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(750, 76)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.SimpleButton2
        Me.LayoutControlItem5.Location = New System.Drawing.Point(714, 700)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(104, 26)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 700)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(590, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButton1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(590, 700)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 22, 2, 2)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(124, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.PictureEdit1
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(68, 97)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'lciProgress
        '
        Me.lciProgress.Control = Me.ProgressPanel1
        Me.lciProgress.Location = New System.Drawing.Point(0, 648)
        Me.lciProgress.Name = "lciProgress"
        Me.lciProgress.Size = New System.Drawing.Size(818, 52)
        Me.lciProgress.TextSize = New System.Drawing.Size(0, 0)
        Me.lciProgress.TextVisible = False
        Me.lciProgress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'frmTBSPTSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 746)
        Me.ControlBox = False
        Me.Controls.Add(Me.LayoutControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTBSPTSync"
        Me.Text = "TBSPT Sync"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rchkBMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rchkTBSPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemToggleSwitch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents gcData As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvData As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents bandBMS As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colBMSValue As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colBMSSelect As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colField As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents bandTBSPT As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colTBSPTSelect As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colTBSPTValue As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents rchkBMS As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemToggleSwitch1 As DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents rchkTBSPT As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents lciProgress As DevExpress.XtraLayout.LayoutControlItem
End Class
