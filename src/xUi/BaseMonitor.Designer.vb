Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseMonitor
    Inherits Belnorex.xUi.BaseForm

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
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseMonitor))
        Me.HeaderPanel = New DevExpress.XtraEditors.PanelControl()
        Me.BaseMonitorPictureEdit = New DevExpress.XtraEditors.PictureEdit()
        Me.BaseMonitorLabel = New DevExpress.XtraEditors.LabelControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.components = New System.ComponentModel.Container()
        Me.BarManagerBase = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barMainBase = New DevExpress.XtraBars.Bar()
        Me.mnuMain = New DevExpress.XtraBars.BarSubItem()
        Me.mnuView = New DevExpress.XtraBars.BarSubItem()
        Me.mnuExport = New DevExpress.XtraBars.BarSubItem()
        Me.btnViewExportAudit = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExportXLSX = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExportXLS = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExportCSV = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExportTXT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExportHTML = New DevExpress.XtraBars.BarButtonItem()
        Me.RefreshButton = New DevExpress.XtraBars.BarButtonItem()
        Me.CloseButton = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuAddColumn = New DevExpress.XtraBars.BarSubItem()
        Me.mnuReport = New DevExpress.XtraBars.BarSubItem()
        Me.mnuShowHeader = New DevExpress.XtraBars.BarCheckItem()
        Me.StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barStatusBase = New DevExpress.XtraBars.Bar()
        Me.lblUpdated = New DevExpress.XtraBars.BarStaticItem()
        Me.baseLoadingProgress = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.CountLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.StatusProgress = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.StatusText = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewBMSDefault = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionScrollbarButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionGroupPanelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionFilterPanelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ShowColumnCustomiserButton = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BatchUpdateDealerGeozones = New DevExpress.XtraBars.BarButtonItem()
        Me.LoadingLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.ViewOptionAutoFitColumnsButton = New DevExpress.XtraBars.BarButtonItem()
        Me.btnDockWindow = New DevExpress.XtraBars.BarButtonItem()
        Me.btnViewManage = New DevExpress.XtraBars.BarButtonItem()
        Me.btnShowGroupFooter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionsGroupFooter = New DevExpress.XtraBars.BarSubItem()
        Me.ViewOptionsGroupFooterAlways = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionsGroupFooterExpanded = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionsGroupFooterNever = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewOptionsShowFooter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.chkViewAutoFilterDefault = New DevExpress.XtraBars.BarCheckItem()
        Me.chkViewAutoFilterContains = New DevExpress.XtraBars.BarCheckItem()
        Me.mnuViewSave = New DevExpress.XtraBars.BarSubItem()
        Me.btnViewSaveNew = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        CType(Me.HeaderPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.BaseMonitorPictureEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManagerBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.HeaderPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.HeaderPanel.Controls.Add(Me.BaseMonitorPictureEdit)
        Me.HeaderPanel.Controls.Add(Me.BaseMonitorLabel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.HeaderPanel.LookAndFeel.UseDefaultLookAndFeel = False
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(589, 37)
        Me.HeaderPanel.TabIndex = 7
        '
        'BaseMonitorPictureEdit
        '
        Me.BaseMonitorPictureEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BaseMonitorPictureEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.BaseMonitorPictureEdit.Location = New System.Drawing.Point(554, 3)
        Me.BaseMonitorPictureEdit.Name = "BaseMonitorPictureEdit"
        Me.BaseMonitorPictureEdit.Properties.AllowFocused = False
        Me.BaseMonitorPictureEdit.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.BaseMonitorPictureEdit.Properties.Appearance.Options.UseBackColor = True
        Me.BaseMonitorPictureEdit.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BaseMonitorPictureEdit.Size = New System.Drawing.Size(32, 32)
        Me.BaseMonitorPictureEdit.TabIndex = 7
        '
        'BaseMonitorLabel
        '
        Me.BaseMonitorLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BaseMonitorLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.BaseMonitorLabel.Appearance.Options.UseFont = True
        Me.BaseMonitorLabel.Appearance.Options.UseTextOptions = True
        Me.BaseMonitorLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BaseMonitorLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.BaseMonitorLabel.Location = New System.Drawing.Point(317, 6)
        Me.BaseMonitorLabel.Name = "BaseMonitorLabel"
        Me.BaseMonitorLabel.Size = New System.Drawing.Size(231, 23)
        Me.BaseMonitorLabel.TabIndex = 0
        Me.BaseMonitorLabel.Text = "<Form Title>"
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 318)
        Me.barDockControlBottom.Manager = Me.BarManagerBase
        Me.barDockControlBottom.Size = New System.Drawing.Size(589, 26)
        '
        'BarManagerBase
        '
        Me.BarManagerBase.AllowCustomization = False
        Me.BarManagerBase.AllowMoveBarOnToolbar = False
        Me.BarManagerBase.AllowQuickCustomization = False
        Me.BarManagerBase.AllowShowToolbarsPopup = False
        Me.BarManagerBase.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barMainBase, Me.barStatusBase})
        Me.BarManagerBase.DockControls.Add(Me.barDockControlTop)
        Me.BarManagerBase.DockControls.Add(Me.barDockControlBottom)
        Me.BarManagerBase.DockControls.Add(Me.barDockControlLeft)
        Me.BarManagerBase.DockControls.Add(Me.barDockControlRight)
        Me.BarManagerBase.DockControls.Add(Me.StandaloneBarDockControl2)
        Me.BarManagerBase.Form = Me
        Me.BarManagerBase.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.StatusProgress, Me.StatusText, Me.RefreshButton, Me.BarButtonItem3, Me.BarButtonItem4, Me.mnuView, Me.ViewBMSDefault, Me.ViewOptionScrollbarButton, Me.ViewOptionGroupPanelButton, Me.ViewOptionFilterPanelButton, Me.ShowColumnCustomiserButton, Me.BarButtonItem5, Me.baseLoadingProgress, Me.BatchUpdateDealerGeozones, Me.LoadingLabel, Me.ViewOptionAutoFitColumnsButton, Me.BarStaticItem1, Me.CountLabel, Me.BarStaticItem3, Me.mnuMain, Me.CloseButton, Me.btnDockWindow, Me.mnuReport, Me.btnViewManage, Me.lblUpdated, Me.mnuExport, Me.btnExportXLS, Me.btnExportCSV, Me.btnExportHTML, Me.btnExportTXT, Me.mnuAddColumn, Me.mnuShowHeader, Me.btnShowGroupFooter, Me.BarButtonItem1, Me.ViewOptionsGroupFooter, Me.ViewOptionsGroupFooterAlways, Me.ViewOptionsGroupFooterExpanded, Me.ViewOptionsGroupFooterNever, Me.ViewOptionsShowFooter, Me.BarSubItem1, Me.BarSubItem2, Me.chkViewAutoFilterDefault, Me.chkViewAutoFilterContains, Me.btnViewExportAudit, Me.mnuViewSave, Me.BarButtonItem6, Me.btnViewSaveNew, Me.btnExportXLSX})
        Me.BarManagerBase.MaxItemId = 64
        Me.BarManagerBase.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemMarqueeProgressBar2})
        Me.BarManagerBase.StatusBar = Me.barStatusBase
        '
        'barMainBase
        '
        Me.barMainBase.BarName = "MenuBar"
        Me.barMainBase.DockCol = 0
        Me.barMainBase.DockRow = 0
        Me.barMainBase.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.barMainBase.FloatLocation = New System.Drawing.Point(89, 255)
        Me.barMainBase.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuMain), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.RefreshButton, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuView), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.mnuAddColumn, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.mnuReport, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuShowHeader, True)})
        Me.barMainBase.OptionsBar.AllowQuickCustomization = False
        Me.barMainBase.OptionsBar.DisableClose = True
        Me.barMainBase.OptionsBar.DisableCustomization = True
        Me.barMainBase.OptionsBar.DrawDragBorder = False
        Me.barMainBase.OptionsBar.UseWholeRow = True
        Me.barMainBase.StandaloneBarDockControl = Me.StandaloneBarDockControl2
        Me.barMainBase.Text = "Custom 3"
        '
        'mnuMain
        '
        Me.mnuMain.Caption = "Main"
        Me.mnuMain.Id = 32
        Me.mnuMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.mnuView, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.mnuExport, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.RefreshButton, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnDockWindow), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.CloseButton, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.mnuMain.Name = "mnuMain"
        '
        'mnuView
        '
        Me.mnuView.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.mnuView.Caption = "View"
        Me.mnuView.Id = 7
        Me.mnuView.ImageOptions.Image = Global.Belnorex.Resources.Images.View16
        Me.mnuView.Name = "mnuView"
        '
        'mnuExport
        '
        Me.mnuExport.Caption = "Export"
        Me.mnuExport.Id = 39
        Me.mnuExport.ImageOptions.Image = Global.Belnorex.Resources.Images.Export16
        Me.mnuExport.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnViewExportAudit), New DevExpress.XtraBars.LinkPersistInfo(Me.btnExportXLSX, True), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnExportXLS, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnExportCSV, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnExportTXT, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnExportHTML, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.mnuExport.Name = "mnuExport"
        '
        'btnViewExportAudit
        '
        Me.btnViewExportAudit.Caption = "View Export Audit"
        Me.btnViewExportAudit.Id = 58
        Me.btnViewExportAudit.ImageOptions.Image = Global.Belnorex.Resources.Images.Audit16
        Me.btnViewExportAudit.Name = "btnViewExportAudit"
        '
        'btnExportXLSX
        '
        Me.btnExportXLSX.Caption = "Excel Spreadsheet Office 2013+ (XLSX)"
        Me.btnExportXLSX.Id = 63
        Me.btnExportXLSX.ImageOptions.Image = Global.Belnorex.Resources.Images.ExportXls16
        Me.btnExportXLSX.Name = "btnExportXLSX"
        '
        'btnExportXLS
        '
        Me.btnExportXLS.Caption = "Excel Spreadsheet (XLS)"
        Me.btnExportXLS.Id = 40
        Me.btnExportXLS.ImageOptions.Image = Global.Belnorex.Resources.Images.ExportXls16
        Me.btnExportXLS.Name = "btnExportXLS"
        '
        'btnExportCSV
        '
        Me.btnExportCSV.Caption = "Comma Separated Values (CSV)"
        Me.btnExportCSV.Id = 41
        Me.btnExportCSV.ImageOptions.Image = Global.Belnorex.Resources.Images.ExportCsv16
        Me.btnExportCSV.Name = "btnExportCSV"
        '
        'btnExportTXT
        '
        Me.btnExportTXT.Caption = "Tab Separated Values (TXT)"
        Me.btnExportTXT.Id = 44
        Me.btnExportTXT.ImageOptions.Image = Global.Belnorex.Resources.Images.ExportTxt16
        Me.btnExportTXT.Name = "btnExportTXT"
        '
        'btnExportHTML
        '
        Me.btnExportHTML.Caption = "Web Page (HTML)"
        Me.btnExportHTML.Id = 42
        Me.btnExportHTML.ImageOptions.Image = Global.Belnorex.Resources.Images.ExportHtml16
        Me.btnExportHTML.Name = "btnExportHTML"
        '
        'RefreshButton
        '
        Me.RefreshButton.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Near
        Me.RefreshButton.Caption = "Refresh"
        Me.RefreshButton.Id = 2
        Me.RefreshButton.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.RefreshSvg
        Me.RefreshButton.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.RefreshButton.Name = "RefreshButton"
        '
        'CloseButton
        '
        Me.CloseButton.Caption = "Close"
        Me.CloseButton.Id = 33
        Me.CloseButton.ImageOptions.Image = Global.Belnorex.Resources.Images.Close16
        Me.CloseButton.Name = "CloseButton"
        '
        'mnuAddColumn
        '
        Me.mnuAddColumn.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.mnuAddColumn.Caption = "Add Column"
        Me.mnuAddColumn.Id = 45
        Me.mnuAddColumn.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.AddColumnSvg
        Me.mnuAddColumn.Name = "mnuAddColumn"
        '
        'mnuReport
        '
        Me.mnuReport.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.mnuReport.Caption = "Reports"
        Me.mnuReport.Id = 35
        Me.mnuReport.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.ReportsSvg
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'mnuShowHeader
        '
        Me.mnuShowHeader.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.mnuShowHeader.BindableChecked = True
        Me.mnuShowHeader.Caption = "Header"
        Me.mnuShowHeader.Checked = True
        Me.mnuShowHeader.Id = 46
        Me.mnuShowHeader.Name = "mnuShowHeader"
        '
        'StandaloneBarDockControl2
        '
        Me.StandaloneBarDockControl2.AutoSize = True
        Me.StandaloneBarDockControl2.CausesValidation = False
        Me.StandaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl2.Location = New System.Drawing.Point(0, 37)
        Me.StandaloneBarDockControl2.Manager = Me.BarManagerBase
        Me.StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        Me.StandaloneBarDockControl2.Size = New System.Drawing.Size(589, 31)
        Me.StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        '
        'barStatusBase
        '
        Me.barStatusBase.BarName = "Custom 3"
        Me.barStatusBase.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.barStatusBase.DockCol = 0
        Me.barStatusBase.DockRow = 0
        Me.barStatusBase.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.barStatusBase.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.lblUpdated), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.baseLoadingProgress, "", False, True, True, 338, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CountLabel), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3)})
        Me.barStatusBase.OptionsBar.AllowQuickCustomization = False
        Me.barStatusBase.OptionsBar.DrawDragBorder = False
        Me.barStatusBase.OptionsBar.UseWholeRow = True
        Me.barStatusBase.Text = "Custom 3"
        '
        'lblUpdated
        '
        Me.lblUpdated.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblUpdated.Caption = "Updated:"
        Me.lblUpdated.Id = 37
        Me.lblUpdated.Name = "lblUpdated"
        '
        'baseLoadingProgress
        '
        Me.baseLoadingProgress.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Near
        Me.baseLoadingProgress.AutoFillWidth = True
        Me.baseLoadingProgress.Caption = "Loading..."
        Me.baseLoadingProgress.Edit = Me.RepositoryItemMarqueeProgressBar2
        Me.baseLoadingProgress.EditValue = "Loading...."
        Me.baseLoadingProgress.Id = 20
        Me.baseLoadingProgress.Name = "baseLoadingProgress"
        Me.baseLoadingProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'RepositoryItemMarqueeProgressBar2
        '
        Me.RepositoryItemMarqueeProgressBar2.Name = "RepositoryItemMarqueeProgressBar2"
        Me.RepositoryItemMarqueeProgressBar2.ProgressAnimationMode = DevExpress.Utils.Drawing.ProgressAnimationMode.PingPong
        Me.RepositoryItemMarqueeProgressBar2.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Broken
        Me.RepositoryItemMarqueeProgressBar2.ShowTitle = True
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Caption = "Showing"
        Me.BarStaticItem1.Id = 27
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'CountLabel
        '
        Me.CountLabel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.CountLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.CountLabel.Caption = "0"
        Me.CountLabel.Id = 29
        Me.CountLabel.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CountLabel.ItemAppearance.Normal.Options.UseFont = True
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.BarStaticItem3.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem3.Caption = "Records" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.BarStaticItem3.Id = 30
        Me.BarStaticItem3.Name = "BarStaticItem3"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManagerBase
        Me.barDockControlTop.Size = New System.Drawing.Size(589, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManagerBase
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 318)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(589, 0)
        Me.barDockControlRight.Manager = Me.BarManagerBase
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 318)
        '
        'StatusProgress
        '
        Me.StatusProgress.Caption = "BarEditItem1"
        Me.StatusProgress.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.StatusProgress.Id = 0
        Me.StatusProgress.Name = "StatusProgress"
        Me.StatusProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'StatusText
        '
        Me.StatusText.Caption = "Loading..."
        Me.StatusText.Id = 1
        Me.StatusText.Name = "StatusText"
        Me.StatusText.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.BarButtonItem3.Caption = "Notification Groups"
        Me.BarButtonItem3.Id = 5
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Test"
        Me.BarButtonItem4.Id = 6
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'ViewBMSDefault
        '
        Me.ViewBMSDefault.Caption = "Load Default View"
        Me.ViewBMSDefault.Id = 9
        Me.ViewBMSDefault.ImageOptions.Image = Global.Belnorex.Resources.Images.UICustomisation16
        Me.ViewBMSDefault.Name = "ViewBMSDefault"
        '
        'ViewOptionScrollbarButton
        '
        Me.ViewOptionScrollbarButton.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionScrollbarButton.Caption = "Fit Columns To Window"
        Me.ViewOptionScrollbarButton.Down = True
        Me.ViewOptionScrollbarButton.Id = 11
        Me.ViewOptionScrollbarButton.Name = "ViewOptionScrollbarButton"
        ToolTipTitleItem1.Text = "Show Scrollbars"
        ToolTipItem1.LeftIndent = 6
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.ViewOptionScrollbarButton.SuperTip = SuperToolTip1
        '
        'ViewOptionGroupPanelButton
        '
        Me.ViewOptionGroupPanelButton.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionGroupPanelButton.Caption = "Show Group Panel"
        Me.ViewOptionGroupPanelButton.Id = 12
        Me.ViewOptionGroupPanelButton.Name = "ViewOptionGroupPanelButton"
        '
        'ViewOptionFilterPanelButton
        '
        Me.ViewOptionFilterPanelButton.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionFilterPanelButton.Caption = "Show Filter Panel"
        Me.ViewOptionFilterPanelButton.Down = True
        Me.ViewOptionFilterPanelButton.Id = 13
        Me.ViewOptionFilterPanelButton.Name = "ViewOptionFilterPanelButton"
        '
        'ShowColumnCustomiserButton
        '
        Me.ShowColumnCustomiserButton.Caption = "Show Column Customiser"
        Me.ShowColumnCustomiserButton.Id = 14
        Me.ShowColumnCustomiserButton.Name = "ShowColumnCustomiserButton"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Manufacturers"
        Me.BarButtonItem5.Id = 19
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BatchUpdateDealerGeozones
        '
        Me.BatchUpdateDealerGeozones.Caption = "Update Geozones"
        Me.BatchUpdateDealerGeozones.Id = 22
        Me.BatchUpdateDealerGeozones.Name = "BatchUpdateDealerGeozones"
        '
        'LoadingLabel
        '
        Me.LoadingLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.LoadingLabel.Caption = "Loading..."
        Me.LoadingLabel.Id = 23
        Me.LoadingLabel.Name = "LoadingLabel"
        Me.LoadingLabel.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'ViewOptionAutoFitColumnsButton
        '
        Me.ViewOptionAutoFitColumnsButton.Caption = "Fit Columns To Data"
        Me.ViewOptionAutoFitColumnsButton.Id = 26
        Me.ViewOptionAutoFitColumnsButton.Name = "ViewOptionAutoFitColumnsButton"
        ToolTipTitleItem2.Text = "Autofit Columns"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "This will resize the columns so that the current visible data fits within the col" & _
    "umn."
        ToolTipTitleItem3.LeftIndent = 6
        ToolTipTitleItem3.Text = "NOTE: This is not possible if you have the Fixed Width Grid enabled. As that will" & _
    " control the width of the columns automatically."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        Me.ViewOptionAutoFitColumnsButton.SuperTip = SuperToolTip2
        '
        'btnDockWindow
        '
        Me.btnDockWindow.Caption = "Undock from Main Window"
        Me.btnDockWindow.Id = 34
        Me.btnDockWindow.ImageOptions.Image = CType(resources.GetObject("btnDockWindow.ImageOptions.Image"), System.Drawing.Image)
        Me.btnDockWindow.Name = "btnDockWindow"
        '
        'btnViewManage
        '
        Me.btnViewManage.Caption = "Manage Custom Views..."
        Me.btnViewManage.Id = 36
        Me.btnViewManage.ImageOptions.Image = Global.Belnorex.Resources.Images.UICustomisation16
        Me.btnViewManage.Name = "btnViewManage"
        '
        'btnShowGroupFooter
        '
        Me.btnShowGroupFooter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnShowGroupFooter.Caption = "Show Group Footers"
        Me.btnShowGroupFooter.Id = 47
        Me.btnShowGroupFooter.Name = "btnShowGroupFooter"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 48
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'ViewOptionsGroupFooter
        '
        Me.ViewOptionsGroupFooter.Caption = "Show Group Footers"
        Me.ViewOptionsGroupFooter.Id = 49
        Me.ViewOptionsGroupFooter.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ViewOptionsGroupFooterAlways), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewOptionsGroupFooterExpanded), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewOptionsGroupFooterNever)})
        Me.ViewOptionsGroupFooter.Name = "ViewOptionsGroupFooter"
        '
        'ViewOptionsGroupFooterAlways
        '
        Me.ViewOptionsGroupFooterAlways.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionsGroupFooterAlways.Caption = "Always"
        Me.ViewOptionsGroupFooterAlways.GroupIndex = 100
        Me.ViewOptionsGroupFooterAlways.Id = 50
        Me.ViewOptionsGroupFooterAlways.Name = "ViewOptionsGroupFooterAlways"
        '
        'ViewOptionsGroupFooterExpanded
        '
        Me.ViewOptionsGroupFooterExpanded.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionsGroupFooterExpanded.Caption = "Only When Expanded"
        Me.ViewOptionsGroupFooterExpanded.GroupIndex = 100
        Me.ViewOptionsGroupFooterExpanded.Id = 51
        Me.ViewOptionsGroupFooterExpanded.Name = "ViewOptionsGroupFooterExpanded"
        '
        'ViewOptionsGroupFooterNever
        '
        Me.ViewOptionsGroupFooterNever.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionsGroupFooterNever.Caption = "Never"
        Me.ViewOptionsGroupFooterNever.GroupIndex = 100
        Me.ViewOptionsGroupFooterNever.Id = 52
        Me.ViewOptionsGroupFooterNever.Name = "ViewOptionsGroupFooterNever"
        '
        'ViewOptionsShowFooter
        '
        Me.ViewOptionsShowFooter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.ViewOptionsShowFooter.Caption = "Show Footer"
        Me.ViewOptionsShowFooter.Id = 53
        Me.ViewOptionsShowFooter.Name = "ViewOptionsShowFooter"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Fit Columns"
        Me.BarSubItem1.Id = 54
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.ViewOptionScrollbarButton, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewOptionAutoFitColumnsButton)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Auto Filter Type"
        Me.BarSubItem2.Id = 55
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'chkViewAutoFilterDefault
        '
        Me.chkViewAutoFilterDefault.BindableChecked = True
        Me.chkViewAutoFilterDefault.Caption = "Default"
        Me.chkViewAutoFilterDefault.Checked = True
        Me.chkViewAutoFilterDefault.Id = 56
        Me.chkViewAutoFilterDefault.Name = "chkViewAutoFilterDefault"
        '
        'chkViewAutoFilterContains
        '
        Me.chkViewAutoFilterContains.Caption = "Contains"
        Me.chkViewAutoFilterContains.Id = 57
        Me.chkViewAutoFilterContains.Name = "chkViewAutoFilterContains"
        '
        'mnuViewSave
        '
        Me.mnuViewSave.Caption = "Save Current View ..."
        Me.mnuViewSave.Id = 60
        Me.mnuViewSave.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.SaveSvg
        Me.mnuViewSave.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnViewSaveNew, True)})
        Me.mnuViewSave.Name = "mnuViewSave"
        '
        'btnViewSaveNew
        '
        Me.btnViewSaveNew.Caption = "New View ..."
        Me.btnViewSaveNew.Id = 62
        Me.btnViewSaveNew.ImageOptions.Image = Global.Belnorex.Resources.Images.Add16
        Me.btnViewSaveNew.Name = "btnViewSaveNew"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Load Global Default View"
        Me.BarButtonItem6.Id = 61
        Me.BarButtonItem6.ImageOptions.Image = Global.Belnorex.Resources.Images.UICustomisation16
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'Bar2
        '
        Me.Bar2.BarName = "StatusBar"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar2.FloatLocation = New System.Drawing.Point(137, 864)
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.baseLoadingProgress, "", False, True, True, 143), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CountLabel), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "StatusBar"
        '
        'BaseMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(589, 344)
        Me.Controls.Add(Me.StandaloneBarDockControl2)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "BaseMonitor"
        CType(Me.HeaderPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeaderPanel.ResumeLayout(False)
        CType(Me.BaseMonitorPictureEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManagerBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HeaderPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BaseMonitorPictureEdit As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents BaseMonitorLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents mnuView As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ShowColumnCustomiserButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionAutoFitColumnsButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionScrollbarButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionGroupPanelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionFilterPanelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewBMSDefault As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewSaveAs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StandaloneBarDockControl2 As DevExpress.XtraBars.StandaloneBarDockControl
    Public WithEvents baseLoadingProgress As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemMarqueeProgressBar2 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents StatusProgress As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents StatusText As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BatchUpdateDealerGeozones As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LoadingLabel As DevExpress.XtraBars.BarStaticItem
    Protected WithEvents barMainBase As DevExpress.XtraBars.Bar
    Public WithEvents barStatusBase As DevExpress.XtraBars.Bar
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents mnuMain As DevExpress.XtraBars.BarSubItem
    Friend WithEvents CloseButton As DevExpress.XtraBars.BarButtonItem
    Protected WithEvents BarManagerBase As DevExpress.XtraBars.BarManager
    Public WithEvents RefreshButton As DevExpress.XtraBars.BarButtonItem
    Private WithEvents CountLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents btnDockWindow As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuReport As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnViewManage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblUpdated As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents mnuExport As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnExportXLS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnExportCSV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnExportHTML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnExportTXT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuAddColumn As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuShowHeader As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnShowGroupFooter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionsGroupFooter As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ViewOptionsGroupFooterAlways As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionsGroupFooterExpanded As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionsGroupFooterNever As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewOptionsShowFooter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents chkViewAutoFilterDefault As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkViewAutoFilterContains As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnViewExportAudit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuViewSave As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnViewSaveNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnExportXLSX As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
