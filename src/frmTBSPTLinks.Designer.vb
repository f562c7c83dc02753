<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTBSPTLinks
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
        Dim WindowsUIButtonImageOptions1 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTBSPTLinks))
        Dim WindowsUIButtonImageOptions2 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.lstLinked = New DevExpress.XtraEditors.ListBoxControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnList = New DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.pageStart = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.pageSelect = New DevExpress.XtraWizard.WizardPage()
        Me.lstAvailable = New DevExpress.XtraEditors.ListBoxControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.pageComplete = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.lblSiteTradingName = New DevExpress.XtraEditors.LabelControl()
        Me.lblSite = New DevExpress.XtraEditors.LabelControl()
        Me.lblNewCustomer = New DevExpress.XtraEditors.LabelControl()
        Me.lblExistingCustomerTradingName = New DevExpress.XtraEditors.LabelControl()
        Me.lblExistingCustomer = New DevExpress.XtraEditors.LabelControl()
        Me.lblToolName = New DevExpress.XtraEditors.LabelControl()
        Me.lblTool = New DevExpress.XtraEditors.LabelControl()
        Me.lblBMSTradingName = New DevExpress.XtraEditors.LabelControl()
        Me.lblBMS = New DevExpress.XtraEditors.LabelControl()
        Me.pageOption = New DevExpress.XtraWizard.WizardPage()
        Me.chkShowInactive = New DevExpress.XtraEditors.CheckEdit()
        Me.gcClient = New DevExpress.XtraGrid.GridControl()
        Me.gvView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCustomerName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerInactive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rgrdvSite = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGoods = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rgrdvOrder = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.optSelect = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIsSite = New DevExpress.XtraEditors.CheckEdit()
        Me.optNew = New DevExpress.XtraEditors.CheckEdit()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.lstLinked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.pageStart.SuspendLayout()
        Me.pageSelect.SuspendLayout()
        CType(Me.lstAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageComplete.SuspendLayout()
        Me.pageOption.SuspendLayout()
        CType(Me.chkShowInactive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgrdvSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgrdvOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSelect.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsSite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optNew.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstLinked
        '
        Me.lstLinked.Location = New System.Drawing.Point(12, 28)
        Me.lstLinked.Name = "lstLinked"
        Me.lstLinked.Size = New System.Drawing.Size(488, 453)
        Me.lstLinked.StyleController = Me.LayoutControl1
        Me.lstLinked.TabIndex = 0
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.lstLinked)
        Me.LayoutControl1.Controls.Add(Me.btnList)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(2203, 471, 250, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(564, 533)
        Me.LayoutControl1.TabIndex = 3
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(473, 499)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(79, 22)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 4
        Me.SimpleButton1.Text = "OK"
        '
        'btnList
        '
        WindowsUIButtonImageOptions1.Image = CType(resources.GetObject("WindowsUIButtonImageOptions1.Image"), System.Drawing.Image)
        WindowsUIButtonImageOptions2.Image = CType(resources.GetObject("WindowsUIButtonImageOptions2.Image"), System.Drawing.Image)
        Me.btnList.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraBars.Docking2010.WindowsUIButton("Add", True, WindowsUIButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, Nothing, -1, False), New DevExpress.XtraBars.Docking2010.WindowsUIButton("Remove", True, WindowsUIButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, Nothing, -1, False)})
        Me.btnList.Location = New System.Drawing.Point(504, 12)
        Me.btnList.Name = "btnList"
        Me.btnList.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.btnList.Size = New System.Drawing.Size(48, 469)
        Me.btnList.TabIndex = 2
        Me.btnList.Text = "WindowsUIButtonPanel1"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.EmptySpaceItem1, Me.EmptySpaceItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(564, 533)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.lstLinked
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(492, 473)
        Me.LayoutControlItem1.Text = "Linked TBSPT Tools"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(91, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btnList
        Me.LayoutControlItem3.Location = New System.Drawing.Point(492, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(52, 473)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.SimpleButton1
        Me.LayoutControlItem4.Location = New System.Drawing.Point(461, 487)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(83, 26)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(83, 26)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(83, 26)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 473)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 14)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 14)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(544, 14)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 487)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(461, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'WizardControl1
        '
        Me.WizardControl1.Controls.Add(Me.pageStart)
        Me.WizardControl1.Controls.Add(Me.pageSelect)
        Me.WizardControl1.Controls.Add(Me.pageComplete)
        Me.WizardControl1.Controls.Add(Me.pageOption)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.pageStart, Me.pageSelect, Me.pageOption, Me.pageComplete})
        Me.WizardControl1.Size = New System.Drawing.Size(564, 533)
        Me.WizardControl1.Text = "Link BMS Client to TBSPT"
        Me.WizardControl1.UseCancelButton = False
        Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'pageStart
        '
        Me.pageStart.Controls.Add(Me.LabelControl1)
        Me.pageStart.IntroductionText = ""
        Me.pageStart.Name = "pageStart"
        Me.pageStart.Size = New System.Drawing.Size(504, 365)
        Me.pageStart.Text = "Before you start"
        '
        'LabelControl1
        '
        Me.LabelControl1.AllowHtmlString = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(504, 365)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = resources.GetString("LabelControl1.Text")
        '
        'pageSelect
        '
        Me.pageSelect.Controls.Add(Me.lstAvailable)
        Me.pageSelect.Controls.Add(Me.TextEdit1)
        Me.pageSelect.Controls.Add(Me.LabelControl2)
        Me.pageSelect.Name = "pageSelect"
        Me.pageSelect.Size = New System.Drawing.Size(504, 365)
        Me.pageSelect.Text = "Select TBSPT Tool to link to:"
        '
        'lstAvailable
        '
        Me.lstAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAvailable.Location = New System.Drawing.Point(0, 43)
        Me.lstAvailable.MultiColumn = True
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.Size = New System.Drawing.Size(504, 322)
        Me.lstAvailable.TabIndex = 1
        '
        'TextEdit1
        '
        Me.TextEdit1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextEdit1.Location = New System.Drawing.Point(0, 23)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.NullValuePrompt = "<filter tool list by typing here>"
        Me.TextEdit1.Properties.NullValuePromptShowForEmptyValue = True
        Me.TextEdit1.Size = New System.Drawing.Size(504, 20)
        Me.TextEdit1.TabIndex = 10
        '
        'LabelControl2
        '
        Me.LabelControl2.AllowHtmlString = True
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.LabelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl2.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.LabelControl2.Size = New System.Drawing.Size(504, 23)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = "Select the TBSPT you wish to link to, you can only select from Tools you have bee" & _
    "n given access to."
        '
        'pageComplete
        '
        Me.pageComplete.Controls.Add(Me.lblSiteTradingName)
        Me.pageComplete.Controls.Add(Me.lblSite)
        Me.pageComplete.Controls.Add(Me.lblNewCustomer)
        Me.pageComplete.Controls.Add(Me.lblExistingCustomerTradingName)
        Me.pageComplete.Controls.Add(Me.lblExistingCustomer)
        Me.pageComplete.Controls.Add(Me.lblToolName)
        Me.pageComplete.Controls.Add(Me.lblTool)
        Me.pageComplete.Controls.Add(Me.lblBMSTradingName)
        Me.pageComplete.Controls.Add(Me.lblBMS)
        Me.pageComplete.Name = "pageComplete"
        Me.pageComplete.Size = New System.Drawing.Size(504, 365)
        Me.pageComplete.Text = "Confirm action"
        '
        'lblSiteTradingName
        '
        Me.lblSiteTradingName.AllowHtmlString = True
        Me.lblSiteTradingName.Appearance.Options.UseTextOptions = True
        Me.lblSiteTradingName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblSiteTradingName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblSiteTradingName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSiteTradingName.Location = New System.Drawing.Point(0, 146)
        Me.lblSiteTradingName.Name = "lblSiteTradingName"
        Me.lblSiteTradingName.Padding = New System.Windows.Forms.Padding(30, 3, 0, 6)
        Me.lblSiteTradingName.Size = New System.Drawing.Size(504, 22)
        Me.lblSiteTradingName.TabIndex = 9
        Me.lblSiteTradingName.Text = "<tool>"
        Me.lblSiteTradingName.Visible = False
        '
        'lblSite
        '
        Me.lblSite.AllowHtmlString = True
        Me.lblSite.Appearance.Options.UseTextOptions = True
        Me.lblSite.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblSite.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSite.Location = New System.Drawing.Point(0, 130)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblSite.Size = New System.Drawing.Size(504, 16)
        Me.lblSite.TabIndex = 8
        Me.lblSite.Text = "as a site of the head Client of:"
        Me.lblSite.Visible = False
        '
        'lblNewCustomer
        '
        Me.lblNewCustomer.AllowHtmlString = True
        Me.lblNewCustomer.Appearance.Options.UseTextOptions = True
        Me.lblNewCustomer.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblNewCustomer.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblNewCustomer.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblNewCustomer.Location = New System.Drawing.Point(0, 114)
        Me.lblNewCustomer.Name = "lblNewCustomer"
        Me.lblNewCustomer.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblNewCustomer.Size = New System.Drawing.Size(504, 16)
        Me.lblNewCustomer.TabIndex = 7
        Me.lblNewCustomer.Text = "and create a new customer in the TBSPT."
        Me.lblNewCustomer.Visible = False
        '
        'lblExistingCustomerTradingName
        '
        Me.lblExistingCustomerTradingName.AllowHtmlString = True
        Me.lblExistingCustomerTradingName.Appearance.Options.UseTextOptions = True
        Me.lblExistingCustomerTradingName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblExistingCustomerTradingName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblExistingCustomerTradingName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblExistingCustomerTradingName.Location = New System.Drawing.Point(0, 92)
        Me.lblExistingCustomerTradingName.Name = "lblExistingCustomerTradingName"
        Me.lblExistingCustomerTradingName.Padding = New System.Windows.Forms.Padding(30, 3, 0, 6)
        Me.lblExistingCustomerTradingName.Size = New System.Drawing.Size(504, 22)
        Me.lblExistingCustomerTradingName.TabIndex = 5
        Me.lblExistingCustomerTradingName.Text = "<TBSPT Customer>"
        Me.lblExistingCustomerTradingName.Visible = False
        '
        'lblExistingCustomer
        '
        Me.lblExistingCustomer.AllowHtmlString = True
        Me.lblExistingCustomer.Appearance.Options.UseTextOptions = True
        Me.lblExistingCustomer.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblExistingCustomer.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblExistingCustomer.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblExistingCustomer.Location = New System.Drawing.Point(0, 76)
        Me.lblExistingCustomer.Name = "lblExistingCustomer"
        Me.lblExistingCustomer.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblExistingCustomer.Size = New System.Drawing.Size(504, 16)
        Me.lblExistingCustomer.TabIndex = 4
        Me.lblExistingCustomer.Text = "to the following TBSPT Customer:"
        Me.lblExistingCustomer.Visible = False
        '
        'lblToolName
        '
        Me.lblToolName.AllowHtmlString = True
        Me.lblToolName.Appearance.Options.UseTextOptions = True
        Me.lblToolName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblToolName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblToolName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblToolName.Location = New System.Drawing.Point(0, 54)
        Me.lblToolName.Name = "lblToolName"
        Me.lblToolName.Padding = New System.Windows.Forms.Padding(30, 3, 0, 6)
        Me.lblToolName.Size = New System.Drawing.Size(504, 22)
        Me.lblToolName.TabIndex = 3
        Me.lblToolName.Text = "<tool>"
        '
        'lblTool
        '
        Me.lblTool.AllowHtmlString = True
        Me.lblTool.Appearance.Options.UseTextOptions = True
        Me.lblTool.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblTool.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblTool.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTool.Location = New System.Drawing.Point(0, 38)
        Me.lblTool.Name = "lblTool"
        Me.lblTool.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblTool.Size = New System.Drawing.Size(504, 16)
        Me.lblTool.TabIndex = 2
        Me.lblTool.Text = "to the following TBSPT Tool:"
        '
        'lblBMSTradingName
        '
        Me.lblBMSTradingName.AllowHtmlString = True
        Me.lblBMSTradingName.Appearance.Options.UseTextOptions = True
        Me.lblBMSTradingName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblBMSTradingName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblBMSTradingName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBMSTradingName.Location = New System.Drawing.Point(0, 16)
        Me.lblBMSTradingName.Name = "lblBMSTradingName"
        Me.lblBMSTradingName.Padding = New System.Windows.Forms.Padding(30, 3, 0, 6)
        Me.lblBMSTradingName.Size = New System.Drawing.Size(504, 22)
        Me.lblBMSTradingName.TabIndex = 1
        Me.lblBMSTradingName.Text = "<BMS Trading Name>"
        '
        'lblBMS
        '
        Me.lblBMS.AllowHtmlString = True
        Me.lblBMS.Appearance.Options.UseTextOptions = True
        Me.lblBMS.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblBMS.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.DefaultDown
        Me.lblBMS.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBMS.Location = New System.Drawing.Point(0, 0)
        Me.lblBMS.Name = "lblBMS"
        Me.lblBMS.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblBMS.Size = New System.Drawing.Size(504, 16)
        Me.lblBMS.TabIndex = 0
        Me.lblBMS.Text = "BMS will link the BMS Client:"
        '
        'pageOption
        '
        Me.pageOption.Controls.Add(Me.chkShowInactive)
        Me.pageOption.Controls.Add(Me.gcClient)
        Me.pageOption.Controls.Add(Me.optSelect)
        Me.pageOption.Controls.Add(Me.chkIsSite)
        Me.pageOption.Controls.Add(Me.optNew)
        Me.pageOption.Name = "pageOption"
        Me.pageOption.Size = New System.Drawing.Size(504, 365)
        Me.pageOption.Text = "Select Customer"
        '
        'chkShowInactive
        '
        Me.chkShowInactive.Dock = System.Windows.Forms.DockStyle.None
        Me.chkShowInactive.Location = New System.Drawing.Point(253, 65)
        Me.chkShowInactive.Name = "chkShowInactive"
        Me.chkShowInactive.Properties.Caption = "Show Inactive Customers"
        Me.chkShowInactive.Size = New System.Drawing.Size(158, 19)
        Me.chkShowInactive.TabIndex = 4
        Me.chkShowInactive.Visible = False
        '
        'gcClient
        '
        Me.gcClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcClient.Location = New System.Drawing.Point(0, 90)
        Me.gcClient.MainView = Me.gvView
        Me.gcClient.Name = "gcClient"
        Me.gcClient.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.gcClient.Size = New System.Drawing.Size(504, 275)
        Me.gcClient.TabIndex = 2
        Me.gcClient.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvView, Me.rgrdvSite, Me.rgrdvOrder})
        Me.gcClient.Visible = False
        '
        'gvView
        '
        Me.gvView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCustomerName, Me.colCustomerInactive, Me.colAddress})
        Me.gvView.GridControl = Me.gcClient
        Me.gvView.Name = "gvView"
        Me.gvView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvView.OptionsBehavior.Editable = False
        Me.gvView.OptionsDetail.EnableMasterViewMode = False
        Me.gvView.OptionsDetail.ShowDetailTabs = False
        Me.gvView.OptionsFind.AlwaysVisible = True
        Me.gvView.OptionsFind.FindNullPrompt = "Enter customer to search ...."
        Me.gvView.OptionsFind.ShowClearButton = False
        Me.gvView.OptionsFind.ShowCloseButton = False
        Me.gvView.OptionsFind.ShowFindButton = False
        Me.gvView.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvView.OptionsView.ShowGroupPanel = False
        Me.gvView.OptionsView.ShowIndicator = False
        Me.gvView.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colCustomerName, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colCustomerName
        '
        Me.colCustomerName.Caption = "Customer"
        Me.colCustomerName.FieldName = "TradingName"
        Me.colCustomerName.Name = "colCustomerName"
        Me.colCustomerName.OptionsColumn.AllowEdit = False
        Me.colCustomerName.OptionsColumn.AllowShowHide = False
        Me.colCustomerName.OptionsColumn.ShowInCustomizationForm = False
        Me.colCustomerName.Visible = True
        Me.colCustomerName.VisibleIndex = 0
        '
        'colCustomerInactive
        '
        Me.colCustomerInactive.Caption = "GridColumn9"
        Me.colCustomerInactive.FieldName = "Archived"
        Me.colCustomerInactive.Name = "colCustomerInactive"
        Me.colCustomerInactive.OptionsColumn.AllowEdit = False
        Me.colCustomerInactive.OptionsColumn.AllowFocus = False
        Me.colCustomerInactive.OptionsColumn.AllowShowHide = False
        Me.colCustomerInactive.OptionsColumn.ShowInCustomizationForm = False
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "Select", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'rgrdvSite
        '
        Me.rgrdvSite.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn7, Me.GridColumn6, Me.colGoods})
        Me.rgrdvSite.GridControl = Me.gcClient
        Me.rgrdvSite.Name = "rgrdvSite"
        Me.rgrdvSite.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.rgrdvSite.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.rgrdvSite.OptionsDetail.EnableMasterViewMode = False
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
        'rgrdvOrder
        '
        Me.rgrdvOrder.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn8, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5})
        Me.rgrdvOrder.GridControl = Me.gcClient
        Me.rgrdvOrder.Name = "rgrdvOrder"
        Me.rgrdvOrder.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.rgrdvOrder.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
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
        'optSelect
        '
        Me.optSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.optSelect.Location = New System.Drawing.Point(0, 60)
        Me.optSelect.Name = "optSelect"
        Me.optSelect.Properties.AutoHeight = False
        Me.optSelect.Properties.Caption = "Select a pre-existing customer from TBSPT"
        Me.optSelect.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Inherited
        Me.optSelect.Properties.RadioGroupIndex = 1
        Me.optSelect.Size = New System.Drawing.Size(504, 30)
        Me.optSelect.TabIndex = 1
        Me.optSelect.TabStop = False
        '
        'chkIsSite
        '
        Me.chkIsSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkIsSite.Location = New System.Drawing.Point(0, 30)
        Me.chkIsSite.Name = "chkIsSite"
        Me.chkIsSite.Properties.AutoHeight = False
        Me.chkIsSite.Properties.Caption = "This is a Site, select Head BMS Client (TBSPT Customer)"
        Me.chkIsSite.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Inherited
        Me.chkIsSite.Properties.RadioGroupIndex = 1
        Me.chkIsSite.Size = New System.Drawing.Size(504, 30)
        Me.chkIsSite.TabIndex = 3
        Me.chkIsSite.TabStop = False
        '
        'optNew
        '
        Me.optNew.Dock = System.Windows.Forms.DockStyle.Top
        Me.optNew.EditValue = True
        Me.optNew.Location = New System.Drawing.Point(0, 0)
        Me.optNew.Name = "optNew"
        Me.optNew.Properties.AutoHeight = False
        Me.optNew.Properties.Caption = "Create a new TBSPT Customer"
        Me.optNew.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Inherited
        Me.optNew.Properties.RadioGroupIndex = 1
        Me.optNew.Size = New System.Drawing.Size(504, 30)
        Me.optNew.TabIndex = 0
        '
        'colAddress
        '
        Me.colAddress.Caption = "Address"
        Me.colAddress.FieldName = "BusinessAddress"
        Me.colAddress.Name = "colAddress"
        Me.colAddress.Visible = True
        Me.colAddress.VisibleIndex = 1
        '
        'frmTBSPTLinks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 533)
        Me.Controls.Add(Me.WizardControl1)
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmTBSPTLinks"
        Me.Text = "View TBSPT Links"
        CType(Me.lstLinked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.pageStart.ResumeLayout(False)
        Me.pageSelect.ResumeLayout(False)
        CType(Me.lstAvailable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageComplete.ResumeLayout(False)
        Me.pageOption.ResumeLayout(False)
        CType(Me.chkShowInactive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgrdvSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgrdvOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSelect.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsSite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optNew.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstLinked As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnList As DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents pageStart As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pageSelect As DevExpress.XtraWizard.WizardPage
    Friend WithEvents lstAvailable As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pageComplete As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents pageOption As DevExpress.XtraWizard.WizardPage
    Friend WithEvents optSelect As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents optNew As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents gcClient As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colCustomerName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents rgrdvSite As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGoods As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rgrdvOrder As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblNewCustomer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblExistingCustomerTradingName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblExistingCustomer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblToolName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTool As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBMSTradingName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBMS As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkIsSite As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblSiteTradingName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSite As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkShowInactive As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents colCustomerInactive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
End Class
