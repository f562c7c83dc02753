Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BelnorexGridVendorServiceAddMobility
    Inherits BelnorexGridVendorServiceAddBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridVendorServiceAddMobility))
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions3 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.lblDPC = New DevExpress.XtraEditors.LabelControl()
        Me.txtDeviceRRP = New DevExpress.XtraEditors.TextEdit()
        Me.txtDeviceCost = New DevExpress.XtraEditors.TextEdit()
        Me.lblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.chkSubmitted = New DevExpress.XtraEditors.CheckEdit()
        Me.txtOrderRef = New DevExpress.XtraEditors.TextEdit()
        Me.luARO = New BelnorexLookupEdit()
        Me.txtSerial = New DevExpress.XtraEditors.TextEdit()
        Me.luMRO = New BelnorexLookupEdit()
        Me.dteSubmitted = New DevExpress.XtraEditors.DateEdit()
        Me.txtServiceNumber = New DevExpress.XtraEditors.TextEdit()
        Me.optOrderType = New DevExpress.XtraEditors.RadioGroup()
        Me.sluPlan = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit2View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.sluDevice = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.luPlanFamily = New BelnorexLookupEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgPlan = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgMobileDevice = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDeviceCost = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDeviceRRP = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDPC = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgMRO = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtDeviceRRP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeviceCost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubmitted.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderRef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luARO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luMRO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteSubmitted.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteSubmitted.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServiceNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optOrderType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluPlan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit2View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluDevice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luPlanFamily.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMobileDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDeviceCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDeviceRRP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMRO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AutoSize = True
        Me.LayoutControl1.Controls.Add(Me.lblDPC)
        Me.LayoutControl1.Controls.Add(Me.txtDeviceRRP)
        Me.LayoutControl1.Controls.Add(Me.txtDeviceCost)
        Me.LayoutControl1.Controls.Add(Me.lblInfo)
        Me.LayoutControl1.Controls.Add(Me.chkSubmitted)
        Me.LayoutControl1.Controls.Add(Me.txtOrderRef)
        Me.LayoutControl1.Controls.Add(Me.luARO)
        Me.LayoutControl1.Controls.Add(Me.txtSerial)
        Me.LayoutControl1.Controls.Add(Me.luMRO)
        Me.LayoutControl1.Controls.Add(Me.dteSubmitted)
        Me.LayoutControl1.Controls.Add(Me.txtServiceNumber)
        Me.LayoutControl1.Controls.Add(Me.optOrderType)
        Me.LayoutControl1.Controls.Add(Me.sluPlan)
        Me.LayoutControl1.Controls.Add(Me.sluDevice)
        Me.LayoutControl1.Controls.Add(Me.luPlanFamily)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(425, 554)
        Me.LayoutControl1.TabIndex = 1
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'lblDPC
        '
        Me.lblDPC.AllowHtmlString = True
        Me.lblDPC.Location = New System.Drawing.Point(105, 396)
        Me.lblDPC.Name = "lblDPC"
        Me.lblDPC.Size = New System.Drawing.Size(246, 13)
        Me.lblDPC.StyleController = Me.LayoutControl1
        Me.lblDPC.TabIndex = 20
        Me.lblDPC.Text = "<b>Is Device Payment Contract</b> as no MRO added"
        '
        'txtDeviceRRP
        '
        Me.txtDeviceRRP.Location = New System.Drawing.Point(105, 348)
        Me.txtDeviceRRP.Name = "txtDeviceRRP"
        Me.txtDeviceRRP.Properties.DisplayFormat.FormatString = "c2"
        Me.txtDeviceRRP.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDeviceRRP.Properties.Mask.EditMask = "\d+(\.\d{1,2})?"
        Me.txtDeviceRRP.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtDeviceRRP.Properties.Mask.ShowPlaceHolders = False
        Me.txtDeviceRRP.Size = New System.Drawing.Size(296, 20)
        Me.txtDeviceRRP.StyleController = Me.LayoutControl1
        Me.txtDeviceRRP.TabIndex = 19
        '
        'txtDeviceCost
        '
        Me.txtDeviceCost.Location = New System.Drawing.Point(105, 372)
        Me.txtDeviceCost.Name = "txtDeviceCost"
        Me.txtDeviceCost.Properties.DisplayFormat.FormatString = "c2"
        Me.txtDeviceCost.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDeviceCost.Properties.Mask.BeepOnError = True
        Me.txtDeviceCost.Properties.Mask.EditMask = "\d+(\.\d{1,2})?"
        Me.txtDeviceCost.Properties.Mask.IgnoreMaskBlank = False
        Me.txtDeviceCost.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtDeviceCost.Properties.Mask.ShowPlaceHolders = False
        Me.txtDeviceCost.Size = New System.Drawing.Size(296, 20)
        Me.txtDeviceCost.StyleController = Me.LayoutControl1
        Me.txtDeviceCost.TabIndex = 18
        '
        'lblInfo
        '
        Me.lblInfo.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.lblInfo.ImageOptions.SvgImage = CType(resources.GetObject("lblInfo.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.lblInfo.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(288, 28)
        Me.lblInfo.StyleController = Me.LayoutControl1
        Me.lblInfo.TabIndex = 17
        Me.lblInfo.Text = "Mobile Plans are still being added to this new interface"
        '
        'chkSubmitted
        '
        Me.chkSubmitted.AutoSizeInLayoutControl = True
        Me.chkSubmitted.Location = New System.Drawing.Point(12, 522)
        Me.chkSubmitted.Name = "chkSubmitted"
        Me.chkSubmitted.Properties.Caption = "Is Submitted"
        Me.chkSubmitted.Size = New System.Drawing.Size(82, 19)
        Me.chkSubmitted.StyleController = Me.LayoutControl1
        Me.chkSubmitted.TabIndex = 16
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(179, 522)
        Me.txtOrderRef.Name = "txtOrderRef"
        Me.txtOrderRef.Size = New System.Drawing.Size(234, 20)
        Me.txtOrderRef.StyleController = Me.LayoutControl1
        Me.txtOrderRef.TabIndex = 15
        '
        'luARO
        '
        Me.luARO.Location = New System.Drawing.Point(105, 486)
        Me.luARO.Name = "luARO"
        Me.luARO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luARO.Size = New System.Drawing.Size(296, 20)
        Me.luARO.StyleController = Me.LayoutControl1
        Me.luARO.TabIndex = 14
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(105, 324)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(296, 20)
        Me.txtSerial.StyleController = Me.LayoutControl1
        Me.txtSerial.TabIndex = 13
        '
        'luMRO
        '
        Me.luMRO.Location = New System.Drawing.Point(105, 462)
        Me.luMRO.Name = "luMRO"
        Me.luMRO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luMRO.Size = New System.Drawing.Size(296, 20)
        Me.luMRO.StyleController = Me.LayoutControl1
        Me.luMRO.TabIndex = 12
        '
        'dteSubmitted
        '
        Me.dteSubmitted.EditValue = Nothing
        Me.dteSubmitted.Location = New System.Drawing.Point(93, 68)
        Me.dteSubmitted.Name = "dteSubmitted"
        Me.dteSubmitted.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteSubmitted.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteSubmitted.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteSubmitted.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Fluent
        Me.dteSubmitted.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteSubmitted.Size = New System.Drawing.Size(320, 20)
        Me.dteSubmitted.StyleController = Me.LayoutControl1
        Me.dteSubmitted.TabIndex = 11
        '
        'txtServiceNumber
        '
        Me.txtServiceNumber.Location = New System.Drawing.Point(93, 44)
        Me.txtServiceNumber.MinimumSize = New System.Drawing.Size(320, 0)
        Me.txtServiceNumber.Name = "txtServiceNumber"
        Me.txtServiceNumber.Properties.Mask.EditMask = "\d\d\d\d \d\d\d \d\d\d"
        Me.txtServiceNumber.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtServiceNumber.Properties.Mask.ShowPlaceHolders = False
        Me.txtServiceNumber.Size = New System.Drawing.Size(320, 20)
        Me.txtServiceNumber.StyleController = Me.LayoutControl1
        Me.txtServiceNumber.TabIndex = 10
        '
        'optOrderType
        '
        Me.optOrderType.AutoSizeInLayoutControl = True
        Me.optOrderType.Location = New System.Drawing.Point(105, 177)
        Me.optOrderType.Name = "optOrderType"
        Me.optOrderType.Properties.Columns = 1
        Me.optOrderType.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem("New", "New"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Recontract", "Transistion/Recontract"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Recontract outside terms", "Transistion/Recontract outside terms"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Casual", "Casual (Legacy plans only)")})
        Me.optOrderType.Size = New System.Drawing.Size(296, 70)
        Me.optOrderType.StyleController = Me.LayoutControl1
        Me.optOrderType.TabIndex = 9
        '
        'sluPlan
        '
        Me.sluPlan.Location = New System.Drawing.Point(105, 153)
        Me.sluPlan.Name = "sluPlan"
        Me.sluPlan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluPlan.Properties.PopupView = Me.SearchLookUpEdit2View
        Me.sluPlan.Size = New System.Drawing.Size(296, 20)
        Me.sluPlan.StyleController = Me.LayoutControl1
        Me.sluPlan.TabIndex = 8
        '
        'SearchLookUpEdit2View
        '
        Me.SearchLookUpEdit2View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit2View.Name = "SearchLookUpEdit2View"
        Me.SearchLookUpEdit2View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit2View.OptionsView.ShowGroupPanel = False
        '
        'sluDevice
        '
        Me.sluDevice.Location = New System.Drawing.Point(105, 300)
        Me.sluDevice.Name = "sluDevice"
        Me.sluDevice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluDevice.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.sluDevice.Size = New System.Drawing.Size(296, 20)
        Me.sluDevice.StyleController = Me.LayoutControl1
        Me.sluDevice.TabIndex = 7
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'luPlanFamily
        '
        Me.luPlanFamily.Location = New System.Drawing.Point(105, 129)
        Me.luPlanFamily.Name = "luPlanFamily"
        Me.luPlanFamily.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luPlanFamily.Size = New System.Drawing.Size(296, 20)
        Me.luPlanFamily.StyleController = Me.LayoutControl1
        Me.luPlanFamily.TabIndex = 6
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.lcgPlan, Me.lcgMobileDevice, Me.lcgMRO, Me.LayoutControlItem7, Me.LayoutControlItem8})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(425, 554)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.txtOrderRef
        Me.LayoutControlItem10.Location = New System.Drawing.Point(86, 510)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(319, 24)
        Me.LayoutControlItem10.Text = "Order Ref #:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.chkSubmitted
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 510)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(86, 24)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.lblInfo
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(405, 32)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'lcgPlan
        '
        ButtonImageOptions1.SvgImage = CType(resources.GetObject("ButtonImageOptions1.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lcgPlan.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Add", True, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.lcgPlan.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem5, Me.LayoutControlItem6})
        Me.lcgPlan.Location = New System.Drawing.Point(0, 80)
        Me.lcgPlan.Name = "lcgPlan"
        Me.lcgPlan.Size = New System.Drawing.Size(405, 171)
        Me.lcgPlan.Text = "Mobile Plan"
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.luPlanFamily
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(381, 24)
        Me.LayoutControlItem3.Text = "Plan Family:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.sluPlan
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(381, 24)
        Me.LayoutControlItem5.Text = "Plan:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.optOrderType
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(381, 74)
        Me.LayoutControlItem6.Text = "Order Type:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(78, 13)
        '
        'lcgMobileDevice
        '
        ButtonImageOptions2.SvgImage = CType(resources.GetObject("ButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lcgMobileDevice.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Add", True, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.lcgMobileDevice.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.lcgMobileDevice.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem2, Me.lciDeviceCost, Me.lciDeviceRRP, Me.lciDPC})
        Me.lcgMobileDevice.Location = New System.Drawing.Point(0, 251)
        Me.lcgMobileDevice.Name = "lcgMobileDevice"
        Me.lcgMobileDevice.Size = New System.Drawing.Size(405, 162)
        Me.lcgMobileDevice.Text = "Mobile Device"
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.sluDevice
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(381, 24)
        Me.LayoutControlItem4.Text = "Device:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtSerial
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(381, 24)
        Me.LayoutControlItem2.Text = "IMEI/Serial #:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(78, 13)
        '
        'lciDeviceCost
        '
        Me.lciDeviceCost.Control = Me.txtDeviceCost
        Me.lciDeviceCost.Location = New System.Drawing.Point(0, 72)
        Me.lciDeviceCost.Name = "lciDeviceCost"
        Me.lciDeviceCost.Size = New System.Drawing.Size(381, 24)
        Me.lciDeviceCost.Text = "Device Cost:"
        Me.lciDeviceCost.TextSize = New System.Drawing.Size(78, 13)
        '
        'lciDeviceRRP
        '
        Me.lciDeviceRRP.Control = Me.txtDeviceRRP
        Me.lciDeviceRRP.Location = New System.Drawing.Point(0, 48)
        Me.lciDeviceRRP.Name = "lciDeviceRRP"
        Me.lciDeviceRRP.Size = New System.Drawing.Size(381, 24)
        Me.lciDeviceRRP.Text = "RRP:"
        Me.lciDeviceRRP.TextSize = New System.Drawing.Size(78, 13)
        '
        'lciDPC
        '
        Me.lciDPC.Control = Me.lblDPC
        Me.lciDPC.Location = New System.Drawing.Point(0, 96)
        Me.lciDPC.Name = "lciDPC"
        Me.lciDPC.Size = New System.Drawing.Size(381, 17)
        Me.lciDPC.Text = " "
        Me.lciDPC.TextSize = New System.Drawing.Size(78, 13)
        '
        'lcgMRO
        '
        ButtonImageOptions3.SvgImage = CType(resources.GetObject("ButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lcgMRO.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Add", True, ButtonImageOptions3, DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.lcgMRO.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem9})
        Me.lcgMRO.Location = New System.Drawing.Point(0, 413)
        Me.lcgMRO.Name = "lcgMRO"
        Me.lcgMRO.Size = New System.Drawing.Size(405, 97)
        Me.lcgMRO.Text = "MRO/ARO"
        Me.lcgMRO.TextLocation = DevExpress.Utils.Locations.[Default]
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.luMRO
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(381, 24)
        Me.LayoutControlItem1.Text = "MRO:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.luARO
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(381, 24)
        Me.LayoutControlItem9.Text = "ARO:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtServiceNumber
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 32)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(405, 24)
        Me.LayoutControlItem7.Text = "Mobile Number:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.dteSubmitted
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 56)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(405, 24)
        Me.LayoutControlItem8.Text = "Date Submitted:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(78, 13)
        '
        'BelnorexGridVendorServiceAddMobility
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "BelnorexGridVendorServiceAddMobility"
        Me.Size = New System.Drawing.Size(425, 601)
        Me.Controls.SetChildIndex(Me.LayoutControl1, 0)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtDeviceRRP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeviceCost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubmitted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderRef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luARO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSerial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luMRO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteSubmitted.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteSubmitted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServiceNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optOrderType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluPlan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit2View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluDevice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luPlanFamily.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMobileDevice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDeviceCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDeviceRRP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMRO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lblInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkSubmitted As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtOrderRef As DevExpress.XtraEditors.TextEdit
    Friend WithEvents luARO As BelnorexLookupEdit
    Friend WithEvents txtSerial As DevExpress.XtraEditors.TextEdit
    Friend WithEvents luMRO As BelnorexLookupEdit
    Friend WithEvents dteSubmitted As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtServiceNumber As DevExpress.XtraEditors.TextEdit
    Friend WithEvents optOrderType As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents sluPlan As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit2View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sluDevice As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents luPlanFamily As BelnorexLookupEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgPlan As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgMobileDevice As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgMRO As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtDeviceRRP As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtDeviceCost As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciDeviceCost As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDeviceRRP As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lblDPC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lciDPC As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
