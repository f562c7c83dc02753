<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexPivotGrid
    Inherits Belnorex.xUi.BaseControl

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexPivotGrid))
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.chkRowGrandTotals = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnShowDesigner = New DevExpress.XtraEditors.SimpleButton()
        Me.gcPivot = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.chkRowTotals = New DevExpress.XtraEditors.CheckEdit()
        Me.chartMain = New DevExpress.XtraCharts.ChartControl()
        Me.chkColumnGrandTotals = New DevExpress.XtraEditors.CheckEdit()
        Me.comboChartType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkColumnTotals = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowLabels = New DevExpress.XtraEditors.CheckEdit()
        Me.chkVertical = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSelectionOnly = New DevExpress.XtraEditors.CheckEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.tabMain = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.lgChart = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lgPivotChartOptions = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciChartType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lgMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciPivotGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.luYAxisPreset = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciYAxisFormat = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtYAxisFormat = New DevExpress.XtraEditors.ButtonEdit()
        Me.splitterOptions = New DevExpress.XtraLayout.SplitterItem()
        CType(Me.chkRowGrandTotals.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.gcPivot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRowTotals.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chartMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkColumnGrandTotals.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comboChartType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkColumnTotals.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowLabels.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVertical.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSelectionOnly.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lgChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lgPivotChartOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciChartType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPivotGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luYAxisPreset.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciYAxisFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtYAxisFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitterOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Nothing
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(903, 23)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'chkRowGrandTotals
        '
        Me.chkRowGrandTotals.Location = New System.Drawing.Point(26, 334)
        Me.chkRowGrandTotals.Name = "chkRowGrandTotals"
        Me.chkRowGrandTotals.Properties.Caption = "Include Row Grand Totals"
        Me.chkRowGrandTotals.Size = New System.Drawing.Size(250, 19)
        Me.chkRowGrandTotals.StyleController = Me.LayoutControl1
        Me.chkRowGrandTotals.TabIndex = 41
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.luYAxisPreset)
        Me.LayoutControl1.Controls.Add(Me.btnShowDesigner)
        Me.LayoutControl1.Controls.Add(Me.chkRowGrandTotals)
        Me.LayoutControl1.Controls.Add(Me.gcPivot)
        Me.LayoutControl1.Controls.Add(Me.chkRowTotals)
        Me.LayoutControl1.Controls.Add(Me.chartMain)
        Me.LayoutControl1.Controls.Add(Me.chkColumnGrandTotals)
        Me.LayoutControl1.Controls.Add(Me.comboChartType)
        Me.LayoutControl1.Controls.Add(Me.chkColumnTotals)
        Me.LayoutControl1.Controls.Add(Me.chkShowLabels)
        Me.LayoutControl1.Controls.Add(Me.chkVertical)
        Me.LayoutControl1.Controls.Add(Me.chkSelectionOnly)
        Me.LayoutControl1.Controls.Add(Me.txtYAxisFormat)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(3647, -354, 650, 400)
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(903, 860)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl2"
        '
        'btnShowDesigner
        '
        Me.btnShowDesigner.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnShowDesigner.ImageOptions.SvgImage = CType(resources.GetObject("btnShowDesigner.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnShowDesigner.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnShowDesigner.Location = New System.Drawing.Point(26, 66)
        Me.btnShowDesigner.Name = "btnShowDesigner"
        Me.btnShowDesigner.Size = New System.Drawing.Size(250, 22)
        Me.btnShowDesigner.StyleController = Me.LayoutControl1
        Me.btnShowDesigner.TabIndex = 42
        Me.btnShowDesigner.Text = "Show Chart Designer"
        '
        'gcPivot
        '
        Me.gcPivot.Cursor = System.Windows.Forms.Cursors.Default
        Me.gcPivot.Location = New System.Drawing.Point(14, 36)
        Me.gcPivot.Name = "gcPivot"
        Me.gcPivot.OptionsChartDataSource.FieldValuesProvideMode = DevExpress.XtraPivotGrid.PivotChartFieldValuesProvideMode.DisplayText
        Me.gcPivot.OptionsChartDataSource.ProvideDataByColumns = False
        Me.gcPivot.Size = New System.Drawing.Size(875, 810)
        Me.gcPivot.TabIndex = 41
        '
        'chkRowTotals
        '
        Me.chkRowTotals.Location = New System.Drawing.Point(26, 311)
        Me.chkRowTotals.Name = "chkRowTotals"
        Me.chkRowTotals.Properties.Caption = "Include Row Totals"
        Me.chkRowTotals.Size = New System.Drawing.Size(250, 19)
        Me.chkRowTotals.StyleController = Me.LayoutControl1
        Me.chkRowTotals.TabIndex = 41
        '
        'chartMain
        '
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.chartMain.Diagram = XyDiagram1
        Me.chartMain.Legend.MaxHorizontalPercentage = 30.0R
        Me.chartMain.Legend.Name = "Default Legend"
        Me.chartMain.Location = New System.Drawing.Point(297, 36)
        Me.chartMain.Name = "chartMain"
        Me.chartMain.SeriesDataMember = "Series"
        Me.chartMain.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.chartMain.SeriesTemplate.ArgumentDataMember = "Arguments"
        Me.chartMain.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Qualitative
        Me.chartMain.SeriesTemplate.SeriesColorizer = Nothing
        Me.chartMain.SeriesTemplate.SeriesDataMember = "Series"
        Me.chartMain.SeriesTemplate.ValueDataMembersSerializable = "Values"
        Me.chartMain.SeriesTemplate.View = LineSeriesView1
        Me.chartMain.Size = New System.Drawing.Size(592, 810)
        Me.chartMain.TabIndex = 41
        '
        'chkColumnGrandTotals
        '
        Me.chkColumnGrandTotals.Location = New System.Drawing.Point(26, 288)
        Me.chkColumnGrandTotals.Name = "chkColumnGrandTotals"
        Me.chkColumnGrandTotals.Properties.Caption = "Include Column Grand Totals"
        Me.chkColumnGrandTotals.Size = New System.Drawing.Size(250, 19)
        Me.chkColumnGrandTotals.StyleController = Me.LayoutControl1
        Me.chkColumnGrandTotals.TabIndex = 41
        '
        'comboChartType
        '
        Me.comboChartType.Location = New System.Drawing.Point(26, 172)
        Me.comboChartType.Name = "comboChartType"
        Me.comboChartType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.comboChartType.Size = New System.Drawing.Size(250, 20)
        Me.comboChartType.StyleController = Me.LayoutControl1
        Me.comboChartType.TabIndex = 41
        '
        'chkColumnTotals
        '
        Me.chkColumnTotals.Location = New System.Drawing.Point(26, 265)
        Me.chkColumnTotals.Name = "chkColumnTotals"
        Me.chkColumnTotals.Properties.Caption = "Include Column Totals"
        Me.chkColumnTotals.Size = New System.Drawing.Size(250, 19)
        Me.chkColumnTotals.StyleController = Me.LayoutControl1
        Me.chkColumnTotals.TabIndex = 41
        '
        'chkShowLabels
        '
        Me.chkShowLabels.Location = New System.Drawing.Point(26, 196)
        Me.chkShowLabels.Name = "chkShowLabels"
        Me.chkShowLabels.Properties.Caption = "Show Point Labels"
        Me.chkShowLabels.Size = New System.Drawing.Size(250, 19)
        Me.chkShowLabels.StyleController = Me.LayoutControl1
        Me.chkShowLabels.TabIndex = 41
        '
        'chkVertical
        '
        Me.chkVertical.Location = New System.Drawing.Point(26, 242)
        Me.chkVertical.Name = "chkVertical"
        Me.chkVertical.Properties.Caption = "Chart on Vertical Series"
        Me.chkVertical.Size = New System.Drawing.Size(250, 19)
        Me.chkVertical.StyleController = Me.LayoutControl1
        Me.chkVertical.TabIndex = 41
        '
        'chkSelectionOnly
        '
        Me.chkSelectionOnly.Location = New System.Drawing.Point(26, 219)
        Me.chkSelectionOnly.Name = "chkSelectionOnly"
        Me.chkSelectionOnly.Properties.Caption = "Chart Selection Only"
        Me.chkSelectionOnly.Size = New System.Drawing.Size(250, 19)
        Me.chkSelectionOnly.StyleController = Me.LayoutControl1
        Me.chkSelectionOnly.TabIndex = 41
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tabMain})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(903, 860)
        Me.Root.TextVisible = False
        '
        'tabMain
        '
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedTabPage = Me.lgChart
        Me.tabMain.Size = New System.Drawing.Size(903, 860)
        Me.tabMain.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lgMain, Me.lgChart})
        '
        'lgChart
        '
        Me.lgChart.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lgPivotChartOptions, Me.LayoutControlItem10, Me.splitterOptions})
        Me.lgChart.Location = New System.Drawing.Point(0, 0)
        Me.lgChart.Name = "lgChart"
        Me.lgChart.Size = New System.Drawing.Size(879, 814)
        Me.lgChart.Text = "Chart"
        '
        'lgPivotChartOptions
        '
        Me.lgPivotChartOptions.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem2, Me.LayoutControlItem19, Me.LayoutControlItem18, Me.LayoutControlItem17, Me.LayoutControlItem16, Me.LayoutControlItem15, Me.lciChartType, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.lciYAxisFormat})
        Me.lgPivotChartOptions.Location = New System.Drawing.Point(0, 0)
        Me.lgPivotChartOptions.Name = "lgPivotChartOptions"
        Me.lgPivotChartOptions.Size = New System.Drawing.Size(278, 814)
        Me.lgPivotChartOptions.Text = "Chart Options"
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 291)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(254, 481)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.chkRowGrandTotals
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 268)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.chkRowTotals
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 245)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.chkColumnGrandTotals
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 222)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.chkColumnTotals
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 199)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.chkVertical
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 176)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'lciChartType
        '
        Me.lciChartType.Control = Me.comboChartType
        Me.lciChartType.Location = New System.Drawing.Point(0, 90)
        Me.lciChartType.Name = "lciChartType"
        Me.lciChartType.Size = New System.Drawing.Size(254, 40)
        Me.lciChartType.Text = "Chart Type:"
        Me.lciChartType.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciChartType.TextSize = New System.Drawing.Size(109, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.chkShowLabels
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 130)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.chkSelectionOnly
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 153)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(254, 23)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.btnShowDesigner
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(254, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.chartMain
        Me.LayoutControlItem10.Location = New System.Drawing.Point(283, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(596, 814)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'lgMain
        '
        Me.lgMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciPivotGrid})
        Me.lgMain.Location = New System.Drawing.Point(0, 0)
        Me.lgMain.Name = "lgMain"
        Me.lgMain.Size = New System.Drawing.Size(879, 814)
        Me.lgMain.Text = "Grid"
        '
        'lciPivotGrid
        '
        Me.lciPivotGrid.Control = Me.gcPivot
        Me.lciPivotGrid.Location = New System.Drawing.Point(0, 0)
        Me.lciPivotGrid.Name = "lciPivotGrid"
        Me.lciPivotGrid.Size = New System.Drawing.Size(879, 814)
        Me.lciPivotGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.lciPivotGrid.TextVisible = False
        '
        'luYAxisPreset
        '
        Me.luYAxisPreset.Location = New System.Drawing.Point(26, 108)
        Me.luYAxisPreset.Name = "luYAxisPreset"
        Me.luYAxisPreset.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luYAxisPreset.Size = New System.Drawing.Size(250, 20)
        Me.luYAxisPreset.StyleController = Me.LayoutControl1
        Me.luYAxisPreset.TabIndex = 43
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.luYAxisPreset
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(254, 40)
        Me.LayoutControlItem2.Text = "Preset Y Axis Formats:"
        Me.LayoutControlItem2.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(109, 13)
        '
        'lciYAxisFormat
        '
        Me.lciYAxisFormat.Control = Me.txtYAxisFormat
        Me.lciYAxisFormat.Location = New System.Drawing.Point(0, 66)
        Me.lciYAxisFormat.Name = "lciYAxisFormat"
        Me.lciYAxisFormat.Size = New System.Drawing.Size(254, 24)
        Me.lciYAxisFormat.Text = "Y Axis Format:"
        Me.lciYAxisFormat.TextSize = New System.Drawing.Size(109, 13)
        '
        'txtYAxisFormat
        '
        Me.txtYAxisFormat.Location = New System.Drawing.Point(138, 132)
        Me.txtYAxisFormat.Name = "txtYAxisFormat"
        EditorButtonImageOptions1.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions1.SvgImage = CType(resources.GetObject("EditorButtonImageOptions1.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(14, 14)
        Me.txtYAxisFormat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Apply", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "Apply format to Axis", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtYAxisFormat.Size = New System.Drawing.Size(138, 20)
        Me.txtYAxisFormat.StyleController = Me.LayoutControl1
        Me.txtYAxisFormat.TabIndex = 44
        '
        'splitterOptions
        '
        Me.splitterOptions.AllowHotTrack = True
        Me.splitterOptions.Location = New System.Drawing.Point(278, 0)
        Me.splitterOptions.Name = "splitterOptions"
        Me.splitterOptions.Size = New System.Drawing.Size(5, 814)
        '
        'BelnorexPivotGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Name = "BelnorexPivotGrid"
        Me.Size = New System.Drawing.Size(903, 883)
        CType(Me.chkRowGrandTotals.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.gcPivot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRowTotals.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkColumnGrandTotals.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comboChartType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkColumnTotals.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowLabels.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVertical.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSelectionOnly.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lgChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lgPivotChartOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciChartType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPivotGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luYAxisPreset.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciYAxisFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtYAxisFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splitterOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents chkRowGrandTotals As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents gcPivot As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents chkRowTotals As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chartMain As DevExpress.XtraCharts.ChartControl
    Friend WithEvents chkColumnGrandTotals As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents comboChartType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents chkColumnTotals As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkShowLabels As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertical As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSelectionOnly As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lgPivotChartOptions As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciChartType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lgChart As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnShowDesigner As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tabMain As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lgMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciPivotGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luYAxisPreset As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciYAxisFormat As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtYAxisFormat As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents splitterOptions As DevExpress.XtraLayout.SplitterItem

End Class
