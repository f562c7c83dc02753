Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceAddGeneric
    Inherits Belnorex.xUi.BelnorexGridVendorServiceAddBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorServiceAddGeneric))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnSearch = New DevExpress.XtraEditors.SimpleButton()
        Me.txtBaseComm = New DevExpress.XtraEditors.TextEdit()
        Me.txtTitle = New DevExpress.XtraEditors.TextEdit()
        Me.chkObsolete = New DevExpress.XtraEditors.CheckEdit()
        Me.luData5 = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luData4 = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luData3 = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luData2 = New Belnorex.xUi.BelnorexLookupEdit()
        Me.luData1 = New Belnorex.xUi.BelnorexLookupEdit()
        Me.optOrderType = New DevExpress.XtraEditors.RadioGroup()
        Me.sluProduct = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtQuantity = New DevExpress.XtraEditors.TextEdit()
        Me.txtServiceNumber = New DevExpress.XtraEditors.TextEdit()
        Me.luFamily = New Belnorex.xUi.BelnorexLookupEdit()
        Me.txtOrderRef = New DevExpress.XtraEditors.TextEdit()
        Me.chkSubmitted = New DevExpress.XtraEditors.CheckEdit()
        Me.txtCommissionCode = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciQuantity = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciOrderReference = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSubmitted = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciServiceNumber = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tgMain = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.tabSearch = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciCommissionCode = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciBaseComm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSearch = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciTitle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tabSelect = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciFamily = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciData5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtSubmissionDate = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtBaseComm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luData1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optOrderType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluProduct.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServiceNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luFamily.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderRef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubmitted.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciOrderReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSubmitted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciServiceNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCommissionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciBaseComm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciData5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubmissionDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AutoSize = True
        Me.LayoutControl1.Controls.Add(Me.txtSubmissionDate)
        Me.LayoutControl1.Controls.Add(Me.btnSearch)
        Me.LayoutControl1.Controls.Add(Me.txtBaseComm)
        Me.LayoutControl1.Controls.Add(Me.txtTitle)
        Me.LayoutControl1.Controls.Add(Me.chkObsolete)
        Me.LayoutControl1.Controls.Add(Me.luData5)
        Me.LayoutControl1.Controls.Add(Me.luData4)
        Me.LayoutControl1.Controls.Add(Me.luData3)
        Me.LayoutControl1.Controls.Add(Me.luData2)
        Me.LayoutControl1.Controls.Add(Me.luData1)
        Me.LayoutControl1.Controls.Add(Me.optOrderType)
        Me.LayoutControl1.Controls.Add(Me.sluProduct)
        Me.LayoutControl1.Controls.Add(Me.txtQuantity)
        Me.LayoutControl1.Controls.Add(Me.txtServiceNumber)
        Me.LayoutControl1.Controls.Add(Me.luFamily)
        Me.LayoutControl1.Controls.Add(Me.txtOrderRef)
        Me.LayoutControl1.Controls.Add(Me.chkSubmitted)
        Me.LayoutControl1.Controls.Add(Me.txtCommissionCode)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(467, 396)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'btnSearch
        '
        Me.btnSearch.AutoWidthInLayoutControl = True
        Me.btnSearch.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnSearch.ImageOptions.ImageToTextIndent = 6
        Me.btnSearch.ImageOptions.SvgImage = CType(resources.GetObject("btnSearch.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnSearch.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnSearch.Location = New System.Drawing.Point(197, 145)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(72, 30)
        Me.btnSearch.StyleController = Me.LayoutControl1
        Me.btnSearch.TabIndex = 23
        Me.btnSearch.Text = "Search"
        '
        'txtBaseComm
        '
        Me.txtBaseComm.Location = New System.Drawing.Point(114, 121)
        Me.txtBaseComm.Name = "txtBaseComm"
        Me.txtBaseComm.Size = New System.Drawing.Size(329, 20)
        Me.txtBaseComm.StyleController = Me.LayoutControl1
        Me.txtBaseComm.TabIndex = 22
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(114, 73)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(329, 20)
        Me.txtTitle.StyleController = Me.LayoutControl1
        Me.txtTitle.TabIndex = 21
        '
        'chkObsolete
        '
        Me.chkObsolete.Location = New System.Drawing.Point(102, 253)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Properties.Caption = "Show Obsolete Products?"
        Me.chkObsolete.Size = New System.Drawing.Size(353, 19)
        Me.chkObsolete.StyleController = Me.LayoutControl1
        Me.chkObsolete.TabIndex = 19
        '
        'luData5
        '
        Me.luData5.Location = New System.Drawing.Point(114, 193)
        Me.luData5.Name = "luData5"
        Me.luData5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData5.Size = New System.Drawing.Size(329, 20)
        Me.luData5.StyleController = Me.LayoutControl1
        Me.luData5.TabIndex = 18
        '
        'luData4
        '
        Me.luData4.Location = New System.Drawing.Point(114, 169)
        Me.luData4.Name = "luData4"
        Me.luData4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData4.Size = New System.Drawing.Size(329, 20)
        Me.luData4.StyleController = Me.LayoutControl1
        Me.luData4.TabIndex = 17
        '
        'luData3
        '
        Me.luData3.Location = New System.Drawing.Point(114, 145)
        Me.luData3.Name = "luData3"
        Me.luData3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData3.Size = New System.Drawing.Size(329, 20)
        Me.luData3.StyleController = Me.LayoutControl1
        Me.luData3.TabIndex = 16
        '
        'luData2
        '
        Me.luData2.Location = New System.Drawing.Point(114, 121)
        Me.luData2.Name = "luData2"
        Me.luData2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData2.Size = New System.Drawing.Size(329, 20)
        Me.luData2.StyleController = Me.LayoutControl1
        Me.luData2.TabIndex = 15
        '
        'luData1
        '
        Me.luData1.Location = New System.Drawing.Point(114, 97)
        Me.luData1.Name = "luData1"
        Me.luData1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luData1.Size = New System.Drawing.Size(329, 20)
        Me.luData1.StyleController = Me.LayoutControl1
        Me.luData1.TabIndex = 14
        '
        'optOrderType
        '
        Me.optOrderType.AutoSizeInLayoutControl = True
        Me.optOrderType.Location = New System.Drawing.Point(102, 305)
        Me.optOrderType.Name = "optOrderType"
        Me.optOrderType.Properties.Columns = 1
        Me.optOrderType.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem("New", "New Service"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Recontract", "Transistion Service"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Recontract outside terms", "Transistion outside terms")})
        Me.optOrderType.Size = New System.Drawing.Size(353, 55)
        Me.optOrderType.StyleController = Me.LayoutControl1
        Me.optOrderType.TabIndex = 13
        '
        'sluProduct
        '
        Me.sluProduct.Location = New System.Drawing.Point(102, 229)
        Me.sluProduct.Name = "sluProduct"
        Me.sluProduct.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluProduct.Properties.NullText = ""
        Me.sluProduct.Properties.NullValuePrompt = "<select product>"
        Me.sluProduct.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.sluProduct.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth
        Me.sluProduct.Size = New System.Drawing.Size(353, 20)
        Me.sluProduct.StyleController = Me.LayoutControl1
        Me.sluProduct.TabIndex = 12
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(102, 276)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(50, 20)
        Me.txtQuantity.StyleController = Me.LayoutControl1
        Me.txtQuantity.TabIndex = 9
        '
        'txtServiceNumber
        '
        Me.txtServiceNumber.Location = New System.Drawing.Point(246, 276)
        Me.txtServiceNumber.MinimumSize = New System.Drawing.Size(200, 0)
        Me.txtServiceNumber.Name = "txtServiceNumber"
        Me.txtServiceNumber.Size = New System.Drawing.Size(209, 20)
        Me.txtServiceNumber.StyleController = Me.LayoutControl1
        Me.txtServiceNumber.TabIndex = 8
        '
        'luFamily
        '
        Me.luFamily.Location = New System.Drawing.Point(114, 73)
        Me.luFamily.MinimumSize = New System.Drawing.Size(320, 0)
        Me.luFamily.Name = "luFamily"
        Me.luFamily.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luFamily.Properties.NullText = ""
        Me.luFamily.Properties.NullValuePrompt = "<select product family>"
        Me.luFamily.Properties.NullValuePromptShowForEmptyValue = True
        Me.luFamily.Size = New System.Drawing.Size(329, 20)
        Me.luFamily.StyleController = Me.LayoutControl1
        Me.luFamily.TabIndex = 6
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(188, 364)
        Me.txtOrderRef.Name = "txtOrderRef"
        Me.txtOrderRef.Size = New System.Drawing.Size(267, 20)
        Me.txtOrderRef.StyleController = Me.LayoutControl1
        Me.txtOrderRef.TabIndex = 15
        '
        'chkSubmitted
        '
        Me.chkSubmitted.AutoSizeInLayoutControl = True
        Me.chkSubmitted.Location = New System.Drawing.Point(12, 364)
        Me.chkSubmitted.Name = "chkSubmitted"
        Me.chkSubmitted.Properties.Caption = "Is Submitted"
        Me.chkSubmitted.Size = New System.Drawing.Size(82, 19)
        Me.chkSubmitted.StyleController = Me.LayoutControl1
        Me.chkSubmitted.TabIndex = 16
        '
        'txtCommissionCode
        '
        Me.txtCommissionCode.Location = New System.Drawing.Point(114, 97)
        Me.txtCommissionCode.Name = "txtCommissionCode"
        Me.txtCommissionCode.Size = New System.Drawing.Size(329, 20)
        Me.txtCommissionCode.StyleController = Me.LayoutControl1
        Me.txtCommissionCode.TabIndex = 20
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciQuantity, Me.LayoutControlItem7, Me.LayoutControlItem4, Me.lciOrderReference, Me.lciSubmitted, Me.LayoutControlItem1, Me.lciServiceNumber, Me.tgMain, Me.LayoutControlItem2})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(467, 396)
        Me.Root.TextVisible = False
        '
        'lciQuantity
        '
        Me.lciQuantity.Control = Me.txtQuantity
        Me.lciQuantity.Location = New System.Drawing.Point(0, 264)
        Me.lciQuantity.MaxSize = New System.Drawing.Size(144, 24)
        Me.lciQuantity.MinSize = New System.Drawing.Size(144, 24)
        Me.lciQuantity.Name = "lciQuantity"
        Me.lciQuantity.Size = New System.Drawing.Size(144, 29)
        Me.lciQuantity.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciQuantity.Text = "Quantity:"
        Me.lciQuantity.TextSize = New System.Drawing.Size(87, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.sluProduct
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 217)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(447, 24)
        Me.LayoutControlItem7.Text = "Product:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(87, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.optOrderType
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 293)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(447, 59)
        Me.LayoutControlItem4.Text = "Order Type:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciOrderReference
        '
        Me.lciOrderReference.Control = Me.txtOrderRef
        Me.lciOrderReference.CustomizationFormText = "Order Ref #:"
        Me.lciOrderReference.Location = New System.Drawing.Point(86, 352)
        Me.lciOrderReference.Name = "lciOrderReference"
        Me.lciOrderReference.Size = New System.Drawing.Size(361, 24)
        Me.lciOrderReference.Text = "Order Ref #:"
        Me.lciOrderReference.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciSubmitted
        '
        Me.lciSubmitted.Control = Me.chkSubmitted
        Me.lciSubmitted.CustomizationFormText = "LayoutControlItem11"
        Me.lciSubmitted.Location = New System.Drawing.Point(0, 352)
        Me.lciSubmitted.Name = "lciSubmitted"
        Me.lciSubmitted.Size = New System.Drawing.Size(86, 24)
        Me.lciSubmitted.Text = "LayoutControlItem11"
        Me.lciSubmitted.TextSize = New System.Drawing.Size(0, 0)
        Me.lciSubmitted.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.chkObsolete
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 241)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(447, 23)
        Me.LayoutControlItem1.Text = " "
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciServiceNumber
        '
        Me.lciServiceNumber.AllowHtmlStringInCaption = True
        Me.lciServiceNumber.AppearanceItemCaption.Options.UseTextOptions = True
        Me.lciServiceNumber.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lciServiceNumber.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lciServiceNumber.Control = Me.txtServiceNumber
        Me.lciServiceNumber.CustomizationFormText = "Service Number"
        Me.lciServiceNumber.Location = New System.Drawing.Point(144, 264)
        Me.lciServiceNumber.Name = "lciServiceNumber"
        Me.lciServiceNumber.Size = New System.Drawing.Size(303, 29)
        Me.lciServiceNumber.Text = "Service Number:<br><size=-1><i>(if known)</i></size>"
        Me.lciServiceNumber.TextSize = New System.Drawing.Size(87, 25)
        '
        'tgMain
        '
        Me.tgMain.Location = New System.Drawing.Point(0, 24)
        Me.tgMain.Name = "tgMain"
        Me.tgMain.SelectedTabPage = Me.tabSearch
        Me.tgMain.Size = New System.Drawing.Size(447, 193)
        Me.tgMain.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tabSelect, Me.tabSearch})
        '
        'tabSearch
        '
        Me.tabSearch.CaptionImageOptions.SvgImage = CType(resources.GetObject("tabSearch.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.tabSearch.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabSearch.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciCommissionCode, Me.lciBaseComm, Me.lciSearch, Me.lciTitle})
        Me.tabSearch.Location = New System.Drawing.Point(0, 0)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.Size = New System.Drawing.Size(423, 144)
        Me.tabSearch.Text = "Search"
        '
        'lciCommissionCode
        '
        Me.lciCommissionCode.Control = Me.txtCommissionCode
        Me.lciCommissionCode.Location = New System.Drawing.Point(0, 24)
        Me.lciCommissionCode.Name = "lciCommissionCode"
        Me.lciCommissionCode.Size = New System.Drawing.Size(423, 24)
        Me.lciCommissionCode.Text = "Commission Code:"
        Me.lciCommissionCode.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciBaseComm
        '
        Me.lciBaseComm.Control = Me.txtBaseComm
        Me.lciBaseComm.Location = New System.Drawing.Point(0, 48)
        Me.lciBaseComm.Name = "lciBaseComm"
        Me.lciBaseComm.Size = New System.Drawing.Size(423, 24)
        Me.lciBaseComm.Text = "Base Comm:"
        Me.lciBaseComm.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciSearch
        '
        Me.lciSearch.Control = Me.btnSearch
        Me.lciSearch.ControlAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.lciSearch.Location = New System.Drawing.Point(0, 72)
        Me.lciSearch.Name = "lciSearch"
        Me.lciSearch.Size = New System.Drawing.Size(423, 72)
        Me.lciSearch.TextSize = New System.Drawing.Size(0, 0)
        Me.lciSearch.TextVisible = False
        '
        'lciTitle
        '
        Me.lciTitle.Control = Me.txtTitle
        Me.lciTitle.Location = New System.Drawing.Point(0, 0)
        Me.lciTitle.Name = "lciTitle"
        Me.lciTitle.Size = New System.Drawing.Size(423, 24)
        Me.lciTitle.Text = "Title:"
        Me.lciTitle.TextSize = New System.Drawing.Size(87, 13)
        '
        'tabSelect
        '
        Me.tabSelect.CaptionImageOptions.SvgImage = CType(resources.GetObject("tabSelect.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.tabSelect.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabSelect.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciFamily, Me.lciData2, Me.lciData1, Me.lciData3, Me.lciData4, Me.lciData5})
        Me.tabSelect.Location = New System.Drawing.Point(0, 0)
        Me.tabSelect.Name = "tabSelect"
        Me.tabSelect.Size = New System.Drawing.Size(423, 144)
        Me.tabSelect.Text = "Select"
        '
        'lciFamily
        '
        Me.lciFamily.Control = Me.luFamily
        Me.lciFamily.Location = New System.Drawing.Point(0, 0)
        Me.lciFamily.MinSize = New System.Drawing.Size(423, 24)
        Me.lciFamily.Name = "lciFamily"
        Me.lciFamily.Size = New System.Drawing.Size(423, 24)
        Me.lciFamily.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciFamily.Text = "Product Family:"
        Me.lciFamily.TextSize = New System.Drawing.Size(87, 13)
        '
        'lciData2
        '
        Me.lciData2.Control = Me.luData2
        Me.lciData2.Location = New System.Drawing.Point(0, 48)
        Me.lciData2.Name = "lciData2"
        Me.lciData2.Size = New System.Drawing.Size(423, 24)
        Me.lciData2.Text = "Data 2"
        Me.lciData2.TextSize = New System.Drawing.Size(87, 13)
        Me.lciData2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData1
        '
        Me.lciData1.Control = Me.luData1
        Me.lciData1.Location = New System.Drawing.Point(0, 24)
        Me.lciData1.Name = "lciData1"
        Me.lciData1.Size = New System.Drawing.Size(423, 24)
        Me.lciData1.Text = "Data 1"
        Me.lciData1.TextSize = New System.Drawing.Size(87, 13)
        Me.lciData1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData3
        '
        Me.lciData3.Control = Me.luData3
        Me.lciData3.Location = New System.Drawing.Point(0, 72)
        Me.lciData3.Name = "lciData3"
        Me.lciData3.Size = New System.Drawing.Size(423, 24)
        Me.lciData3.Text = "Data 3"
        Me.lciData3.TextSize = New System.Drawing.Size(87, 13)
        Me.lciData3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData4
        '
        Me.lciData4.Control = Me.luData4
        Me.lciData4.Location = New System.Drawing.Point(0, 96)
        Me.lciData4.Name = "lciData4"
        Me.lciData4.Size = New System.Drawing.Size(423, 24)
        Me.lciData4.Text = "Data 4"
        Me.lciData4.TextSize = New System.Drawing.Size(87, 13)
        Me.lciData4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciData5
        '
        Me.lciData5.Control = Me.luData5
        Me.lciData5.Location = New System.Drawing.Point(0, 120)
        Me.lciData5.Name = "lciData5"
        Me.lciData5.Size = New System.Drawing.Size(423, 24)
        Me.lciData5.Text = "Data 5"
        Me.lciData5.TextSize = New System.Drawing.Size(87, 13)
        Me.lciData5.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'txtSubmissionDate
        '
        Me.txtSubmissionDate.Location = New System.Drawing.Point(102, 12)
        Me.txtSubmissionDate.Name = "txtSubmissionDate"
        Me.txtSubmissionDate.Properties.DisplayFormat.FormatString = "dd/MMM/yy"
        Me.txtSubmissionDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.txtSubmissionDate.Properties.ReadOnly = True
        Me.txtSubmissionDate.Size = New System.Drawing.Size(353, 20)
        Me.txtSubmissionDate.StyleController = Me.LayoutControl1
        Me.txtSubmissionDate.TabIndex = 24
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtSubmissionDate
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(447, 24)
        Me.LayoutControlItem2.Text = "Effective Date:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(87, 13)
        '
        'BelnorexGridVendorServiceAddGeneric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "BelnorexGridVendorServiceAddGeneric"
        Me.Size = New System.Drawing.Size(467, 443)
        Me.Controls.SetChildIndex(Me.LayoutControl1, 0)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtBaseComm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luData1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optOrderType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluProduct.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServiceNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luFamily.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderRef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubmitted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciOrderReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSubmitted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciServiceNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCommissionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciBaseComm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFamily, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciData5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubmissionDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtQuantity As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtServiceNumber As DevExpress.XtraEditors.TextEdit
    Friend WithEvents luFamily As BelnorexLookupEdit
    Friend WithEvents lciServiceNumber As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciQuantity As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents sluProduct As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents optOrderType As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luData5 As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents luData4 As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents luData3 As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents luData2 As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents luData1 As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents txtOrderRef As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkSubmitted As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lciOrderReference As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSubmitted As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkObsolete As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtBaseComm As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCommissionCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents tgMain As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents tabSearch As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciCommissionCode As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciTitle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciBaseComm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSearch As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents tabSelect As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciFamily As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciData5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtSubmissionDate As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
End Class

End Namespace
