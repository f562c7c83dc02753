<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexFilterDate
    Inherits Belnorex.xUi.BaseFilterControl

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
        Me.txtAged = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.cboQuarterYear = New DevExpress.XtraEditors.DateEdit()
        Me.cboQuarter = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblFinancialYearEnd = New DevExpress.XtraEditors.LabelControl()
        Me.cboFinancialYear = New DevExpress.XtraEditors.DateEdit()
        Me.pnlCustomLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.dteStartDate = New DevExpress.XtraEditors.DateEdit()
        Me.dteEndDate = New DevExpress.XtraEditors.DateEdit()
        Me.cboCalendarYear = New DevExpress.XtraEditors.DateEdit()
        Me.cboMonth = New DevExpress.XtraEditors.DateEdit()
        Me.cboDateFilter = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.luFilterDateBy = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciField = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPeriod = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciMonth = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciYear = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciAge = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciRange = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgFY = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgQtr = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.txtAged.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.cboQuarterYear.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboQuarterYear.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboQuarter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFinancialYear.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFinancialYear.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCustomLayout.SuspendLayout()
        CType(Me.dteStartDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStartDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteEndDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteEndDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCalendarYear.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCalendarYear.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMonth.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMonth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDateFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luFilterDateBy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgFY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgQtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAged
        '
        Me.txtAged.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAged.Location = New System.Drawing.Point(6, 118)
        Me.txtAged.Name = "txtAged"
        Me.txtAged.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAged.Size = New System.Drawing.Size(1221, 20)
        Me.txtAged.StyleController = Me.LayoutControl1
        Me.txtAged.TabIndex = 11
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.cboQuarterYear)
        Me.LayoutControl1.Controls.Add(Me.cboQuarter)
        Me.LayoutControl1.Controls.Add(Me.lblFinancialYearEnd)
        Me.LayoutControl1.Controls.Add(Me.cboFinancialYear)
        Me.LayoutControl1.Controls.Add(Me.pnlCustomLayout)
        Me.LayoutControl1.Controls.Add(Me.txtAged)
        Me.LayoutControl1.Controls.Add(Me.cboCalendarYear)
        Me.LayoutControl1.Controls.Add(Me.cboMonth)
        Me.LayoutControl1.Controls.Add(Me.cboDateFilter)
        Me.LayoutControl1.Controls.Add(Me.luFilterDateBy)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1233, 676)
        Me.LayoutControl1.TabIndex = 12
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'cboQuarterYear
        '
        Me.cboQuarterYear.EditValue = Nothing
        Me.cboQuarterYear.Location = New System.Drawing.Point(60, 220)
        Me.cboQuarterYear.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cboQuarterYear.Name = "cboQuarterYear"
        Me.cboQuarterYear.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboQuarterYear.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cboQuarterYear.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.cboQuarterYear.Properties.DisplayFormat.FormatString = "yyyy"
        Me.cboQuarterYear.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.cboQuarterYear.Properties.EditFormat.FormatString = "yyyy"
        Me.cboQuarterYear.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.cboQuarterYear.Properties.Mask.EditMask = "yyyy"
        Me.cboQuarterYear.Properties.VistaCalendarInitialViewStyle = DevExpress.XtraEditors.VistaCalendarInitialViewStyle.YearsGroupView
        Me.cboQuarterYear.Properties.VistaCalendarViewStyle = DevExpress.XtraEditors.VistaCalendarViewStyle.YearsGroupView
        Me.cboQuarterYear.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.cboQuarterYear.Size = New System.Drawing.Size(70, 20)
        Me.cboQuarterYear.StyleController = Me.LayoutControl1
        Me.cboQuarterYear.TabIndex = 1
        '
        'cboQuarter
        '
        Me.cboQuarter.EditValue = "Q1"
        Me.cboQuarter.Location = New System.Drawing.Point(6, 220)
        Me.cboQuarter.Margin = New System.Windows.Forms.Padding(0)
        Me.cboQuarter.Name = "cboQuarter"
        Me.cboQuarter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboQuarter.Properties.Items.AddRange(New Object() {"Q1", "Q2", "Q3", "Q4"})
        Me.cboQuarter.Size = New System.Drawing.Size(50, 20)
        Me.cboQuarter.StyleController = Me.LayoutControl1
        Me.cboQuarter.TabIndex = 0
        '
        'lblFinancialYearEnd
        '
        Me.lblFinancialYearEnd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblFinancialYearEnd.Location = New System.Drawing.Point(66, 196)
        Me.lblFinancialYearEnd.Name = "lblFinancialYearEnd"
        Me.lblFinancialYearEnd.Size = New System.Drawing.Size(31, 13)
        Me.lblFinancialYearEnd.StyleController = Me.LayoutControl1
        Me.lblFinancialYearEnd.TabIndex = 1
        Me.lblFinancialYearEnd.Text = "/ 2010"
        '
        'cboFinancialYear
        '
        Me.cboFinancialYear.EditValue = Nothing
        Me.cboFinancialYear.Location = New System.Drawing.Point(6, 196)
        Me.cboFinancialYear.Margin = New System.Windows.Forms.Padding(0)
        Me.cboFinancialYear.Name = "cboFinancialYear"
        Me.cboFinancialYear.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboFinancialYear.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cboFinancialYear.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.cboFinancialYear.Properties.DisplayFormat.FormatString = "yyyy"
        Me.cboFinancialYear.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.cboFinancialYear.Properties.EditFormat.FormatString = "yyyy"
        Me.cboFinancialYear.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.cboFinancialYear.Properties.Mask.EditMask = "yyyy"
        Me.cboFinancialYear.Properties.VistaCalendarInitialViewStyle = DevExpress.XtraEditors.VistaCalendarInitialViewStyle.YearsGroupView
        Me.cboFinancialYear.Properties.VistaCalendarViewStyle = DevExpress.XtraEditors.VistaCalendarViewStyle.YearsGroupView
        Me.cboFinancialYear.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.cboFinancialYear.Size = New System.Drawing.Size(56, 20)
        Me.cboFinancialYear.StyleController = Me.LayoutControl1
        Me.cboFinancialYear.TabIndex = 0
        '
        'pnlCustomLayout
        '
        Me.pnlCustomLayout.ColumnCount = 2
        Me.pnlCustomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlCustomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlCustomLayout.Controls.Add(Me.LabelControl1, 0, 0)
        Me.pnlCustomLayout.Controls.Add(Me.LabelControl2, 1, 0)
        Me.pnlCustomLayout.Controls.Add(Me.dteStartDate, 0, 1)
        Me.pnlCustomLayout.Controls.Add(Me.dteEndDate, 1, 1)
        Me.pnlCustomLayout.Location = New System.Drawing.Point(6, 142)
        Me.pnlCustomLayout.MaximumSize = New System.Drawing.Size(0, 50)
        Me.pnlCustomLayout.MinimumSize = New System.Drawing.Size(0, 50)
        Me.pnlCustomLayout.Name = "pnlCustomLayout"
        Me.pnlCustomLayout.RowCount = 2
        Me.pnlCustomLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlCustomLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlCustomLayout.Size = New System.Drawing.Size(1221, 50)
        Me.pnlCustomLayout.TabIndex = 8
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(3, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Start Date:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(613, 3)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "End Date:"
        '
        'dteStartDate
        '
        Me.dteStartDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.dteStartDate.EditValue = Nothing
        Me.dteStartDate.Location = New System.Drawing.Point(3, 22)
        Me.dteStartDate.Name = "dteStartDate"
        Me.dteStartDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteStartDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteStartDate.Size = New System.Drawing.Size(604, 20)
        Me.dteStartDate.TabIndex = 2
        '
        'dteEndDate
        '
        Me.dteEndDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.dteEndDate.EditValue = Nothing
        Me.dteEndDate.Location = New System.Drawing.Point(613, 22)
        Me.dteEndDate.Name = "dteEndDate"
        Me.dteEndDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteEndDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteEndDate.Size = New System.Drawing.Size(605, 20)
        Me.dteEndDate.TabIndex = 3
        '
        'cboCalendarYear
        '
        Me.cboCalendarYear.EditValue = Nothing
        Me.cboCalendarYear.Location = New System.Drawing.Point(6, 94)
        Me.cboCalendarYear.Name = "cboCalendarYear"
        Me.cboCalendarYear.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboCalendarYear.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cboCalendarYear.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.cboCalendarYear.Properties.DisplayFormat.FormatString = "yyyy"
        Me.cboCalendarYear.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.cboCalendarYear.Properties.EditFormat.FormatString = "yyyy"
        Me.cboCalendarYear.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cboCalendarYear.Properties.Mask.EditMask = "yyyy"
        Me.cboCalendarYear.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboCalendarYear.Properties.VistaCalendarInitialViewStyle = DevExpress.XtraEditors.VistaCalendarInitialViewStyle.YearsGroupView
        Me.cboCalendarYear.Properties.VistaCalendarViewStyle = DevExpress.XtraEditors.VistaCalendarViewStyle.YearsGroupView
        Me.cboCalendarYear.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.cboCalendarYear.Size = New System.Drawing.Size(1221, 20)
        Me.cboCalendarYear.StyleController = Me.LayoutControl1
        Me.cboCalendarYear.TabIndex = 7
        '
        'cboMonth
        '
        Me.cboMonth.EditValue = Nothing
        Me.cboMonth.Location = New System.Drawing.Point(6, 70)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboMonth.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cboMonth.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.cboMonth.Properties.DisplayFormat.FormatString = "MMMM yyyy"
        Me.cboMonth.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cboMonth.Properties.EditFormat.FormatString = "M yy"
        Me.cboMonth.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cboMonth.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboMonth.Properties.VistaCalendarInitialViewStyle = DevExpress.XtraEditors.VistaCalendarInitialViewStyle.YearView
        Me.cboMonth.Properties.VistaCalendarViewStyle = CType((DevExpress.XtraEditors.VistaCalendarViewStyle.YearView Or DevExpress.XtraEditors.VistaCalendarViewStyle.YearsGroupView), DevExpress.XtraEditors.VistaCalendarViewStyle)
        Me.cboMonth.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.cboMonth.Size = New System.Drawing.Size(1221, 20)
        Me.cboMonth.StyleController = Me.LayoutControl1
        Me.cboMonth.TabIndex = 6
        '
        'cboDateFilter
        '
        Me.cboDateFilter.Location = New System.Drawing.Point(6, 46)
        Me.cboDateFilter.Name = "cboDateFilter"
        Me.cboDateFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboDateFilter.Size = New System.Drawing.Size(1221, 20)
        Me.cboDateFilter.StyleController = Me.LayoutControl1
        Me.cboDateFilter.TabIndex = 5
        '
        'luFilterDateBy
        '
        Me.luFilterDateBy.Location = New System.Drawing.Point(6, 22)
        Me.luFilterDateBy.Name = "luFilterDateBy"
        Me.luFilterDateBy.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luFilterDateBy.Properties.NullText = ""
        Me.luFilterDateBy.Properties.NullValuePrompt = "<select filter by>"
        Me.luFilterDateBy.Properties.NullValuePromptShowForEmptyValue = True
        Me.luFilterDateBy.Size = New System.Drawing.Size(1221, 20)
        Me.luFilterDateBy.StyleController = Me.LayoutControl1
        Me.luFilterDateBy.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciField, Me.lciPeriod, Me.lciMonth, Me.lciYear, Me.lciAge, Me.lciRange, Me.lcgFY, Me.lcgQtr})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1233, 676)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciField
        '
        Me.lciField.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciField.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciField.Control = Me.luFilterDateBy
        Me.lciField.Location = New System.Drawing.Point(0, 0)
        Me.lciField.Name = "lciField"
        Me.lciField.Size = New System.Drawing.Size(1225, 40)
        Me.lciField.Text = "Date:"
        Me.lciField.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciField.TextSize = New System.Drawing.Size(27, 13)
        '
        'lciPeriod
        '
        Me.lciPeriod.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciPeriod.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciPeriod.Control = Me.cboDateFilter
        Me.lciPeriod.Location = New System.Drawing.Point(0, 40)
        Me.lciPeriod.Name = "lciPeriod"
        Me.lciPeriod.Size = New System.Drawing.Size(1225, 24)
        Me.lciPeriod.Text = "Period:"
        Me.lciPeriod.TextSize = New System.Drawing.Size(0, 0)
        Me.lciPeriod.TextVisible = False
        '
        'lciMonth
        '
        Me.lciMonth.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciMonth.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciMonth.Control = Me.cboMonth
        Me.lciMonth.Location = New System.Drawing.Point(0, 64)
        Me.lciMonth.Name = "lciMonth"
        Me.lciMonth.Size = New System.Drawing.Size(1225, 24)
        Me.lciMonth.Text = "Month:"
        Me.lciMonth.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciMonth.TextSize = New System.Drawing.Size(0, 0)
        Me.lciMonth.TextVisible = False
        '
        'lciYear
        '
        Me.lciYear.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciYear.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciYear.Control = Me.cboCalendarYear
        Me.lciYear.Location = New System.Drawing.Point(0, 88)
        Me.lciYear.Name = "lciYear"
        Me.lciYear.Size = New System.Drawing.Size(1225, 24)
        Me.lciYear.Text = "Year:"
        Me.lciYear.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciYear.TextSize = New System.Drawing.Size(0, 0)
        Me.lciYear.TextVisible = False
        '
        'lciAge
        '
        Me.lciAge.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciAge.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciAge.Control = Me.txtAged
        Me.lciAge.Location = New System.Drawing.Point(0, 112)
        Me.lciAge.Name = "lciAge"
        Me.lciAge.Size = New System.Drawing.Size(1225, 24)
        Me.lciAge.Text = "Age:"
        Me.lciAge.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciAge.TextSize = New System.Drawing.Size(0, 0)
        Me.lciAge.TextVisible = False
        '
        'lciRange
        '
        Me.lciRange.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciRange.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lciRange.Control = Me.pnlCustomLayout
        Me.lciRange.Location = New System.Drawing.Point(0, 136)
        Me.lciRange.Name = "lciRange"
        Me.lciRange.Size = New System.Drawing.Size(1225, 54)
        Me.lciRange.Text = "Range:"
        Me.lciRange.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciRange.TextSize = New System.Drawing.Size(0, 0)
        Me.lciRange.TextVisible = False
        '
        'lcgFY
        '
        Me.lcgFY.GroupBordersVisible = False
        Me.lcgFY.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.lcgFY.LayoutMode = DevExpress.XtraLayout.Utils.LayoutMode.Flow
        Me.lcgFY.Location = New System.Drawing.Point(0, 190)
        Me.lcgFY.Name = "lcgFY"
        Me.lcgFY.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgFY.Size = New System.Drawing.Size(1225, 24)
        Me.lcgFY.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgFY.Text = "FY:"
        Me.lcgFY.TextLocation = DevExpress.Utils.Locations.Left
        Me.lcgFY.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.cboFinancialYear
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(60, 24)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.lblFinancialYearEnd
        Me.LayoutControlItem2.Location = New System.Drawing.Point(60, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(35, 17)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'lcgQtr
        '
        Me.lcgQtr.GroupBordersVisible = False
        Me.lcgQtr.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem4})
        Me.lcgQtr.LayoutMode = DevExpress.XtraLayout.Utils.LayoutMode.Flow
        Me.lcgQtr.Location = New System.Drawing.Point(0, 214)
        Me.lcgQtr.Name = "lcgQtr"
        Me.lcgQtr.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgQtr.Size = New System.Drawing.Size(1225, 454)
        Me.lcgQtr.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.lcgQtr.TextLocation = DevExpress.Utils.Locations.Left
        Me.lcgQtr.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.cboQuarter
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.cboQuarterYear
        Me.LayoutControlItem4.Location = New System.Drawing.Point(54, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(74, 24)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(74, 4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl4.TabIndex = 0
        Me.LabelControl4.Text = "LabelControl4"
        '
        'BelnorexFilterDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "BelnorexFilterDate"
        Me.Size = New System.Drawing.Size(1233, 676)
        CType(Me.txtAged.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.cboQuarterYear.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboQuarterYear.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboQuarter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFinancialYear.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFinancialYear.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCustomLayout.ResumeLayout(False)
        Me.pnlCustomLayout.PerformLayout()
        CType(Me.dteStartDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStartDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteEndDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteEndDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCalendarYear.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCalendarYear.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMonth.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMonth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDateFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luFilterDateBy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgFY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgQtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents luFilterDateBy As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents cboDateFilter As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cboCalendarYear As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cboMonth As DevExpress.XtraEditors.DateEdit
    Friend WithEvents pnlCustomLayout As TableLayoutPanel
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteStartDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dteEndDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cboFinancialYear As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblFinancialYearEnd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboQuarter As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cboQuarterYear As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtAged As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciField As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPeriod As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciMonth As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciYear As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciAge As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciRange As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgFY As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgQtr As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
End Class
