<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridAttachment
    Inherits Belnorex.xUi.BaseControl

    'Component overrides dispose to clean up component list.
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
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridAttachment))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.gcAttachment = New DevExpress.XtraGrid.GridControl()
        Me.gvAttachment = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.JobAttachmentDetailBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colAction = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.AttachmentActionEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colCategory = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colFileSize = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDate = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colAddedBy = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colArchived = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.JobAttachmentGridCreationBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.JobAttachmentGridLastModifiedBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.RepositoryItemMemoEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemDateEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RepositoryItemComboBox7 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemLookUpEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemMemoExEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.MainMenu = New DevExpress.XtraBars.Bar()
        Me.AddButton = New DevExpress.XtraBars.BarButtonItem()
        Me.RefreshButton = New DevExpress.XtraBars.BarButtonItem()
        Me.chkArchived = New DevExpress.XtraBars.BarCheckItem()
        Me.StatusBar = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.CountLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.NewRecordLabel = New DevExpress.XtraEditors.LabelControl()
        Me.NotSupportedLabel = New DevExpress.XtraEditors.LabelControl()
        CType(Me.gcAttachment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvAttachment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AttachmentActionEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit6.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcAttachment
        '
        Me.gcAttachment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcAttachment.Location = New System.Drawing.Point(0, 31)
        Me.gcAttachment.MainView = Me.gvAttachment
        Me.gcAttachment.Name = "gcAttachment"
        Me.gcAttachment.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit6, Me.RepositoryItemDateEdit6, Me.RepositoryItemComboBox7, Me.RepositoryItemLookUpEdit6, Me.RepositoryItemMemoExEdit6, Me.AttachmentActionEdit})
        Me.gcAttachment.Size = New System.Drawing.Size(937, 549)
        Me.gcAttachment.TabIndex = 6
        Me.gcAttachment.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvAttachment})
        '
        'gvAttachment
        '
        Me.gvAttachment.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.JobAttachmentDetailBand, Me.JobAttachmentGridCreationBand, Me.JobAttachmentGridLastModifiedBand})
        Me.gvAttachment.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colAction, Me.colDate, Me.colAddedBy, Me.colName, Me.colDescription, Me.colFileSize, Me.colCategory, Me.colArchived})
        Me.gvAttachment.CustomizationFormBounds = New System.Drawing.Rectangle(0, 486, 217, 220)
        Me.gvAttachment.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.gvAttachment.GridControl = Me.gcAttachment
        Me.gvAttachment.Name = "gvAttachment"
        Me.gvAttachment.OptionsDetail.EnableMasterViewMode = False
        Me.gvAttachment.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvAttachment.OptionsView.EnableAppearanceEvenRow = True
        Me.gvAttachment.OptionsView.ShowBands = False
        Me.gvAttachment.OptionsView.ShowDetailButtons = False
        Me.gvAttachment.OptionsView.ShowGroupPanel = False
        Me.gvAttachment.OptionsView.ShowIndicator = False
        Me.gvAttachment.OptionsView.ShowPreview = True
        Me.gvAttachment.PreviewFieldName = "Description"
        Me.gvAttachment.PreviewIndent = 10
        Me.gvAttachment.RowSeparatorHeight = 2
        Me.gvAttachment.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colDate, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'JobAttachmentDetailBand
        '
        Me.JobAttachmentDetailBand.Caption = "Details"
        Me.JobAttachmentDetailBand.Columns.Add(Me.colAction)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colCategory)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colName)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colFileSize)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colDate)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colAddedBy)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colArchived)
        Me.JobAttachmentDetailBand.Columns.Add(Me.colDescription)
        Me.JobAttachmentDetailBand.MinWidth = 20
        Me.JobAttachmentDetailBand.Name = "JobAttachmentDetailBand"
        Me.JobAttachmentDetailBand.VisibleIndex = 0
        Me.JobAttachmentDetailBand.Width = 960
        '
        'colAction
        '
        Me.colAction.Caption = "actions"
        Me.colAction.ColumnEdit = Me.AttachmentActionEdit
        Me.colAction.FieldName = "AttachmentColAction"
        Me.colAction.Name = "colAction"
        Me.colAction.OptionsColumn.AllowMove = False
        Me.colAction.OptionsColumn.AllowSize = False
        Me.colAction.OptionsColumn.FixedWidth = True
        Me.colAction.OptionsColumn.ShowCaption = False
        Me.colAction.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colAction.Visible = True
        Me.colAction.Width = 87
        '
        'AttachmentActionEdit
        '
        Me.AttachmentActionEdit.AutoHeight = False
        EditorButtonImageOptions1.EnableTransparency = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        EditorButtonImageOptions3.EnableTransparency = False
        EditorButtonImageOptions3.Image = CType(resources.GetObject("EditorButtonImageOptions3.Image"), System.Drawing.Image)
        Me.AttachmentActionEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Edit", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "Open File", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Delete", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "Delete attachment", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.AttachmentActionEdit.Name = "AttachmentActionEdit"
        Me.AttachmentActionEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colCategory
        '
        Me.colCategory.Caption = "Category"
        Me.colCategory.Name = "colCategory"
        Me.colCategory.OptionsColumn.AllowEdit = False
        Me.colCategory.OptionsColumn.AllowFocus = False
        Me.colCategory.Visible = True
        Me.colCategory.Width = 113
        '
        'colName
        '
        Me.colName.Caption = "Title"
        Me.colName.FieldName = "Name"
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        Me.colName.OptionsColumn.AllowFocus = False
        Me.colName.OptionsColumn.ReadOnly = True
        Me.colName.Visible = True
        Me.colName.Width = 394
        '
        'colFileSize
        '
        Me.colFileSize.Caption = "Size"
        Me.colFileSize.DisplayFormat.FormatString = "{0:#,###0.00} Kb"
        Me.colFileSize.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFileSize.FieldName = "FileSize"
        Me.colFileSize.Name = "colFileSize"
        Me.colFileSize.OptionsColumn.AllowEdit = False
        Me.colFileSize.OptionsColumn.AllowFocus = False
        Me.colFileSize.OptionsColumn.ReadOnly = True
        Me.colFileSize.Visible = True
        '
        'colDate
        '
        Me.colDate.Caption = "Added On"
        Me.colDate.DisplayFormat.FormatString = "ddd dd-MMM-yy"
        Me.colDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDate.FieldName = "CreatedOn"
        Me.colDate.Name = "colDate"
        Me.colDate.OptionsColumn.AllowEdit = False
        Me.colDate.OptionsColumn.AllowFocus = False
        Me.colDate.Visible = True
        Me.colDate.Width = 98
        '
        'colAddedBy
        '
        Me.colAddedBy.Caption = "Added By"
        Me.colAddedBy.FieldName = "CreatedBy.Fullname"
        Me.colAddedBy.Name = "colAddedBy"
        Me.colAddedBy.OptionsColumn.AllowEdit = False
        Me.colAddedBy.OptionsColumn.AllowFocus = False
        Me.colAddedBy.Visible = True
        Me.colAddedBy.Width = 97
        '
        'colArchived
        '
        Me.colArchived.Caption = "Archived?"
        Me.colArchived.Name = "colArchived"
        Me.colArchived.OptionsColumn.AllowEdit = False
        Me.colArchived.OptionsColumn.AllowFocus = False
        Me.colArchived.Visible = True
        Me.colArchived.Width = 96
        '
        'colDescription
        '
        Me.colDescription.Caption = "Description"
        Me.colDescription.FieldName = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.OptionsColumn.AllowEdit = False
        Me.colDescription.OptionsColumn.ReadOnly = True
        '
        'JobAttachmentGridCreationBand
        '
        Me.JobAttachmentGridCreationBand.Caption = "Creation Details"
        Me.JobAttachmentGridCreationBand.MinWidth = 20
        Me.JobAttachmentGridCreationBand.Name = "JobAttachmentGridCreationBand"
        Me.JobAttachmentGridCreationBand.Visible = False
        Me.JobAttachmentGridCreationBand.VisibleIndex = -1
        Me.JobAttachmentGridCreationBand.Width = 200
        '
        'JobAttachmentGridLastModifiedBand
        '
        Me.JobAttachmentGridLastModifiedBand.Caption = "Last Modified Details"
        Me.JobAttachmentGridLastModifiedBand.MinWidth = 20
        Me.JobAttachmentGridLastModifiedBand.Name = "JobAttachmentGridLastModifiedBand"
        Me.JobAttachmentGridLastModifiedBand.Visible = False
        Me.JobAttachmentGridLastModifiedBand.VisibleIndex = -1
        Me.JobAttachmentGridLastModifiedBand.Width = 200
        '
        'RepositoryItemMemoEdit6
        '
        Me.RepositoryItemMemoEdit6.Name = "RepositoryItemMemoEdit6"
        '
        'RepositoryItemDateEdit6
        '
        Me.RepositoryItemDateEdit6.AutoHeight = False
        Me.RepositoryItemDateEdit6.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit6.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit6.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Classic
        Me.RepositoryItemDateEdit6.Name = "RepositoryItemDateEdit6"
        Me.RepositoryItemDateEdit6.ShowPopupShadow = False
        Me.RepositoryItemDateEdit6.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        '
        'RepositoryItemComboBox7
        '
        Me.RepositoryItemComboBox7.AutoHeight = False
        Me.RepositoryItemComboBox7.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox7.Name = "RepositoryItemComboBox7"
        '
        'RepositoryItemLookUpEdit6
        '
        Me.RepositoryItemLookUpEdit6.AutoHeight = False
        Me.RepositoryItemLookUpEdit6.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit6.Name = "RepositoryItemLookUpEdit6"
        '
        'RepositoryItemMemoExEdit6
        '
        Me.RepositoryItemMemoExEdit6.AutoHeight = False
        Me.RepositoryItemMemoExEdit6.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemMemoExEdit6.Name = "RepositoryItemMemoExEdit6"
        Me.RepositoryItemMemoExEdit6.ShowIcon = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.MainMenu, Me.StatusBar})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.AddButton, Me.BarStaticItem1, Me.CountLabel, Me.RefreshButton, Me.chkArchived})
        Me.BarManager1.MaxItemId = 7
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMarqueeProgressBar1})
        Me.BarManager1.StatusBar = Me.StatusBar
        '
        'MainMenu
        '
        Me.MainMenu.BarName = "Tools"
        Me.MainMenu.DockCol = 0
        Me.MainMenu.DockRow = 0
        Me.MainMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.MainMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.AddButton), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.RefreshButton, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.chkArchived)})
        Me.MainMenu.OptionsBar.AllowQuickCustomization = False
        Me.MainMenu.OptionsBar.DisableCustomization = True
        Me.MainMenu.OptionsBar.DrawDragBorder = False
        Me.MainMenu.OptionsBar.UseWholeRow = True
        Me.MainMenu.Text = "Tools"
        '
        'AddButton
        '
        Me.AddButton.Caption = "Add Attachment"
        Me.AddButton.Id = 0
        Me.AddButton.Name = "AddButton"
        '
        'RefreshButton
        '
        Me.RefreshButton.Caption = "Refresh"
        Me.RefreshButton.Id = 5
        Me.RefreshButton.ImageOptions.Image = CType(resources.GetObject("RefreshButton.ImageOptions.Image"), System.Drawing.Image)
        Me.RefreshButton.Name = "RefreshButton"
        '
        'chkArchived
        '
        Me.chkArchived.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.chkArchived.Caption = "Show Archived"
        Me.chkArchived.Id = 6
        Me.chkArchived.Name = "chkArchived"
        '
        'StatusBar
        '
        Me.StatusBar.BarName = "Status bar"
        Me.StatusBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.StatusBar.DockCol = 0
        Me.StatusBar.DockRow = 0
        Me.StatusBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.StatusBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CountLabel)})
        Me.StatusBar.OptionsBar.AllowQuickCustomization = False
        Me.StatusBar.OptionsBar.DrawDragBorder = False
        Me.StatusBar.OptionsBar.UseWholeRow = True
        Me.StatusBar.Text = "Status bar"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Caption = "Attachments Count:"
        Me.BarStaticItem1.Id = 1
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'CountLabel
        '
        Me.CountLabel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.CountLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.CountLabel.Caption = "0"
        Me.CountLabel.Id = 2
        Me.CountLabel.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.CountLabel.ItemAppearance.Normal.Options.UseFont = True
        Me.CountLabel.Name = "CountLabel"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(937, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 580)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(937, 25)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 549)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(937, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 549)
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'NewRecordLabel
        '
        Me.NewRecordLabel.AllowHtmlString = True
        Me.NewRecordLabel.Appearance.Options.UseTextOptions = True
        Me.NewRecordLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NewRecordLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.NewRecordLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewRecordLabel.Location = New System.Drawing.Point(0, 31)
        Me.NewRecordLabel.Name = "NewRecordLabel"
        Me.NewRecordLabel.Size = New System.Drawing.Size(937, 549)
        Me.NewRecordLabel.TabIndex = 7
        Me.NewRecordLabel.Text = "<b>Cannot add attachments until your new record is saved</B>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<i>Bit hard to attach to somet" & _
    "hing that doesn't exist yet</i>"
        '
        'NotSupportedLabel
        '
        Me.NotSupportedLabel.AllowDrop = True
        Me.NotSupportedLabel.AllowHtmlString = True
        Me.NotSupportedLabel.Appearance.Options.UseTextOptions = True
        Me.NotSupportedLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NotSupportedLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.NotSupportedLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotSupportedLabel.Location = New System.Drawing.Point(0, 31)
        Me.NotSupportedLabel.Name = "NotSupportedLabel"
        Me.NotSupportedLabel.Size = New System.Drawing.Size(937, 549)
        Me.NotSupportedLabel.TabIndex = 8
        Me.NotSupportedLabel.Text = "<b>This type of record doesn't support attachments</B>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<i>BMS is constantly under deve" & _
    "lopment and this may change in future versions</i>"
        '
        'BelnorexGridAttachment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gcAttachment)
        Me.Controls.Add(Me.NotSupportedLabel)
        Me.Controls.Add(Me.NewRecordLabel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridAttachment"
        Me.Size = New System.Drawing.Size(937, 605)
        CType(Me.gcAttachment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvAttachment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AttachmentActionEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit6.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gcAttachment As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvAttachment As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents colAction As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents AttachmentActionEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colName As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colFileSize As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents RepositoryItemMemoEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemDateEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositoryItemComboBox7 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemLookUpEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemMemoExEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents MainMenu As DevExpress.XtraBars.Bar
    Friend WithEvents AddButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StatusBar As DevExpress.XtraBars.Bar
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents CountLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents RefreshButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NewRecordLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents NotSupportedLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colDate As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colAddedBy As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCategory As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents JobAttachmentDetailBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents JobAttachmentGridCreationBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents JobAttachmentGridLastModifiedBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents chkArchived As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents colArchived As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
End Class
