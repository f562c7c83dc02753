Namespace xUi
Partial Class BaseDetailForm
    Inherits Belnorex.xUi.BaseForm
    Implements Belnorex.xUi.IDetailForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseDetailForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.BaseUIContactPhoneLabel = New DevExpress.XtraEditors.LabelControl()
        Me.BaseUIContactNameLabel = New DevExpress.XtraEditors.LabelControl()
        Me.baseDetailUIViewerHeader = New DevExpress.XtraEditors.LabelControl()
        Me.baseUIIDLabel = New DevExpress.XtraEditors.LabelControl()
        Me.baseUITradingNameLabel = New DevExpress.XtraEditors.LabelControl()
        Me.basebarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.basebarMain = New DevExpress.XtraBars.Bar()
        Me.basemnuMain = New DevExpress.XtraBars.BarSubItem()
        Me.basemnuSave = New DevExpress.XtraBars.BarButtonItem()
        Me.basemnuSaveClose = New DevExpress.XtraBars.BarButtonItem()
        Me.basemnuCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.basemnuAudit = New DevExpress.XtraBars.BarButtonItem()
        Me.basemnuClose = New DevExpress.XtraBars.BarButtonItem()
        Me.basemnuView = New DevExpress.XtraBars.BarSubItem()
        Me.basemnuReport = New DevExpress.XtraBars.BarSubItem()
        Me.basemnuHeaderVisible = New DevExpress.XtraBars.BarCheckItem()
        Me.bardockMain = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.baseHeaderPanel = New DevExpress.XtraEditors.PanelControl()
        Me.baseDetailFlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.baseDetailUIPictureEdit = New DevExpress.XtraEditors.PictureEdit()
        Me.basetmrSave = New System.Windows.Forms.Timer(Me.components)
        Me.basealertMain = New DevExpress.XtraBars.Alerter.AlertControl(Me.components)
        Me.basepanelReadOnly = New System.Windows.Forms.FlowLayoutPanel()
        Me.baseBtnUnlock = New DevExpress.XtraEditors.SimpleButton()
        Me.baselblReadOnly = New DevExpress.XtraEditors.LabelControl()
        Me.basebtnAwaiting = New DevExpress.XtraEditors.SimpleButton()
        Me.baseErrorProvider = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.basetmrCheck = New System.Windows.Forms.Timer(Me.components)
        Me.basepanelInactivity = New System.Windows.Forms.FlowLayoutPanel()
        Me.basebtnUpdateTouch = New DevExpress.XtraEditors.SimpleButton()
        Me.baselblInactivity = New DevExpress.XtraEditors.LabelControl()
        Me.basetipController = New DevExpress.Utils.DefaultToolTipController(Me.components)
        Me.basepanelSaleReady = New System.Windows.Forms.FlowLayoutPanel()
        Me.basebtnOpenSale = New DevExpress.XtraEditors.SimpleButton()
        Me.baselblSaleReady = New DevExpress.XtraEditors.LabelControl()
        Me.basepanelAwaitingUsers = New System.Windows.Forms.FlowLayoutPanel()
        Me.baselblAwaitingUsers = New DevExpress.XtraEditors.LabelControl()
        CType(Me.basebarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.baseHeaderPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.baseHeaderPanel.SuspendLayout()
        Me.baseDetailFlowPanel.SuspendLayout()
        CType(Me.baseDetailUIPictureEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.basepanelReadOnly.SuspendLayout()
        CType(Me.baseErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.basepanelInactivity.SuspendLayout()
        Me.basepanelSaleReady.SuspendLayout()
        Me.basepanelAwaitingUsers.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaseUIContactPhoneLabel
        '
        Me.BaseUIContactPhoneLabel.Location = New System.Drawing.Point(108, 3)
        Me.BaseUIContactPhoneLabel.Name = "BaseUIContactPhoneLabel"
        Me.BaseUIContactPhoneLabel.Size = New System.Drawing.Size(103, 13)
        Me.BaseUIContactPhoneLabel.TabIndex = 63
        Me.BaseUIContactPhoneLabel.Text = "<set contact phone>"
        Me.BaseUIContactPhoneLabel.UseMnemonic = False
        '
        'BaseUIContactNameLabel
        '
        Me.BaseUIContactNameLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BaseUIContactNameLabel.Location = New System.Drawing.Point(3, 3)
        Me.BaseUIContactNameLabel.Name = "BaseUIContactNameLabel"
        Me.BaseUIContactNameLabel.Size = New System.Drawing.Size(99, 13)
        Me.BaseUIContactNameLabel.TabIndex = 62
        Me.BaseUIContactNameLabel.Text = "<set contact name>"
        Me.BaseUIContactNameLabel.UseMnemonic = False
        '
        'baseDetailUIViewerHeader
        '
        Me.baseDetailUIViewerHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.baseDetailUIViewerHeader.Appearance.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.baseDetailUIViewerHeader.Appearance.Options.UseFont = True
        Me.baseDetailUIViewerHeader.Appearance.Options.UseTextOptions = True
        Me.baseDetailUIViewerHeader.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.baseDetailUIViewerHeader.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.baseDetailUIViewerHeader.Location = New System.Drawing.Point(548, 3)
        Me.baseDetailUIViewerHeader.Name = "baseDetailUIViewerHeader"
        Me.baseDetailUIViewerHeader.Size = New System.Drawing.Size(294, 23)
        Me.baseDetailUIViewerHeader.TabIndex = 0
        Me.baseDetailUIViewerHeader.Text = "<Form Title>"
        Me.baseDetailUIViewerHeader.UseMnemonic = False
        '
        'baseUIIDLabel
        '
        Me.baseUIIDLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.baseUIIDLabel.Appearance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.baseUIIDLabel.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.baseUIIDLabel.Appearance.Options.UseFont = True
        Me.baseUIIDLabel.Appearance.Options.UseForeColor = True
        Me.baseUIIDLabel.Appearance.Options.UseTextOptions = True
        Me.baseUIIDLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.baseUIIDLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.baseUIIDLabel.Location = New System.Drawing.Point(613, 26)
        Me.baseUIIDLabel.Name = "baseUIIDLabel"
        Me.baseUIIDLabel.Size = New System.Drawing.Size(229, 15)
        Me.baseUIIDLabel.TabIndex = 64
        Me.baseUIIDLabel.Tag = ""
        Me.baseUIIDLabel.Text = "<ID Label>"
        '
        'baseUITradingNameLabel
        '
        Me.baseUITradingNameLabel.Appearance.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.baseUITradingNameLabel.Appearance.Options.UseFont = True
        Me.baseUITradingNameLabel.Location = New System.Drawing.Point(4, 3)
        Me.baseUITradingNameLabel.Name = "baseUITradingNameLabel"
        Me.baseUITradingNameLabel.Size = New System.Drawing.Size(148, 20)
        Me.baseUITradingNameLabel.TabIndex = 65
        Me.baseUITradingNameLabel.Text = "<Set Trading Name>"
        Me.baseUITradingNameLabel.UseMnemonic = False
        '
        'basebarManager
        '
        Me.basebarManager.AllowQuickCustomization = False
        Me.basebarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.basebarMain})
        Me.basebarManager.DockControls.Add(Me.barDockControlTop)
        Me.basebarManager.DockControls.Add(Me.barDockControlBottom)
        Me.basebarManager.DockControls.Add(Me.barDockControlLeft)
        Me.basebarManager.DockControls.Add(Me.barDockControlRight)
        Me.basebarManager.DockControls.Add(Me.bardockMain)
        Me.basebarManager.Form = Me
        Me.basebarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.basemnuSave, Me.basemnuCancel, Me.basemnuClose, Me.basemnuReport, Me.basemnuView, Me.basemnuMain, Me.basemnuAudit, Me.basemnuSaveClose, Me.basemnuHeaderVisible})
        Me.basebarManager.MaxItemId = 43
        Me.basebarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemMarqueeProgressBar1})
        '
        'basebarMain
        '
        Me.basebarMain.BarName = "Custom 3"
        Me.basebarMain.DockCol = 0
        Me.basebarMain.DockRow = 0
        Me.basebarMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.basebarMain.HideWhenMerging = DevExpress.Utils.DefaultBoolean.[False]
        Me.basebarMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.basemnuMain), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuSave, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuSaveClose, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuCancel, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuView, "", False, True, False, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuReport, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.basemnuHeaderVisible, True)})
        Me.basebarMain.OptionsBar.AllowQuickCustomization = False
        Me.basebarMain.OptionsBar.DisableClose = True
        Me.basebarMain.OptionsBar.DisableCustomization = True
        Me.basebarMain.OptionsBar.DrawDragBorder = False
        Me.basebarMain.OptionsBar.UseWholeRow = True
        Me.basebarMain.StandaloneBarDockControl = Me.bardockMain
        Me.basebarMain.Text = "Custom 3"
        '
        'basemnuMain
        '
        Me.basemnuMain.Caption = "Main"
        Me.basemnuMain.Id = 31
        Me.basemnuMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.basemnuSave, True), New DevExpress.XtraBars.LinkPersistInfo(Me.basemnuSaveClose), New DevExpress.XtraBars.LinkPersistInfo(Me.basemnuCancel), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuAudit, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.basemnuClose, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.basemnuMain.Name = "basemnuMain"
        '
        'basemnuSave
        '
        Me.basemnuSave.Caption = "Save"
        Me.basemnuSave.Enabled = False
        Me.basemnuSave.Id = 4
        Me.basemnuSave.ImageOptions.SvgImage = CType(resources.GetObject("basemnuSave.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basemnuSave.Name = "basemnuSave"
        ToolTipTitleItem1.Text = "Save"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Click to save the changes made to the record"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.basemnuSave.SuperTip = SuperToolTip1
        '
        'basemnuSaveClose
        '
        Me.basemnuSaveClose.Caption = "Save && Close"
        Me.basemnuSaveClose.Enabled = False
        Me.basemnuSaveClose.Id = 35
        Me.basemnuSaveClose.ImageOptions.SvgImage = CType(resources.GetObject("basemnuSaveClose.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basemnuSaveClose.Name = "basemnuSaveClose"
        ToolTipTitleItem2.Text = "Save & Close"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Click to save the changes made to the record and close the window."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.basemnuSaveClose.SuperTip = SuperToolTip2
        '
        'basemnuCancel
        '
        Me.basemnuCancel.Caption = "Cancel"
        Me.basemnuCancel.Enabled = False
        Me.basemnuCancel.Id = 14
        Me.basemnuCancel.ImageOptions.SvgImage = CType(resources.GetObject("basemnuCancel.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basemnuCancel.Name = "basemnuCancel"
        ToolTipTitleItem3.Text = "Cancel"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "The record will discard all changes made since your last save"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        Me.basemnuCancel.SuperTip = SuperToolTip3
        '
        'basemnuAudit
        '
        Me.basemnuAudit.Caption = "Show Audit Trail"
        Me.basemnuAudit.Id = 34
        Me.basemnuAudit.ImageOptions.Image = CType(resources.GetObject("basemnuAudit.ImageOptions.Image"), System.Drawing.Image)
        Me.basemnuAudit.Name = "basemnuAudit"
        '
        'basemnuClose
        '
        Me.basemnuClose.Caption = "Close"
        Me.basemnuClose.Id = 15
        Me.basemnuClose.ImageOptions.Image = CType(resources.GetObject("basemnuClose.ImageOptions.Image"), System.Drawing.Image)
        Me.basemnuClose.Name = "basemnuClose"
        '
        'basemnuView
        '
        Me.basemnuView.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.basemnuView.Caption = "View"
        Me.basemnuView.Id = 25
        Me.basemnuView.ImageOptions.Image = CType(resources.GetObject("basemnuView.ImageOptions.Image"), System.Drawing.Image)
        Me.basemnuView.Name = "basemnuView"
        Me.basemnuView.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'basemnuReport
        '
        Me.basemnuReport.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.basemnuReport.Caption = "Reports"
        Me.basemnuReport.Id = 18
        Me.basemnuReport.ImageOptions.SvgImage = CType(resources.GetObject("basemnuReport.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basemnuReport.Name = "basemnuReport"
        Me.basemnuReport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'basemnuHeaderVisible
        '
        Me.basemnuHeaderVisible.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.basemnuHeaderVisible.BindableChecked = True
        Me.basemnuHeaderVisible.Caption = "Header"
        Me.basemnuHeaderVisible.Checked = True
        Me.basemnuHeaderVisible.Id = 41
        Me.basemnuHeaderVisible.Name = "basemnuHeaderVisible"
        '
        'bardockMain
        '
        Me.bardockMain.AutoSize = True
        Me.bardockMain.CausesValidation = False
        Me.bardockMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.bardockMain.Location = New System.Drawing.Point(0, 44)
        Me.bardockMain.Manager = Me.basebarManager
        Me.bardockMain.Name = "bardockMain"
        Me.bardockMain.Size = New System.Drawing.Size(883, 31)
        Me.bardockMain.Text = "StandaloneBarDockControl2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.basebarManager
        Me.barDockControlTop.Size = New System.Drawing.Size(883, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 560)
        Me.barDockControlBottom.Manager = Me.basebarManager
        Me.barDockControlBottom.Size = New System.Drawing.Size(883, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.basebarManager
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 560)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(883, 0)
        Me.barDockControlRight.Manager = Me.basebarManager
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 560)
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        Me.RepositoryItemMarqueeProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Broken
        Me.RepositoryItemMarqueeProgressBar1.ShowTitle = True
        '
        'baseHeaderPanel
        '
        Me.basetipController.SetAllowHtmlText(Me.baseHeaderPanel, DevExpress.Utils.DefaultBoolean.[Default])
        Me.baseHeaderPanel.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.baseHeaderPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.baseHeaderPanel.Controls.Add(Me.baseDetailFlowPanel)
        Me.baseHeaderPanel.Controls.Add(Me.baseDetailUIViewerHeader)
        Me.baseHeaderPanel.Controls.Add(Me.baseUIIDLabel)
        Me.baseHeaderPanel.Controls.Add(Me.baseDetailUIPictureEdit)
        Me.baseHeaderPanel.Controls.Add(Me.baseUITradingNameLabel)
        Me.baseHeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.baseHeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.baseHeaderPanel.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.baseHeaderPanel.LookAndFeel.UseDefaultLookAndFeel = False
        Me.baseHeaderPanel.Name = "baseHeaderPanel"
        Me.baseHeaderPanel.Size = New System.Drawing.Size(883, 44)
        Me.baseHeaderPanel.TabIndex = 66
        '
        'baseDetailFlowPanel
        '
        Me.basetipController.SetAllowHtmlText(Me.baseDetailFlowPanel, DevExpress.Utils.DefaultBoolean.[Default])
        Me.baseDetailFlowPanel.AutoSize = True
        Me.baseDetailFlowPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.baseDetailFlowPanel.BackColor = System.Drawing.Color.Transparent
        Me.baseDetailFlowPanel.Controls.Add(Me.BaseUIContactNameLabel)
        Me.baseDetailFlowPanel.Controls.Add(Me.BaseUIContactPhoneLabel)
        Me.baseDetailFlowPanel.Location = New System.Drawing.Point(4, 22)
        Me.baseDetailFlowPanel.Name = "baseDetailFlowPanel"
        Me.baseDetailFlowPanel.Size = New System.Drawing.Size(214, 19)
        Me.baseDetailFlowPanel.TabIndex = 66
        '
        'baseDetailUIPictureEdit
        '
        Me.baseDetailUIPictureEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.baseDetailUIPictureEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseDetailUIPictureEdit.Location = New System.Drawing.Point(847, 6)
        Me.baseDetailUIPictureEdit.Name = "baseDetailUIPictureEdit"
        Me.baseDetailUIPictureEdit.Properties.AllowFocused = False
        Me.baseDetailUIPictureEdit.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.baseDetailUIPictureEdit.Properties.Appearance.Options.UseBackColor = True
        Me.baseDetailUIPictureEdit.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.baseDetailUIPictureEdit.Size = New System.Drawing.Size(32, 32)
        Me.baseDetailUIPictureEdit.TabIndex = 2
        '
        'basealertMain
        '
        Me.basealertMain.AllowHtmlText = True
        Me.basealertMain.ShowPinButton = False
        '
        'basepanelReadOnly
        '
        Me.basetipController.SetAllowHtmlText(Me.basepanelReadOnly, DevExpress.Utils.DefaultBoolean.[Default])
        Me.basepanelReadOnly.AutoSize = True
        Me.basepanelReadOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(183, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.basepanelReadOnly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.basepanelReadOnly.Controls.Add(Me.baseBtnUnlock)
        Me.basepanelReadOnly.Controls.Add(Me.baselblReadOnly)
        Me.basepanelReadOnly.Controls.Add(Me.basebtnAwaiting)
        Me.basepanelReadOnly.Dock = System.Windows.Forms.DockStyle.Top
        Me.basepanelReadOnly.Location = New System.Drawing.Point(0, 75)
        Me.basepanelReadOnly.Name = "basepanelReadOnly"
        Me.basepanelReadOnly.Size = New System.Drawing.Size(883, 30)
        Me.basepanelReadOnly.TabIndex = 67
        '
        'baseBtnUnlock
        '
        Me.baseBtnUnlock.AutoSize = True
        Me.baseBtnUnlock.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.baseBtnUnlock.ImageOptions.SvgImage = CType(resources.GetObject("baseBtnUnlock.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.baseBtnUnlock.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.baseBtnUnlock.Location = New System.Drawing.Point(3, 3)
        Me.baseBtnUnlock.Name = "baseBtnUnlock"
        Me.baseBtnUnlock.Size = New System.Drawing.Size(124, 22)
        Me.baseBtnUnlock.TabIndex = 1
        Me.baseBtnUnlock.Text = "Refresh Lock Status"
        '
        'baselblReadOnly
        '
        Me.baselblReadOnly.AllowHtmlString = True
        Me.baselblReadOnly.Appearance.FontSizeDelta = 1
        Me.baselblReadOnly.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.baselblReadOnly.Appearance.ForeColor = System.Drawing.Color.White
        Me.baselblReadOnly.Appearance.Image = CType(resources.GetObject("baselblReadOnly.Appearance.Image"), System.Drawing.Image)
        Me.baselblReadOnly.Appearance.Options.UseFont = True
        Me.baselblReadOnly.Appearance.Options.UseForeColor = True
        Me.baselblReadOnly.Appearance.Options.UseImage = True
        Me.baselblReadOnly.Appearance.Options.UseTextOptions = True
        Me.baselblReadOnly.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.baselblReadOnly.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.baselblReadOnly.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.baselblReadOnly.ImageOptions.SvgImage = CType(resources.GetObject("baselblReadOnly.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.baselblReadOnly.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.baselblReadOnly.Location = New System.Drawing.Point(133, 3)
        Me.baselblReadOnly.Name = "baselblReadOnly"
        Me.baselblReadOnly.Size = New System.Drawing.Size(152, 20)
        Me.baselblReadOnly.TabIndex = 0
        Me.baselblReadOnly.Text = "This Record is Locked"
        '
        'basebtnAwaiting
        '
        Me.basebtnAwaiting.AutoSize = True
        Me.basebtnAwaiting.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.basebtnAwaiting.ImageOptions.SvgImage = CType(resources.GetObject("basebtnAwaiting.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basebtnAwaiting.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.basebtnAwaiting.Location = New System.Drawing.Point(291, 3)
        Me.basebtnAwaiting.Name = "basebtnAwaiting"
        Me.basebtnAwaiting.Size = New System.Drawing.Size(122, 22)
        Me.basebtnAwaiting.TabIndex = 2
        Me.basebtnAwaiting.Text = "Set Awaiting Status"
        Me.basebtnAwaiting.ToolTip = "This will reduce the inactivity time on the user who has this open and notify the" &
    "m you are waiting"
        '
        'baseErrorProvider
        '
        Me.baseErrorProvider.ContainerControl = Me
        '
        'basetmrCheck
        '
        Me.basetmrCheck.Interval = 60000
        '
        'basepanelInactivity
        '
        Me.basetipController.SetAllowHtmlText(Me.basepanelInactivity, DevExpress.Utils.DefaultBoolean.[Default])
        Me.basepanelInactivity.AutoSize = True
        Me.basepanelInactivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.basepanelInactivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.basepanelInactivity.Controls.Add(Me.basebtnUpdateTouch)
        Me.basepanelInactivity.Controls.Add(Me.baselblInactivity)
        Me.basepanelInactivity.Dock = System.Windows.Forms.DockStyle.Top
        Me.basepanelInactivity.Location = New System.Drawing.Point(0, 105)
        Me.basepanelInactivity.Name = "basepanelInactivity"
        Me.basepanelInactivity.Size = New System.Drawing.Size(883, 30)
        Me.basepanelInactivity.TabIndex = 73
        Me.basepanelInactivity.Visible = False
        '
        'basebtnUpdateTouch
        '
        Me.basebtnUpdateTouch.AutoSize = True
        Me.basebtnUpdateTouch.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.basebtnUpdateTouch.ImageOptions.SvgImage = CType(resources.GetObject("basebtnUpdateTouch.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basebtnUpdateTouch.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.basebtnUpdateTouch.Location = New System.Drawing.Point(3, 3)
        Me.basebtnUpdateTouch.Name = "basebtnUpdateTouch"
        Me.basebtnUpdateTouch.Size = New System.Drawing.Size(86, 22)
        Me.basebtnUpdateTouch.TabIndex = 1
        Me.basebtnUpdateTouch.Text = "Leave Open"
        '
        'baselblInactivity
        '
        Me.baselblInactivity.AllowHtmlString = True
        Me.baselblInactivity.Appearance.FontSizeDelta = 1
        Me.baselblInactivity.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.baselblInactivity.Appearance.ForeColor = System.Drawing.Color.White
        Me.baselblInactivity.Appearance.Image = CType(resources.GetObject("baselblInactivity.Appearance.Image"), System.Drawing.Image)
        Me.baselblInactivity.Appearance.Options.UseFont = True
        Me.baselblInactivity.Appearance.Options.UseForeColor = True
        Me.baselblInactivity.Appearance.Options.UseImage = True
        Me.baselblInactivity.Appearance.Options.UseTextOptions = True
        Me.baselblInactivity.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.baselblInactivity.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.baselblInactivity.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.baselblInactivity.ImageOptions.SvgImage = CType(resources.GetObject("baselblInactivity.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.baselblInactivity.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.baselblInactivity.Location = New System.Drawing.Point(95, 3)
        Me.baselblInactivity.Name = "baselblInactivity"
        Me.baselblInactivity.Size = New System.Drawing.Size(240, 20)
        Me.baselblInactivity.TabIndex = 0
        Me.baselblInactivity.Text = "Record will close down in x minutes"
        '
        'basetipController
        '
        Me.basetipController.DefaultController.AutoPopDelay = 10000
        '
        'basepanelSaleReady
        '
        Me.basetipController.SetAllowHtmlText(Me.basepanelSaleReady, DevExpress.Utils.DefaultBoolean.[Default])
        Me.basepanelSaleReady.AutoSize = True
        Me.basepanelSaleReady.BackColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.basepanelSaleReady.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.basepanelSaleReady.Controls.Add(Me.basebtnOpenSale)
        Me.basepanelSaleReady.Controls.Add(Me.baselblSaleReady)
        Me.basepanelSaleReady.Dock = System.Windows.Forms.DockStyle.Top
        Me.basepanelSaleReady.Location = New System.Drawing.Point(0, 135)
        Me.basepanelSaleReady.Name = "basepanelSaleReady"
        Me.basepanelSaleReady.Size = New System.Drawing.Size(883, 30)
        Me.basepanelSaleReady.TabIndex = 79
        '
        'basebtnOpenSale
        '
        Me.basebtnOpenSale.AutoSize = True
        Me.basebtnOpenSale.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.basebtnOpenSale.ImageOptions.SvgImage = CType(resources.GetObject("basebtnOpenSale.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.basebtnOpenSale.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.basebtnOpenSale.Location = New System.Drawing.Point(3, 3)
        Me.basebtnOpenSale.Name = "basebtnOpenSale"
        Me.basebtnOpenSale.Size = New System.Drawing.Size(106, 22)
        Me.basebtnOpenSale.TabIndex = 1
        Me.basebtnOpenSale.Text = "Open for editing"
        '
        'baselblSaleReady
        '
        Me.baselblSaleReady.AllowHtmlString = True
        Me.baselblSaleReady.Appearance.FontSizeDelta = 1
        Me.baselblSaleReady.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.baselblSaleReady.Appearance.ForeColor = System.Drawing.Color.White
        Me.baselblSaleReady.Appearance.Image = CType(resources.GetObject("baselblSaleReady.Appearance.Image"), System.Drawing.Image)
        Me.baselblSaleReady.Appearance.Options.UseFont = True
        Me.baselblSaleReady.Appearance.Options.UseForeColor = True
        Me.baselblSaleReady.Appearance.Options.UseImage = True
        Me.baselblSaleReady.Appearance.Options.UseTextOptions = True
        Me.baselblSaleReady.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.baselblSaleReady.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.baselblSaleReady.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.baselblSaleReady.ImageOptions.SvgImage = CType(resources.GetObject("baselblSaleReady.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.baselblSaleReady.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.baselblSaleReady.Location = New System.Drawing.Point(115, 3)
        Me.baselblSaleReady.Name = "baselblSaleReady"
        Me.baselblSaleReady.Size = New System.Drawing.Size(247, 20)
        Me.baselblSaleReady.TabIndex = 0
        Me.baselblSaleReady.Text = "Record is unlocked and ready to edit"
        '
        'basepanelAwaitingUsers
        '
        Me.basetipController.SetAllowHtmlText(Me.basepanelAwaitingUsers, DevExpress.Utils.DefaultBoolean.[Default])
        Me.basepanelAwaitingUsers.AutoSize = True
        Me.basepanelAwaitingUsers.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(183, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.basepanelAwaitingUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.basepanelAwaitingUsers.Controls.Add(Me.baselblAwaitingUsers)
        Me.basepanelAwaitingUsers.Dock = System.Windows.Forms.DockStyle.Top
        Me.basepanelAwaitingUsers.Location = New System.Drawing.Point(0, 165)
        Me.basepanelAwaitingUsers.Name = "basepanelAwaitingUsers"
        Me.basepanelAwaitingUsers.Size = New System.Drawing.Size(883, 36)
        Me.basepanelAwaitingUsers.TabIndex = 80
        '
        'baselblAwaitingUsers
        '
        Me.baselblAwaitingUsers.AllowHtmlString = True
        Me.baselblAwaitingUsers.Appearance.FontSizeDelta = 1
        Me.baselblAwaitingUsers.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.baselblAwaitingUsers.Appearance.ForeColor = System.Drawing.Color.White
        Me.baselblAwaitingUsers.Appearance.Image = CType(resources.GetObject("baselblAwaitingUsers.Appearance.Image"), System.Drawing.Image)
        Me.baselblAwaitingUsers.Appearance.Options.UseFont = True
        Me.baselblAwaitingUsers.Appearance.Options.UseForeColor = True
        Me.baselblAwaitingUsers.Appearance.Options.UseImage = True
        Me.baselblAwaitingUsers.Appearance.Options.UseTextOptions = True
        Me.baselblAwaitingUsers.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.baselblAwaitingUsers.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.baselblAwaitingUsers.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.baselblAwaitingUsers.ImageOptions.SvgImage = CType(resources.GetObject("baselblAwaitingUsers.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.baselblAwaitingUsers.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.baselblAwaitingUsers.Location = New System.Drawing.Point(3, 3)
        Me.baselblAwaitingUsers.Name = "baselblAwaitingUsers"
        Me.baselblAwaitingUsers.Size = New System.Drawing.Size(208, 28)
        Me.baselblAwaitingUsers.TabIndex = 0
        Me.baselblAwaitingUsers.Text = "User waiting: Jane Sample"
        '
        'BaseDetailForm
        '
        Me.basetipController.SetAllowHtmlText(Me, DevExpress.Utils.DefaultBoolean.[Default])
        Me.ClientSize = New System.Drawing.Size(883, 560)
        Me.Controls.Add(Me.basepanelAwaitingUsers)
        Me.Controls.Add(Me.basepanelSaleReady)
        Me.Controls.Add(Me.basepanelInactivity)
        Me.Controls.Add(Me.basepanelReadOnly)
        Me.Controls.Add(Me.bardockMain)
        Me.Controls.Add(Me.baseHeaderPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "BaseDetailForm"
        CType(Me.basebarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.baseHeaderPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.baseHeaderPanel.ResumeLayout(False)
        Me.baseHeaderPanel.PerformLayout()
        Me.baseDetailFlowPanel.ResumeLayout(False)
        Me.baseDetailFlowPanel.PerformLayout()
        CType(Me.baseDetailUIPictureEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.basepanelReadOnly.ResumeLayout(False)
        Me.basepanelReadOnly.PerformLayout()
        CType(Me.baseErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.basepanelInactivity.ResumeLayout(False)
        Me.basepanelInactivity.PerformLayout()
        Me.basepanelSaleReady.ResumeLayout(False)
        Me.basepanelSaleReady.PerformLayout()
        Me.basepanelAwaitingUsers.ResumeLayout(False)
        Me.basepanelAwaitingUsers.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
