Imports DevExpress
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views

Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridNoteMonitor
    Inherits BaseControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
        If ISession IsNot Nothing Then
            ISession.Dispose()
        End If
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(BelnorexGridNoteMonitor))
        Dim EditorButtonImageOptions1 As XtraEditors.Controls.EditorButtonImageOptions = New XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As XtraEditors.Controls.EditorButtonImageOptions = New XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As XtraEditors.Controls.EditorButtonImageOptions = New XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As Utils.SerializableAppearanceObject = New Utils.SerializableAppearanceObject()
        Me.BarManager1 = New XtraBars.BarManager(Me.components)
        Me.Bar1 = New XtraBars.Bar()
        Me.BarButtonItem1 = New XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New XtraBars.BarStaticItem()
        Me.BarEditItem1 = New XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New XtraEditors.Repository.RepositoryItemDateEdit()
        Me.btnDealer = New XtraBars.BarCheckItem()
        Me.BarSubItem2 = New XtraBars.BarSubItem()
        Me.mnuTransferCallback = New XtraBars.BarEditItem()
        Me.luUser = New XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.prgTransfer = New XtraBars.BarEditItem()
        Me.rprgTransfer = New XtraEditors.Repository.RepositoryItemProgressBar()
        Me.BarSubItem1 = New XtraBars.BarSubItem()
        Me.chkShowSimple = New XtraBars.BarButtonItem()
        Me.chkShowPreview = New XtraBars.BarButtonItem()
        Me.chkTypeColor = New XtraBars.BarButtonItem()
        Me.chkAgeColor = New XtraBars.BarButtonItem()
        Me.chkShowUserManager = New XtraBars.BarCheckItem()
        Me.barDockControlTop = New XtraBars.BarDockControl()
        Me.barDockControlBottom = New XtraBars.BarDockControl()
        Me.barDockControlLeft = New XtraBars.BarDockControl()
        Me.barDockControlRight = New XtraBars.BarDockControl()
        Me.gcReminder = New XtraGrid.GridControl()
        Me.gvReminder = New XtraGrid.Views.Grid.GridView()
        Me.colSimpleAge = New XtraGrid.Columns.GridColumn()
        Me.colSimpleFile = New XtraGrid.Columns.GridColumn()
        Me.colSimpleNoteBy = New XtraGrid.Columns.GridColumn()
        Me.colDealer = New XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New XtraGrid.Columns.GridColumn()
        Me.colSimpleNote = New XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New XtraGrid.Columns.GridColumn()
        Me.colSimpleReminderNote = New XtraGrid.Columns.GridColumn()
        Me.colSimpleDue = New XtraGrid.Columns.GridColumn()
        Me.LayoutOpenReminderButton = New XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemMemoEdit1 = New XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.ReminderNoteEdit = New XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.OriginalNoteEdit = New XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.RepositoryItemImageComboBox1 = New XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.ToolTipController1 = New Utils.ToolTipController(Me.components)
        Me.CallbackGridView = New XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand7 = New XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand8 = New XtraGrid.Views.BandedGrid.GridBand()
        Me.colReminderDue = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colFile = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDealer1 = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colReminderFor = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colAge = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colNoteBy = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colReminderNote = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedOn = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridColumn23 = New XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.TreeListEntity1 = New BelnorexEntityTreeList()
        Me.SplitterControl1 = New XtraEditors.SplitterControl()
        Me.ImageCollection1 = New Utils.ImageCollection(Me.components)
        CType(Me.BarManager1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luUser, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rprgTransfer, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcReminder, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvReminder, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutOpenReminderButton, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReminderNoteEdit, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OriginalNoteEdit, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CallbackGridView, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeListEntity1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New XtraBars.BarItem() {Me.BarButtonItem1, Me.BarEditItem1, Me.BarStaticItem1, Me.mnuTransferCallback, Me.prgTransfer, Me.BarSubItem1, Me.chkShowSimple, Me.chkShowPreview, Me.BarSubItem2, Me.chkTypeColor, Me.chkAgeColor, Me.btnDealer, Me.chkShowUserManager})
        Me.BarManager1.MaxItemId = 15
        Me.BarManager1.RepositoryItems.AddRange(New XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit1, Me.luUser, Me.rprgTransfer})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = XtraBars.BarDockStyle.Top
        Me.Bar1.FloatLocation = New Point(360, 551)
        Me.Bar1.LinksPersistInfo.AddRange(New XtraBars.LinkPersistInfo() {New XtraBars.LinkPersistInfo(XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem1, XtraBars.BarItemPaintStyle.CaptionGlyph), New XtraBars.LinkPersistInfo(Me.BarStaticItem1, True), New XtraBars.LinkPersistInfo(XtraBars.BarLinkUserDefines.Width, Me.BarEditItem1, "", False, True, True, 97), New XtraBars.LinkPersistInfo(Me.btnDealer, True), New XtraBars.LinkPersistInfo(Me.BarSubItem2, True), New XtraBars.LinkPersistInfo(Me.prgTransfer), New XtraBars.LinkPersistInfo(Me.BarSubItem1)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Refresh"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), Image)
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Border = XtraEditors.Controls.BorderStyles.NoBorder
        Me.BarStaticItem1.Caption = "Due by:"
        Me.BarStaticItem1.Id = 3
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Reminder up until"
        Me.BarEditItem1.Edit = Me.RepositoryItemDateEdit1
        Me.BarEditItem1.EditWidth = 128
        Me.BarEditItem1.Id = 2
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New EditorButton() {New EditorButton(XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New EditorButton() {New EditorButton()})
        Me.RepositoryItemDateEdit1.CalendarView = XtraEditors.Repository.CalendarView.Vista
        Me.RepositoryItemDateEdit1.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.RepositoryItemDateEdit1.DisplayFormat.FormatType = Utils.FormatType.Custom
        Me.RepositoryItemDateEdit1.EditFormat.FormatString = "dd-MMM-yy"
        Me.RepositoryItemDateEdit1.EditFormat.FormatType = Utils.FormatType.Custom
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.VistaDisplayMode = Utils.DefaultBoolean.True
        '
        'btnDealer
        '
        Me.btnDealer.Caption = "Show Dealer"
        Me.btnDealer.Id = 13
        Me.btnDealer.Name = "btnDealer"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Transfer"
        Me.BarSubItem2.Id = 10
        Me.BarSubItem2.LinksPersistInfo.AddRange(New XtraBars.LinkPersistInfo() {New XtraBars.LinkPersistInfo(XtraBars.BarLinkUserDefines.PaintStyle, Me.mnuTransferCallback, XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'mnuTransferCallback
        '
        Me.mnuTransferCallback.AutoHideEdit = False
        Me.mnuTransferCallback.Caption = "Transfer selected notes to:"
        Me.mnuTransferCallback.Edit = Me.luUser
        Me.mnuTransferCallback.EditWidth = 208
        Me.mnuTransferCallback.Id = 4
        Me.mnuTransferCallback.Name = "mnuTransferCallback"
        '
        'luUser
        '
        Me.luUser.AutoHeight = False
        Me.luUser.Buttons.AddRange(New EditorButton() {New EditorButton(XtraEditors.Controls.ButtonPredefines.Combo), New EditorButton(XtraEditors.Controls.ButtonPredefines.Glyph, "Transfer", -1, True, True, False, EditorButtonImageOptions1, New Utils.KeyShortcut(Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, Utils.ToolTipAnchor.Default)})
        Me.luUser.Name = "luUser"
        Me.luUser.NullText = "<select user>"
        '
        'prgTransfer
        '
        Me.prgTransfer.Caption = "Transferrinng"
        Me.prgTransfer.Edit = Me.rprgTransfer
        Me.prgTransfer.EditWidth = 141
        Me.prgTransfer.Id = 5
        Me.prgTransfer.Name = "prgTransfer"
        Me.prgTransfer.Visibility = XtraBars.BarItemVisibility.Never
        '
        'rprgTransfer
        '
        Me.rprgTransfer.Name = "rprgTransfer"
        Me.rprgTransfer.PercentView = False
        Me.rprgTransfer.ProgressViewStyle = XtraEditors.Controls.ProgressViewStyle.Solid
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Alignment = XtraBars.BarItemLinkAlignment.Right
        Me.BarSubItem1.Caption = "View"
        Me.BarSubItem1.Id = 7
        Me.BarSubItem1.LinksPersistInfo.AddRange(New XtraBars.LinkPersistInfo() {New XtraBars.LinkPersistInfo(Me.chkShowSimple), New XtraBars.LinkPersistInfo(Me.chkShowPreview), New XtraBars.LinkPersistInfo(Me.chkTypeColor), New XtraBars.LinkPersistInfo(Me.chkAgeColor), New XtraBars.LinkPersistInfo(Me.chkShowUserManager)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'chkShowSimple
        '
        Me.chkShowSimple.ButtonStyle = XtraBars.BarButtonStyle.Check
        Me.chkShowSimple.Caption = "Simple View"
        Me.chkShowSimple.Down = True
        Me.chkShowSimple.Id = 8
        Me.chkShowSimple.Name = "chkShowSimple"
        '
        'chkShowPreview
        '
        Me.chkShowPreview.ButtonStyle = XtraBars.BarButtonStyle.Check
        Me.chkShowPreview.Caption = "Show Note Preview"
        Me.chkShowPreview.Id = 9
        Me.chkShowPreview.Name = "chkShowPreview"
        '
        'chkTypeColor
        '
        Me.chkTypeColor.ButtonStyle = XtraBars.BarButtonStyle.Check
        Me.chkTypeColor.Caption = "Show Type Colors"
        Me.chkTypeColor.Down = True
        Me.chkTypeColor.Id = 11
        Me.chkTypeColor.Name = "chkTypeColor"
        '
        'chkAgeColor
        '
        Me.chkAgeColor.ButtonStyle = XtraBars.BarButtonStyle.Check
        Me.chkAgeColor.Caption = "Show Age Colors"
        Me.chkAgeColor.Down = True
        Me.chkAgeColor.Id = 12
        Me.chkAgeColor.Name = "chkAgeColor"
        '
        'chkShowUserManager
        '
        Me.chkShowUserManager.Caption = "Show User Manager"
        Me.chkShowUserManager.Id = 14
        Me.chkShowUserManager.Name = "chkShowUserManager"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(999, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New Point(0, 717)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(999, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 686)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New Point(999, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 686)
        '
        'gcReminder
        '
        Me.gcReminder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcReminder.Location = New Point(253, 31)
        Me.gcReminder.MainView = Me.gvReminder
        Me.gcReminder.MenuManager = Me.BarManager1
        Me.gcReminder.Name = "gcReminder"
        Me.gcReminder.RepositoryItems.AddRange(New XtraEditors.Repository.RepositoryItem() {Me.LayoutOpenReminderButton, Me.RepositoryItemMemoEdit1, Me.ReminderNoteEdit, Me.OriginalNoteEdit, Me.RepositoryItemImageComboBox1})
        Me.gcReminder.Size = New System.Drawing.Size(746, 686)
        Me.gcReminder.TabIndex = 4
        Me.gcReminder.ToolTipController = Me.ToolTipController1
        Me.gcReminder.ViewCollection.AddRange(New Base.BaseView() {Me.gvReminder, Me.CallbackGridView})
        '
        'gvReminder
        '
        Me.gvReminder.Appearance.Preview.BackColor = Color.Transparent
        Me.gvReminder.Appearance.Preview.Options.UseBackColor = True
        Me.gvReminder.Columns.AddRange(New Columns.GridColumn() {Me.colSimpleAge, Me.colSimpleFile, Me.colSimpleNoteBy, Me.colDealer, Me.GridColumn4, Me.colSimpleNote, Me.GridColumn6, Me.colSimpleReminderNote, Me.colSimpleDue})
        Me.gvReminder.FocusRectStyle = XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.gvReminder.GridControl = Me.gcReminder
        Me.gvReminder.Name = "gvReminder"
        Me.gvReminder.OptionsDetail.EnableMasterViewMode = False
        Me.gvReminder.OptionsSelection.MultiSelect = True
        Me.gvReminder.OptionsView.ShowGroupPanel = False
        Me.gvReminder.OptionsView.ShowIndicator = False
        Me.gvReminder.PreviewFieldName = "Notes"
        Me.gvReminder.RowSeparatorHeight = 1
        Me.gvReminder.SortInfo.AddRange(New Columns.GridColumnSortInfo() {New Columns.GridColumnSortInfo(Me.colSimpleDue, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.gvReminder.ViewCaption = "Your reminders that are due..."
        '
        'colSimpleAge
        '
        Me.colSimpleAge.Caption = "Age (Days)"
        Me.colSimpleAge.FieldName = "OverdueDays"
        Me.colSimpleAge.Name = "colSimpleAge"
        Me.colSimpleAge.OptionsColumn.FixedWidth = True
        Me.colSimpleAge.Visible = True
        Me.colSimpleAge.VisibleIndex = 0
        Me.colSimpleAge.Width = 36
        '
        'colSimpleFile
        '
        Me.colSimpleFile.AppearanceCell.Options.UseTextOptions = True
        Me.colSimpleFile.AppearanceCell.TextOptions.VAlignment = Utils.VertAlignment.Top
        Me.colSimpleFile.AppearanceCell.TextOptions.WordWrap = Utils.WordWrap.Wrap
        Me.colSimpleFile.AppearanceHeader.Options.UseTextOptions = True
        Me.colSimpleFile.AppearanceHeader.TextOptions.VAlignment = Utils.VertAlignment.Bottom
        Me.colSimpleFile.Caption = "File"
        Me.colSimpleFile.FieldName = "NoteTitle"
        Me.colSimpleFile.Name = "colSimpleFile"
        Me.colSimpleFile.OptionsColumn.AllowEdit = False
        Me.colSimpleFile.OptionsColumn.AllowFocus = False
        Me.colSimpleFile.OptionsColumn.AllowMove = False
        Me.colSimpleFile.OptionsColumn.TabStop = False
        Me.colSimpleFile.Visible = True
        Me.colSimpleFile.VisibleIndex = 2
        Me.colSimpleFile.Width = 242
        '
        'colSimpleNoteBy
        '
        Me.colSimpleNoteBy.Caption = "Note By"
        Me.colSimpleNoteBy.FieldName = "NoteBy.Fullname"
        Me.colSimpleNoteBy.Name = "colSimpleNoteBy"
        Me.colSimpleNoteBy.OptionsColumn.AllowEdit = False
        Me.colSimpleNoteBy.OptionsColumn.AllowFocus = False
        Me.colSimpleNoteBy.OptionsColumn.FixedWidth = True
        Me.colSimpleNoteBy.OptionsColumn.TabStop = False
        Me.colSimpleNoteBy.Visible = True
        Me.colSimpleNoteBy.VisibleIndex = 3
        Me.colSimpleNoteBy.Width = 98
        '
        'colDealer
        '
        Me.colDealer.Caption = "Dealer"
        Me.colDealer.Name = "colDealer"
        Me.colDealer.Width = 89
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Note entered"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.AllowEdit = False
        Me.GridColumn4.OptionsColumn.AllowFocus = False
        Me.GridColumn4.OptionsColumn.TabStop = False
        Me.GridColumn4.Width = 28
        '
        'colSimpleNote
        '
        Me.colSimpleNote.AppearanceCell.Options.UseTextOptions = True
        Me.colSimpleNote.AppearanceCell.TextOptions.VAlignment = Utils.VertAlignment.Top
        Me.colSimpleNote.AppearanceCell.TextOptions.WordWrap = Utils.WordWrap.Wrap
        Me.colSimpleNote.AppearanceHeader.Options.UseTextOptions = True
        Me.colSimpleNote.AppearanceHeader.TextOptions.VAlignment = Utils.VertAlignment.Bottom
        Me.colSimpleNote.Caption = "Original Note"
        Me.colSimpleNote.FieldName = "Notes"
        Me.colSimpleNote.Name = "colSimpleNote"
        Me.colSimpleNote.OptionsColumn.AllowEdit = False
        Me.colSimpleNote.OptionsColumn.AllowFocus = False
        Me.colSimpleNote.OptionsColumn.FixedWidth = True
        Me.colSimpleNote.OptionsColumn.TabStop = False
        Me.colSimpleNote.Visible = True
        Me.colSimpleNote.VisibleIndex = 4
        Me.colSimpleNote.Width = 102
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Assigned to"
        Me.GridColumn6.FieldName = "ReminderFor.Fullname"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsColumn.AllowEdit = False
        Me.GridColumn6.OptionsColumn.AllowFocus = False
        Me.GridColumn6.OptionsColumn.TabStop = False
        Me.GridColumn6.Width = 38
        '
        'colSimpleReminderNote
        '
        Me.colSimpleReminderNote.AppearanceCell.Options.UseTextOptions = True
        Me.colSimpleReminderNote.AppearanceCell.TextOptions.VAlignment = Utils.VertAlignment.Top
        Me.colSimpleReminderNote.AppearanceCell.TextOptions.WordWrap = Utils.WordWrap.Wrap
        Me.colSimpleReminderNote.AppearanceHeader.Options.UseTextOptions = True
        Me.colSimpleReminderNote.AppearanceHeader.TextOptions.VAlignment = Utils.VertAlignment.Bottom
        Me.colSimpleReminderNote.Caption = "Reminder note"
        Me.colSimpleReminderNote.FieldName = "ReminderAction"
        Me.colSimpleReminderNote.Name = "colSimpleReminderNote"
        Me.colSimpleReminderNote.OptionsColumn.AllowEdit = False
        Me.colSimpleReminderNote.OptionsColumn.AllowFocus = False
        Me.colSimpleReminderNote.OptionsColumn.TabStop = False
        Me.colSimpleReminderNote.Visible = True
        Me.colSimpleReminderNote.VisibleIndex = 5
        Me.colSimpleReminderNote.Width = 790
        '
        'colSimpleDue
        '
        Me.colSimpleDue.Caption = "Due"
        Me.colSimpleDue.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colSimpleDue.DisplayFormat.FormatType = Utils.FormatType.Custom
        Me.colSimpleDue.FieldName = "ReminderDue"
        Me.colSimpleDue.MinWidth = 70
        Me.colSimpleDue.Name = "colSimpleDue"
        Me.colSimpleDue.OptionsColumn.AllowEdit = False
        Me.colSimpleDue.OptionsColumn.AllowFocus = False
        Me.colSimpleDue.OptionsColumn.FixedWidth = True
        Me.colSimpleDue.OptionsColumn.TabStop = False
        Me.colSimpleDue.Visible = True
        Me.colSimpleDue.VisibleIndex = 1
        Me.colSimpleDue.Width = 72
        '
        'LayoutOpenReminderButton
        '
        Me.LayoutOpenReminderButton.AutoHeight = False
        EditorButtonImageOptions3.EnableTransparency = False
        Me.LayoutOpenReminderButton.Buttons.AddRange(New EditorButton() {New EditorButton(XtraEditors.Controls.ButtonPredefines.Glyph, "Open", -1, True, True, False, EditorButtonImageOptions2, New Utils.KeyShortcut(Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, Utils.ToolTipAnchor.Default), New EditorButton(XtraEditors.Controls.ButtonPredefines.Glyph, "View", -1, True, True, False, EditorButtonImageOptions3, New Utils.KeyShortcut(Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, Utils.ToolTipAnchor.Default)})
        Me.LayoutOpenReminderButton.Name = "LayoutOpenReminderButton"
        Me.LayoutOpenReminderButton.TextEditStyle = XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'ReminderNoteEdit
        '
        Me.ReminderNoteEdit.Name = "ReminderNoteEdit"
        '
        'OriginalNoteEdit
        '
        Me.OriginalNoteEdit.AutoHeight = False
        Me.OriginalNoteEdit.Buttons.AddRange(New EditorButton() {New EditorButton(XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.OriginalNoteEdit.Name = "OriginalNoteEdit"
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        Me.RepositoryItemImageComboBox1.TextEditStyle = XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'ToolTipController1
        '
        Me.ToolTipController1.Appearance.Options.UseTextOptions = True
        Me.ToolTipController1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ToolTipController1.InitialDelay = 200
        Me.ToolTipController1.KeepWhileHovered = True
        Me.ToolTipController1.ReshowDelay = 1
        '
        'CallbackGridView
        '
        Me.CallbackGridView.Bands.AddRange(New XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand7, Me.GridBand8})
        Me.CallbackGridView.Columns.AddRange(New XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colAge, Me.colFile, Me.colNoteBy, Me.colCreatedOn, Me.GridColumn23, Me.colReminderFor, Me.colReminderNote, Me.colReminderDue, Me.colDealer1})
        Me.CallbackGridView.CustomizationFormBounds = New Rectangle(348, 357, 216, 178)
        Me.CallbackGridView.FocusRectStyle = XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.CallbackGridView.GridControl = Me.gcReminder
        Me.CallbackGridView.Name = "CallbackGridView"
        Me.CallbackGridView.OptionsDetail.EnableMasterViewMode = False
        Me.CallbackGridView.OptionsSelection.MultiSelect = True
        Me.CallbackGridView.OptionsView.ShowBands = False
        Me.CallbackGridView.OptionsView.ShowGroupPanel = False
        Me.CallbackGridView.OptionsView.ShowPreview = True
        Me.CallbackGridView.PreviewFieldName = "Notes"
        Me.CallbackGridView.RowSeparatorHeight = 5
        Me.CallbackGridView.SortInfo.AddRange(New Columns.GridColumnSortInfo() {New Columns.GridColumnSortInfo(Me.colReminderDue, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.CallbackGridView.ViewCaption = "Your reminders that are due..."
        '
        'GridBand7
        '
        Me.GridBand7.Caption = "gridBand1"
        Me.GridBand7.Name = "GridBand7"
        Me.GridBand7.Visible = False
        Me.GridBand7.VisibleIndex = -1
        Me.GridBand7.Width = 80
        '
        'GridBand8
        '
        Me.GridBand8.Caption = "GridBand7"
        Me.GridBand8.Columns.Add(Me.colReminderDue)
        Me.GridBand8.Columns.Add(Me.colFile)
        Me.GridBand8.Columns.Add(Me.colDealer1)
        Me.GridBand8.Columns.Add(Me.colReminderFor)
        Me.GridBand8.Columns.Add(Me.colAge)
        Me.GridBand8.Columns.Add(Me.colNoteBy)
        Me.GridBand8.Columns.Add(Me.colReminderNote)
        Me.GridBand8.Columns.Add(Me.colCreatedOn)
        Me.GridBand8.Columns.Add(Me.GridColumn23)
        Me.GridBand8.MinWidth = 20
        Me.GridBand8.Name = "GridBand8"
        Me.GridBand8.VisibleIndex = 0
        Me.GridBand8.Width = 650
        '
        'colReminderDue
        '
        Me.colReminderDue.Caption = "Due"
        Me.colReminderDue.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colReminderDue.DisplayFormat.FormatType = Utils.FormatType.Custom
        Me.colReminderDue.FieldName = "ReminderDue"
        Me.colReminderDue.MinWidth = 70
        Me.colReminderDue.Name = "colReminderDue"
        Me.colReminderDue.OptionsColumn.AllowEdit = False
        Me.colReminderDue.OptionsColumn.AllowFocus = False
        Me.colReminderDue.OptionsColumn.TabStop = False
        Me.colReminderDue.Visible = True
        Me.colReminderDue.Width = 105
        '
        'colFile
        '
        Me.colFile.AppearanceCell.Options.UseTextOptions = True
        Me.colFile.AppearanceCell.TextOptions.VAlignment = Utils.VertAlignment.Top
        Me.colFile.AppearanceCell.TextOptions.WordWrap = Utils.WordWrap.Wrap
        Me.colFile.AppearanceHeader.Options.UseTextOptions = True
        Me.colFile.AppearanceHeader.TextOptions.VAlignment = Utils.VertAlignment.Bottom
        Me.colFile.Caption = "File"
        Me.colFile.FieldName = "NoteTitle"
        Me.colFile.Name = "colFile"
        Me.colFile.OptionsColumn.AllowEdit = False
        Me.colFile.OptionsColumn.AllowFocus = False
        Me.colFile.OptionsColumn.AllowMove = False
        Me.colFile.OptionsColumn.TabStop = False
        Me.colFile.Visible = True
        Me.colFile.Width = 306
        '
        'colDealer1
        '
        Me.colDealer1.Caption = "Dealer"
        Me.colDealer1.Name = "colDealer1"
        Me.colDealer1.Visible = True
        '
        'colReminderFor
        '
        Me.colReminderFor.Caption = "Assigned to"
        Me.colReminderFor.FieldName = "ReminderFor.Fullname"
        Me.colReminderFor.Name = "colReminderFor"
        Me.colReminderFor.OptionsColumn.AllowEdit = False
        Me.colReminderFor.OptionsColumn.AllowFocus = False
        Me.colReminderFor.OptionsColumn.TabStop = False
        Me.colReminderFor.Visible = True
        Me.colReminderFor.Width = 164
        '
        'colAge
        '
        Me.colAge.Caption = "Age (Days)"
        Me.colAge.FieldName = "OverdueDays"
        Me.colAge.Name = "colAge"
        Me.colAge.RowIndex = 1
        Me.colAge.Visible = True
        '
        'colNoteBy
        '
        Me.colNoteBy.Caption = "Note By"
        Me.colNoteBy.FieldName = "NoteBy.Fullname"
        Me.colNoteBy.Name = "colNoteBy"
        Me.colNoteBy.OptionsColumn.AllowEdit = False
        Me.colNoteBy.OptionsColumn.AllowFocus = False
        Me.colNoteBy.OptionsColumn.FixedWidth = True
        Me.colNoteBy.OptionsColumn.TabStop = False
        Me.colNoteBy.RowIndex = 1
        Me.colNoteBy.Visible = True
        Me.colNoteBy.Width = 128
        '
        'colReminderNote
        '
        Me.colReminderNote.AppearanceCell.Options.UseTextOptions = True
        Me.colReminderNote.AppearanceCell.TextOptions.VAlignment = Utils.VertAlignment.Top
        Me.colReminderNote.AppearanceCell.TextOptions.WordWrap = Utils.WordWrap.Wrap
        Me.colReminderNote.AppearanceHeader.Options.UseTextOptions = True
        Me.colReminderNote.AppearanceHeader.TextOptions.VAlignment = Utils.VertAlignment.Bottom
        Me.colReminderNote.Caption = "Reminder note"
        Me.colReminderNote.FieldName = "ReminderAction"
        Me.colReminderNote.Name = "colReminderNote"
        Me.colReminderNote.OptionsColumn.AllowEdit = False
        Me.colReminderNote.OptionsColumn.AllowFocus = False
        Me.colReminderNote.OptionsColumn.TabStop = False
        Me.colReminderNote.RowIndex = 1
        Me.colReminderNote.Visible = True
        Me.colReminderNote.Width = 340
        '
        'colCreatedOn
        '
        Me.colCreatedOn.Caption = "Note entered"
        Me.colCreatedOn.Name = "colCreatedOn"
        Me.colCreatedOn.OptionsColumn.AllowEdit = False
        Me.colCreatedOn.OptionsColumn.AllowFocus = False
        Me.colCreatedOn.OptionsColumn.TabStop = False
        Me.colCreatedOn.RowIndex = 1
        Me.colCreatedOn.Visible = True
        Me.colCreatedOn.Width = 107
        '
        'GridColumn23
        '
        Me.GridColumn23.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn23.AppearanceCell.TextOptions.VAlignment = Utils.VertAlignment.Top
        Me.GridColumn23.AppearanceCell.TextOptions.WordWrap = Utils.WordWrap.Wrap
        Me.GridColumn23.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn23.AppearanceHeader.TextOptions.VAlignment = Utils.VertAlignment.Bottom
        Me.GridColumn23.Caption = "Original Note"
        Me.GridColumn23.FieldName = "Notes"
        Me.GridColumn23.Name = "GridColumn23"
        Me.GridColumn23.OptionsColumn.AllowEdit = False
        Me.GridColumn23.OptionsColumn.AllowFocus = False
        Me.GridColumn23.OptionsColumn.TabStop = False
        Me.GridColumn23.RowIndex = 1
        Me.GridColumn23.Width = 410
        '
        'TreeListEntity1
        '
        Me.TreeListEntity1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeListEntity1.GroupSuffix = "Notes"
        Me.TreeListEntity1.IsReadOnly = False
        Me.TreeListEntity1.Location = New Point(0, 31)
        Me.TreeListEntity1.Name = "TreeListEntity1"
        Me.TreeListEntity1.OptionsGroup.ShowDealerCategory = True
        Me.TreeListEntity1.OptionsGroup.ShowDealers = True
        Me.TreeListEntity1.OptionsGroup.ShowMy = True
        Me.TreeListEntity1.OptionsGroup.ShowSupervised = True
        Me.TreeListEntity1.OptionsGroup.ShowUserGroups = False
        Me.TreeListEntity1.OptionsGroup.ShowUsers = True
        Me.TreeListEntity1.OptionsUser.AdminGroup = False
        Me.TreeListEntity1.OptionsUser.SalesGroup = False
        Me.TreeListEntity1.OptionsUser.ServiceGroup = False
        Me.TreeListEntity1.ShowCheckBoxes = False
        Me.TreeListEntity1.ShowInactiveDealers = False
        Me.TreeListEntity1.ShowInactiveUsers = True
        Me.TreeListEntity1.ShowReminderCount = True
        Me.TreeListEntity1.ShowRemindersUpUntil = New Date(0L)
        Me.TreeListEntity1.Size = New System.Drawing.Size(248, 686)
        Me.TreeListEntity1.TabIndex = 5
        Me.TreeListEntity1.UserMode = BelnorexEntityTreeList.BelnorexEntityTreeListUserMode.AllUsersMode
        '
        'SplitterControl1
        '
        Me.SplitterControl1.Location = New Point(248, 31)
        Me.SplitterControl1.Name = "SplitterControl1"
        Me.SplitterControl1.Size = New System.Drawing.Size(5, 686)
        Me.SplitterControl1.TabIndex = 6
        Me.SplitterControl1.TabStop = False
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), Utils.ImageCollectionStreamer)
        '
        'BelnorexGridNoteMonitor
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gcReminder)
        Me.Controls.Add(Me.SplitterControl1)
        Me.Controls.Add(Me.TreeListEntity1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridNoteMonitor"
        Me.Size = New System.Drawing.Size(999, 717)
        CType(Me.BarManager1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luUser, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rprgTransfer, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcReminder, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvReminder, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutOpenReminderButton, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReminderNoteEdit, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OriginalNoteEdit, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CallbackGridView, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeListEntity1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As XtraBars.BarManager
    Friend WithEvents Bar1 As XtraBars.Bar
    Friend WithEvents barDockControlTop As XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As XtraBars.BarDockControl
    Friend WithEvents gcReminder As XtraGrid.GridControl
    Friend WithEvents BarButtonItem1 As XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As XtraBars.BarStaticItem
    Friend WithEvents BarEditItem1 As XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents LayoutOpenReminderButton As XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents OriginalNoteEdit As XtraEditors.Repository.RepositoryItemMemoExEdit
    Friend WithEvents ReminderNoteEdit As XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemMemoEdit1 As XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents ToolTipController1 As Utils.ToolTipController
    Friend WithEvents SplitterControl1 As XtraEditors.SplitterControl
    Friend WithEvents TreeListEntity1 As BelnorexEntityTreeList
    Friend WithEvents CallbackGridView As XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents colReminderDue As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colFile As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colNoteBy As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn23 As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colReminderFor As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colReminderNote As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedOn As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colAge As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents mnuTransferCallback As XtraBars.BarEditItem
    Friend WithEvents luUser As XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents prgTransfer As XtraBars.BarEditItem
    Friend WithEvents rprgTransfer As XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents gvReminder As XtraGrid.Views.Grid.GridView
    Friend WithEvents colSimpleAge As XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleFile As XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleNoteBy As XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleNote As XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleReminderNote As XtraGrid.Columns.GridColumn
    Friend WithEvents colSimpleDue As XtraGrid.Columns.GridColumn
    Friend WithEvents BarSubItem1 As XtraBars.BarSubItem
    Friend WithEvents chkShowSimple As XtraBars.BarButtonItem
    Friend WithEvents chkShowPreview As XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As XtraBars.BarSubItem
    Friend WithEvents RepositoryItemImageComboBox1 As XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents ImageCollection1 As Utils.ImageCollection
    Friend WithEvents chkTypeColor As XtraBars.BarButtonItem
    Friend WithEvents chkAgeColor As XtraBars.BarButtonItem
    Friend WithEvents btnDealer As XtraBars.BarCheckItem
    Friend WithEvents colDealer As XtraGrid.Columns.GridColumn
    Friend WithEvents GridBand7 As XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand8 As XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colDealer1 As XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents chkShowUserManager As XtraBars.BarCheckItem
End Class
End Namespace
