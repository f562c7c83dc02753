<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class BelnorexSaleCommissionSimpleEdit
    Inherits System.Windows.Forms.UserControl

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
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.txtComment = New DevExpress.XtraEditors.TextEdit()
        Me.chkIsManualCommission = New DevExpress.XtraEditors.CheckEdit()
        Me.txtHeldReason = New DevExpress.XtraEditors.TextEdit()
        Me.txtHeldOn = New DevExpress.XtraEditors.TextEdit()
        Me.txtHeldBy = New DevExpress.XtraEditors.TextEdit()
        Me.txtRCTI = New DevExpress.XtraEditors.TextEdit()
        Me.txtPaymentRun = New DevExpress.XtraEditors.TextEdit()
        Me.chkIsProcessed = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMultiplierLocked = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIsHeld = New DevExpress.XtraEditors.CheckEdit()
        Me.txtAmountPaid = New DevExpress.XtraEditors.TextEdit()
        Me.dtePaid = New DevExpress.XtraEditors.DateEdit()
        Me.dteExpected = New DevExpress.XtraEditors.DateEdit()
        Me.txtDealerPercent = New DevExpress.XtraEditors.TextEdit()
        Me.txtAmountExpected = New DevExpress.XtraEditors.TextEdit()
        Me.txtMultiplier = New DevExpress.XtraEditors.TextEdit()
        Me.txtAssignedSalePerson = New DevExpress.XtraEditors.TextEdit()
        Me.txtAssignedDealer = New DevExpress.XtraEditors.TextEdit()
        Me.txtQuantity = New DevExpress.XtraEditors.TextEdit()
        Me.txtBaseSaleCommission = New DevExpress.XtraEditors.TextEdit()
        Me.txtSite = New DevExpress.XtraEditors.TextEdit()
        Me.txtProduct = New DevExpress.XtraEditors.TextEdit()
        Me.luCommissionType = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup11 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.txtTitle = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.lciDateExpected = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDatePaid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPaidAmount = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDealerPercent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciQuantity = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.SimpleLabelItem2 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem3 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.lciMultiplier = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem4 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.lciAmountExpected = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciSite = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lctProduct = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDealerSalePerson = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciIsHeld = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCommissionType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciPaymentRun = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciRCTI = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciHeldBy = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciHeldOn = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciHeldReason = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciComment = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDealer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.errProvider = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider()
        Me.luDealer = New Belnorex.xUi.BelnorexLookupEdit()
        Me.lciDealerEdit = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsManualCommission.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeldReason.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeldOn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeldBy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRCTI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaymentRun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsProcessed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMultiplierLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsHeld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountPaid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtePaid.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtePaid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteExpected.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteExpected.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDealerPercent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountExpected.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMultiplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAssignedSalePerson.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAssignedDealer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBaseSaleCommission.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProduct.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luCommissionType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDateExpected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDatePaid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPaidAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDealerPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciAmountExpected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lctProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDealerSalePerson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciIsHeld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCommissionType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPaymentRun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciRCTI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciHeldBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciHeldOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciHeldReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDealer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luDealer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDealerEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.luDealer)
        Me.LayoutControl2.Controls.Add(Me.txtComment)
        Me.LayoutControl2.Controls.Add(Me.chkIsManualCommission)
        Me.LayoutControl2.Controls.Add(Me.txtHeldReason)
        Me.LayoutControl2.Controls.Add(Me.txtHeldOn)
        Me.LayoutControl2.Controls.Add(Me.txtHeldBy)
        Me.LayoutControl2.Controls.Add(Me.txtRCTI)
        Me.LayoutControl2.Controls.Add(Me.txtPaymentRun)
        Me.LayoutControl2.Controls.Add(Me.chkIsProcessed)
        Me.LayoutControl2.Controls.Add(Me.chkMultiplierLocked)
        Me.LayoutControl2.Controls.Add(Me.chkIsHeld)
        Me.LayoutControl2.Controls.Add(Me.txtAmountPaid)
        Me.LayoutControl2.Controls.Add(Me.dtePaid)
        Me.LayoutControl2.Controls.Add(Me.dteExpected)
        Me.LayoutControl2.Controls.Add(Me.txtDealerPercent)
        Me.LayoutControl2.Controls.Add(Me.txtAmountExpected)
        Me.LayoutControl2.Controls.Add(Me.txtMultiplier)
        Me.LayoutControl2.Controls.Add(Me.txtAssignedSalePerson)
        Me.LayoutControl2.Controls.Add(Me.txtAssignedDealer)
        Me.LayoutControl2.Controls.Add(Me.txtQuantity)
        Me.LayoutControl2.Controls.Add(Me.txtBaseSaleCommission)
        Me.LayoutControl2.Controls.Add(Me.txtSite)
        Me.LayoutControl2.Controls.Add(Me.txtProduct)
        Me.LayoutControl2.Controls.Add(Me.luCommissionType)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup11
        Me.LayoutControl2.Size = New System.Drawing.Size(498, 602)
        Me.LayoutControl2.TabIndex = 1
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(94, 147)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Properties.MaxLength = 255
        Me.txtComment.Size = New System.Drawing.Size(399, 20)
        Me.txtComment.StyleController = Me.LayoutControl2
        Me.txtComment.TabIndex = 26
        '
        'chkIsManualCommission
        '
        Me.chkIsManualCommission.AutoSizeInLayoutControl = True
        Me.chkIsManualCommission.Location = New System.Drawing.Point(374, 27)
        Me.chkIsManualCommission.Name = "chkIsManualCommission"
        Me.chkIsManualCommission.Properties.Caption = "Manual Commission?"
        Me.chkIsManualCommission.Size = New System.Drawing.Size(119, 19)
        Me.chkIsManualCommission.StyleController = Me.LayoutControl2
        Me.chkIsManualCommission.TabIndex = 25
        '
        'txtHeldReason
        '
        Me.txtHeldReason.Location = New System.Drawing.Point(94, 259)
        Me.txtHeldReason.Name = "txtHeldReason"
        Me.txtHeldReason.Size = New System.Drawing.Size(132, 20)
        Me.txtHeldReason.StyleController = Me.LayoutControl2
        Me.txtHeldReason.TabIndex = 24
        '
        'txtHeldOn
        '
        Me.txtHeldOn.Location = New System.Drawing.Point(94, 307)
        Me.txtHeldOn.Name = "txtHeldOn"
        Me.txtHeldOn.Properties.DisplayFormat.FormatString = "ddd dd-MMM-yy HH:mm"
        Me.txtHeldOn.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.txtHeldOn.Size = New System.Drawing.Size(132, 20)
        Me.txtHeldOn.StyleController = Me.LayoutControl2
        Me.txtHeldOn.TabIndex = 23
        '
        'txtHeldBy
        '
        Me.txtHeldBy.Location = New System.Drawing.Point(94, 283)
        Me.txtHeldBy.Name = "txtHeldBy"
        Me.txtHeldBy.Size = New System.Drawing.Size(132, 20)
        Me.txtHeldBy.StyleController = Me.LayoutControl2
        Me.txtHeldBy.TabIndex = 22
        '
        'txtRCTI
        '
        Me.txtRCTI.Location = New System.Drawing.Point(366, 355)
        Me.txtRCTI.Name = "txtRCTI"
        Me.txtRCTI.Size = New System.Drawing.Size(127, 20)
        Me.txtRCTI.StyleController = Me.LayoutControl2
        Me.txtRCTI.TabIndex = 21
        '
        'txtPaymentRun
        '
        Me.txtPaymentRun.Location = New System.Drawing.Point(366, 331)
        Me.txtPaymentRun.Name = "txtPaymentRun"
        Me.txtPaymentRun.Size = New System.Drawing.Size(127, 20)
        Me.txtPaymentRun.StyleController = Me.LayoutControl2
        Me.txtPaymentRun.TabIndex = 20
        '
        'chkIsProcessed
        '
        Me.chkIsProcessed.Location = New System.Drawing.Point(277, 260)
        Me.chkIsProcessed.Name = "chkIsProcessed"
        Me.chkIsProcessed.Properties.Caption = "Is Processed"
        Me.chkIsProcessed.Size = New System.Drawing.Size(216, 19)
        Me.chkIsProcessed.StyleController = Me.LayoutControl2
        Me.chkIsProcessed.TabIndex = 18
        '
        'chkMultiplierLocked
        '
        Me.chkMultiplierLocked.Location = New System.Drawing.Point(330, 213)
        Me.chkMultiplierLocked.Name = "chkMultiplierLocked"
        Me.chkMultiplierLocked.Properties.Caption = "Locked?"
        Me.chkMultiplierLocked.Size = New System.Drawing.Size(60, 19)
        Me.chkMultiplierLocked.StyleController = Me.LayoutControl2
        Me.chkMultiplierLocked.TabIndex = 17
        Me.chkMultiplierLocked.ToolTip = "When checked this will stop linking the multiplier to the general multiplier in t" &
    "he Vendor Service"
        '
        'chkIsHeld
        '
        Me.chkIsHeld.Location = New System.Drawing.Point(5, 236)
        Me.chkIsHeld.Name = "chkIsHeld"
        Me.chkIsHeld.Properties.Caption = "Held?"
        Me.chkIsHeld.Size = New System.Drawing.Size(221, 19)
        Me.chkIsHeld.StyleController = Me.LayoutControl2
        Me.chkIsHeld.TabIndex = 16
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Location = New System.Drawing.Point(366, 307)
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(127, 20)
        Me.txtAmountPaid.StyleController = Me.LayoutControl2
        Me.txtAmountPaid.TabIndex = 15
        '
        'dtePaid
        '
        Me.dtePaid.EditValue = Nothing
        Me.dtePaid.Location = New System.Drawing.Point(366, 283)
        Me.dtePaid.Name = "dtePaid"
        Me.dtePaid.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.dtePaid.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.dtePaid.Size = New System.Drawing.Size(127, 20)
        Me.dtePaid.StyleController = Me.LayoutControl2
        Me.dtePaid.TabIndex = 14
        '
        'dteExpected
        '
        Me.dteExpected.EditValue = Nothing
        Me.dteExpected.Location = New System.Drawing.Point(366, 236)
        Me.dteExpected.Name = "dteExpected"
        Me.dteExpected.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.dteExpected.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.dteExpected.Size = New System.Drawing.Size(127, 20)
        Me.dteExpected.StyleController = Me.LayoutControl2
        Me.dteExpected.TabIndex = 13
        '
        'txtDealerPercent
        '
        Me.txtDealerPercent.Location = New System.Drawing.Point(75, 189)
        Me.txtDealerPercent.Name = "txtDealerPercent"
        Me.txtDealerPercent.Properties.DisplayFormat.FormatString = "p1"
        Me.txtDealerPercent.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDealerPercent.Properties.ReadOnly = True
        Me.txtDealerPercent.Size = New System.Drawing.Size(50, 20)
        Me.txtDealerPercent.StyleController = Me.LayoutControl2
        Me.txtDealerPercent.TabIndex = 12
        '
        'txtAmountExpected
        '
        Me.txtAmountExpected.Location = New System.Drawing.Point(404, 189)
        Me.txtAmountExpected.Name = "txtAmountExpected"
        Me.txtAmountExpected.Properties.DisplayFormat.FormatString = "c2"
        Me.txtAmountExpected.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtAmountExpected.Properties.ReadOnly = True
        Me.txtAmountExpected.Size = New System.Drawing.Size(89, 20)
        Me.txtAmountExpected.StyleController = Me.LayoutControl2
        Me.txtAmountExpected.TabIndex = 11
        '
        'txtMultiplier
        '
        Me.txtMultiplier.Location = New System.Drawing.Point(330, 189)
        Me.txtMultiplier.Name = "txtMultiplier"
        Me.txtMultiplier.Properties.DisplayFormat.FormatString = "n2"
        Me.txtMultiplier.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMultiplier.Properties.Mask.EditMask = "n2"
        Me.txtMultiplier.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtMultiplier.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtMultiplier.Size = New System.Drawing.Size(60, 20)
        Me.txtMultiplier.StyleController = Me.LayoutControl2
        Me.txtMultiplier.TabIndex = 10
        '
        'txtAssignedSalePerson
        '
        Me.txtAssignedSalePerson.Location = New System.Drawing.Point(348, 51)
        Me.txtAssignedSalePerson.Name = "txtAssignedSalePerson"
        Me.txtAssignedSalePerson.Properties.ReadOnly = True
        Me.txtAssignedSalePerson.Size = New System.Drawing.Size(145, 20)
        Me.txtAssignedSalePerson.StyleController = Me.LayoutControl2
        Me.txtAssignedSalePerson.TabIndex = 9
        '
        'txtAssignedDealer
        '
        Me.txtAssignedDealer.Location = New System.Drawing.Point(94, 51)
        Me.txtAssignedDealer.Name = "txtAssignedDealer"
        Me.txtAssignedDealer.Properties.ReadOnly = True
        Me.txtAssignedDealer.Size = New System.Drawing.Size(161, 20)
        Me.txtAssignedDealer.StyleController = Me.LayoutControl2
        Me.txtAssignedDealer.TabIndex = 8
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(139, 189)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Properties.DisplayFormat.FormatString = "n2"
        Me.txtQuantity.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtQuantity.Properties.ReadOnly = True
        Me.txtQuantity.Size = New System.Drawing.Size(50, 20)
        Me.txtQuantity.StyleController = Me.LayoutControl2
        Me.txtQuantity.TabIndex = 7
        '
        'txtBaseSaleCommission
        '
        Me.txtBaseSaleCommission.Location = New System.Drawing.Point(203, 189)
        Me.txtBaseSaleCommission.Name = "txtBaseSaleCommission"
        Me.txtBaseSaleCommission.Properties.DisplayFormat.FormatString = "c2"
        Me.txtBaseSaleCommission.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtBaseSaleCommission.Properties.ReadOnly = True
        Me.txtBaseSaleCommission.Size = New System.Drawing.Size(113, 20)
        Me.txtBaseSaleCommission.StyleController = Me.LayoutControl2
        Me.txtBaseSaleCommission.TabIndex = 6
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(94, 123)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Properties.ReadOnly = True
        Me.txtSite.Size = New System.Drawing.Size(399, 20)
        Me.txtSite.StyleController = Me.LayoutControl2
        Me.txtSite.TabIndex = 5
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(94, 99)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Properties.ReadOnly = True
        Me.txtProduct.Size = New System.Drawing.Size(399, 20)
        Me.txtProduct.StyleController = Me.LayoutControl2
        Me.txtProduct.TabIndex = 4
        '
        'luCommissionType
        '
        Me.luCommissionType.Location = New System.Drawing.Point(94, 27)
        Me.luCommissionType.Name = "luCommissionType"
        Me.luCommissionType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.luCommissionType.Properties.ImmediatePopup = True
        Me.luCommissionType.Properties.NullText = ""
        Me.luCommissionType.Properties.PopupSizeable = False
        Me.luCommissionType.Properties.ReadOnly = True
        Me.luCommissionType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.luCommissionType.Size = New System.Drawing.Size(276, 20)
        Me.luCommissionType.StyleController = Me.LayoutControl2
        Me.luCommissionType.TabIndex = 19
        '
        'LayoutControlGroup11
        '
        Me.LayoutControlGroup11.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup11.GroupBordersVisible = False
        Me.LayoutControlGroup11.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.txtTitle, Me.lciDateExpected, Me.lciDatePaid, Me.lciPaidAmount, Me.lciDealerPercent, Me.lciQuantity, Me.SimpleLabelItem1, Me.SimpleLabelItem2, Me.LayoutControlItem1, Me.SimpleLabelItem3, Me.lciMultiplier, Me.SimpleLabelItem4, Me.lciAmountExpected, Me.lciSite, Me.lctProduct, Me.lciDealerSalePerson, Me.lciIsHeld, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.lciCommissionType, Me.lciPaymentRun, Me.lciRCTI, Me.lciHeldBy, Me.lciHeldOn, Me.lciHeldReason, Me.LayoutControlItem3, Me.EmptySpaceItem2, Me.LayoutControlItem4, Me.lciComment, Me.lciDealer, Me.lciDealerEdit})
        Me.LayoutControlGroup11.Name = "Root"
        Me.LayoutControlGroup11.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup11.Size = New System.Drawing.Size(498, 602)
        Me.LayoutControlGroup11.TextVisible = False
        '
        'txtTitle
        '
        Me.txtTitle.AllowHotTrack = False
        Me.txtTitle.AppearanceItemCaption.FontSizeDelta = 3
        Me.txtTitle.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.txtTitle.AppearanceItemCaption.Options.UseFont = True
        Me.txtTitle.Location = New System.Drawing.Point(0, 0)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(492, 22)
        Me.txtTitle.Text = "Sale Commission Details"
        Me.txtTitle.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.txtTitle.TextSize = New System.Drawing.Size(183, 18)
        '
        'lciDateExpected
        '
        Me.lciDateExpected.Control = Me.dteExpected
        Me.lciDateExpected.Location = New System.Drawing.Point(272, 231)
        Me.lciDateExpected.Name = "lciDateExpected"
        Me.lciDateExpected.Size = New System.Drawing.Size(220, 24)
        Me.lciDateExpected.Text = "Date Expected:"
        Me.lciDateExpected.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciDatePaid
        '
        Me.lciDatePaid.Control = Me.dtePaid
        Me.lciDatePaid.Location = New System.Drawing.Point(272, 278)
        Me.lciDatePaid.Name = "lciDatePaid"
        Me.lciDatePaid.Size = New System.Drawing.Size(220, 24)
        Me.lciDatePaid.Text = "Date Paid:"
        Me.lciDatePaid.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciPaidAmount
        '
        Me.lciPaidAmount.Control = Me.txtAmountPaid
        Me.lciPaidAmount.Location = New System.Drawing.Point(272, 302)
        Me.lciPaidAmount.Name = "lciPaidAmount"
        Me.lciPaidAmount.Size = New System.Drawing.Size(220, 24)
        Me.lciPaidAmount.Text = "Paid Amount"
        Me.lciPaidAmount.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciDealerPercent
        '
        Me.lciDealerPercent.Control = Me.txtDealerPercent
        Me.lciDealerPercent.Location = New System.Drawing.Point(70, 166)
        Me.lciDealerPercent.Name = "lciDealerPercent"
        Me.lciDealerPercent.Size = New System.Drawing.Size(54, 65)
        Me.lciDealerPercent.Text = "Deal %:"
        Me.lciDealerPercent.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.lciDealerPercent.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciDealerPercent.TextSize = New System.Drawing.Size(39, 13)
        Me.lciDealerPercent.TextToControlDistance = 5
        '
        'lciQuantity
        '
        Me.lciQuantity.Control = Me.txtQuantity
        Me.lciQuantity.Location = New System.Drawing.Point(134, 166)
        Me.lciQuantity.Name = "lciQuantity"
        Me.lciQuantity.Size = New System.Drawing.Size(54, 65)
        Me.lciQuantity.Text = "Qty:"
        Me.lciQuantity.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.lciQuantity.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciQuantity.TextSize = New System.Drawing.Size(22, 13)
        Me.lciQuantity.TextToControlDistance = 5
        '
        'SimpleLabelItem1
        '
        Me.SimpleLabelItem1.AllowHotTrack = False
        Me.SimpleLabelItem1.AppearanceItemCaption.Options.UseTextOptions = True
        Me.SimpleLabelItem1.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(124, 166)
        Me.SimpleLabelItem1.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(10, 65)
        Me.SimpleLabelItem1.Text = "x"
        Me.SimpleLabelItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.SimpleLabelItem1.TextSize = New System.Drawing.Size(6, 13)
        '
        'SimpleLabelItem2
        '
        Me.SimpleLabelItem2.AllowHotTrack = False
        Me.SimpleLabelItem2.AppearanceItemCaption.Options.UseTextOptions = True
        Me.SimpleLabelItem2.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SimpleLabelItem2.CustomizationFormText = "x"
        Me.SimpleLabelItem2.Location = New System.Drawing.Point(188, 166)
        Me.SimpleLabelItem2.Name = "SimpleLabelItem2"
        Me.SimpleLabelItem2.Size = New System.Drawing.Size(10, 65)
        Me.SimpleLabelItem2.Text = "x"
        Me.SimpleLabelItem2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.SimpleLabelItem2.TextSize = New System.Drawing.Size(6, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtBaseSaleCommission
        Me.LayoutControlItem1.Location = New System.Drawing.Point(198, 166)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(117, 65)
        Me.LayoutControlItem1.Text = "Base Sales Commission:"
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(113, 13)
        Me.LayoutControlItem1.TextToControlDistance = 5
        '
        'SimpleLabelItem3
        '
        Me.SimpleLabelItem3.AllowHotTrack = False
        Me.SimpleLabelItem3.AppearanceItemCaption.Options.UseTextOptions = True
        Me.SimpleLabelItem3.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SimpleLabelItem3.CustomizationFormText = "x"
        Me.SimpleLabelItem3.Location = New System.Drawing.Point(315, 166)
        Me.SimpleLabelItem3.Name = "SimpleLabelItem3"
        Me.SimpleLabelItem3.Size = New System.Drawing.Size(10, 65)
        Me.SimpleLabelItem3.Text = "x"
        Me.SimpleLabelItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.SimpleLabelItem3.TextSize = New System.Drawing.Size(6, 13)
        '
        'lciMultiplier
        '
        Me.lciMultiplier.Control = Me.txtMultiplier
        Me.lciMultiplier.Location = New System.Drawing.Point(325, 166)
        Me.lciMultiplier.Name = "lciMultiplier"
        Me.lciMultiplier.Size = New System.Drawing.Size(64, 42)
        Me.lciMultiplier.Text = "Multiplier:"
        Me.lciMultiplier.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.lciMultiplier.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciMultiplier.TextSize = New System.Drawing.Size(46, 13)
        Me.lciMultiplier.TextToControlDistance = 5
        '
        'SimpleLabelItem4
        '
        Me.SimpleLabelItem4.AllowHotTrack = False
        Me.SimpleLabelItem4.AppearanceItemCaption.Options.UseTextOptions = True
        Me.SimpleLabelItem4.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SimpleLabelItem4.CustomizationFormText = "x"
        Me.SimpleLabelItem4.Location = New System.Drawing.Point(389, 166)
        Me.SimpleLabelItem4.Name = "SimpleLabelItem4"
        Me.SimpleLabelItem4.Size = New System.Drawing.Size(10, 65)
        Me.SimpleLabelItem4.Text = "x"
        Me.SimpleLabelItem4.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.SimpleLabelItem4.TextSize = New System.Drawing.Size(6, 13)
        '
        'lciAmountExpected
        '
        Me.lciAmountExpected.Control = Me.txtAmountExpected
        Me.lciAmountExpected.Location = New System.Drawing.Point(399, 166)
        Me.lciAmountExpected.Name = "lciAmountExpected"
        Me.lciAmountExpected.Size = New System.Drawing.Size(93, 65)
        Me.lciAmountExpected.Text = "Amount Expected:"
        Me.lciAmountExpected.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.lciAmountExpected.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciAmountExpected.TextSize = New System.Drawing.Size(89, 13)
        Me.lciAmountExpected.TextToControlDistance = 5
        '
        'lciSite
        '
        Me.lciSite.Control = Me.txtSite
        Me.lciSite.Location = New System.Drawing.Point(0, 118)
        Me.lciSite.Name = "lciSite"
        Me.lciSite.Size = New System.Drawing.Size(492, 24)
        Me.lciSite.Text = "Site:"
        Me.lciSite.TextSize = New System.Drawing.Size(86, 13)
        '
        'lctProduct
        '
        Me.lctProduct.Control = Me.txtProduct
        Me.lctProduct.Location = New System.Drawing.Point(0, 94)
        Me.lctProduct.Name = "lctProduct"
        Me.lctProduct.Size = New System.Drawing.Size(492, 24)
        Me.lctProduct.Text = "Product:"
        Me.lctProduct.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciDealerSalePerson
        '
        Me.lciDealerSalePerson.Control = Me.txtAssignedSalePerson
        Me.lciDealerSalePerson.Location = New System.Drawing.Point(254, 46)
        Me.lciDealerSalePerson.Name = "lciDealerSalePerson"
        Me.lciDealerSalePerson.Size = New System.Drawing.Size(238, 48)
        Me.lciDealerSalePerson.Text = "Sales Person:"
        Me.lciDealerSalePerson.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciIsHeld
        '
        Me.lciIsHeld.Control = Me.chkIsHeld
        Me.lciIsHeld.Location = New System.Drawing.Point(0, 231)
        Me.lciIsHeld.Name = "lciIsHeld"
        Me.lciIsHeld.Size = New System.Drawing.Size(225, 23)
        Me.lciIsHeld.TextSize = New System.Drawing.Size(0, 0)
        Me.lciIsHeld.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(225, 231)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(47, 365)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.chkIsProcessed
        Me.LayoutControlItem2.Location = New System.Drawing.Point(272, 255)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(220, 23)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'lciCommissionType
        '
        Me.lciCommissionType.Control = Me.luCommissionType
        Me.lciCommissionType.Location = New System.Drawing.Point(0, 22)
        Me.lciCommissionType.Name = "lciCommissionType"
        Me.lciCommissionType.Size = New System.Drawing.Size(369, 24)
        Me.lciCommissionType.Text = "Commission Type:"
        Me.lciCommissionType.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciPaymentRun
        '
        Me.lciPaymentRun.Control = Me.txtPaymentRun
        Me.lciPaymentRun.Location = New System.Drawing.Point(272, 326)
        Me.lciPaymentRun.Name = "lciPaymentRun"
        Me.lciPaymentRun.Size = New System.Drawing.Size(220, 24)
        Me.lciPaymentRun.Text = "Payment Run:"
        Me.lciPaymentRun.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciRCTI
        '
        Me.lciRCTI.Control = Me.txtRCTI
        Me.lciRCTI.Location = New System.Drawing.Point(272, 350)
        Me.lciRCTI.Name = "lciRCTI"
        Me.lciRCTI.Size = New System.Drawing.Size(220, 246)
        Me.lciRCTI.Text = "RCTI:"
        Me.lciRCTI.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciHeldBy
        '
        Me.lciHeldBy.Control = Me.txtHeldBy
        Me.lciHeldBy.Location = New System.Drawing.Point(0, 278)
        Me.lciHeldBy.Name = "lciHeldBy"
        Me.lciHeldBy.Size = New System.Drawing.Size(225, 24)
        Me.lciHeldBy.Text = "Held By:"
        Me.lciHeldBy.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciHeldOn
        '
        Me.lciHeldOn.Control = Me.txtHeldOn
        Me.lciHeldOn.Location = New System.Drawing.Point(0, 302)
        Me.lciHeldOn.Name = "lciHeldOn"
        Me.lciHeldOn.Size = New System.Drawing.Size(225, 294)
        Me.lciHeldOn.Text = "Held On:"
        Me.lciHeldOn.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciHeldReason
        '
        Me.lciHeldReason.Control = Me.txtHeldReason
        Me.lciHeldReason.Location = New System.Drawing.Point(0, 254)
        Me.lciHeldReason.Name = "lciHeldReason"
        Me.lciHeldReason.Size = New System.Drawing.Size(225, 24)
        Me.lciHeldReason.Text = "Reason:"
        Me.lciHeldReason.TextSize = New System.Drawing.Size(86, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.chkMultiplierLocked
        Me.LayoutControlItem3.Location = New System.Drawing.Point(325, 208)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(64, 23)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 166)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(70, 65)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.chkIsManualCommission
        Me.LayoutControlItem4.Location = New System.Drawing.Point(369, 22)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(123, 24)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'lciComment
        '
        Me.lciComment.Control = Me.txtComment
        Me.lciComment.Location = New System.Drawing.Point(0, 142)
        Me.lciComment.Name = "lciComment"
        Me.lciComment.Size = New System.Drawing.Size(492, 24)
        Me.lciComment.Text = "Comment:"
        Me.lciComment.TextSize = New System.Drawing.Size(86, 13)
        '
        'lciDealer
        '
        Me.lciDealer.Control = Me.txtAssignedDealer
        Me.lciDealer.Location = New System.Drawing.Point(0, 46)
        Me.lciDealer.Name = "lciDealer"
        Me.lciDealer.Size = New System.Drawing.Size(254, 24)
        Me.lciDealer.Text = "Assigned Dealer:"
        Me.lciDealer.TextSize = New System.Drawing.Size(86, 13)
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'luDealer
        '
        Me.luDealer.Location = New System.Drawing.Point(94, 75)
        Me.luDealer.Name = "luDealer"
        Me.luDealer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.luDealer.Properties.NullText = ""
        Me.luDealer.Size = New System.Drawing.Size(161, 20)
        Me.luDealer.StyleController = Me.LayoutControl2
        Me.luDealer.TabIndex = 27
        '
        'lciDealerEdit
        '
        Me.lciDealerEdit.Control = Me.luDealer
        Me.lciDealerEdit.Location = New System.Drawing.Point(0, 70)
        Me.lciDealerEdit.Name = "lciDealerEdit"
        Me.lciDealerEdit.Size = New System.Drawing.Size(254, 24)
        Me.lciDealerEdit.Text = "Assigned Dealer:"
        Me.lciDealerEdit.TextSize = New System.Drawing.Size(86, 13)
        Me.lciDealerEdit.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'BelnorexSaleCommissionSimpleEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Name = "BelnorexSaleCommissionSimpleEdit"
        Me.Size = New System.Drawing.Size(498, 602)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsManualCommission.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeldReason.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeldOn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeldBy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRCTI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaymentRun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsProcessed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMultiplierLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsHeld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountPaid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtePaid.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtePaid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteExpected.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteExpected.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDealerPercent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountExpected.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMultiplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAssignedSalePerson.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAssignedDealer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBaseSaleCommission.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProduct.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luCommissionType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDateExpected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDatePaid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPaidAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDealerPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciAmountExpected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lctProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDealerSalePerson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciIsHeld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCommissionType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPaymentRun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciRCTI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciHeldBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciHeldOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciHeldReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDealer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luDealer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDealerEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup11 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtTitle As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents errProvider As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents txtDealerPercent As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAmountExpected As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtMultiplier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAssignedSalePerson As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAssignedDealer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtQuantity As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtBaseSaleCommission As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSite As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtProduct As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtRCTI As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPaymentRun As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkIsProcessed As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMultiplierLocked As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsHeld As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtAmountPaid As DevExpress.XtraEditors.TextEdit
    Friend WithEvents dtePaid As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dteExpected As DevExpress.XtraEditors.DateEdit
    Friend WithEvents luCommissionType As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lciDateExpected As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDatePaid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPaidAmount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents lciDealerPercent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciQuantity As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents SimpleLabelItem2 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem3 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents lciMultiplier As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem4 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents lciAmountExpected As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciSite As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lctProduct As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDealer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciDealerSalePerson As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciIsHeld As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciCommissionType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciPaymentRun As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciRCTI As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtHeldOn As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtHeldBy As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciHeldBy As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciHeldOn As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtHeldReason As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lciHeldReason As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtComment As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkIsManualCommission As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciComment As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents luDealer As xUi.BelnorexLookupEdit
    Friend WithEvents lciDealerEdit As DevExpress.XtraLayout.LayoutControlItem

End Class
