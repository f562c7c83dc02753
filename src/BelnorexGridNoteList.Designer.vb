Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraLayout
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraRichEdit

Partial Class BelnorexGridNoteList
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridNoteList))
        Dim OptionsSpelling1 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling2 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling3 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling4 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim OptionsSpelling5 As DevExpress.XtraSpellChecker.OptionsSpelling = New DevExpress.XtraSpellChecker.OptionsSpelling()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.NoteMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnShowMeeting = New DevExpress.XtraBars.BarCheckItem()
        Me.btnShowNotifications = New DevExpress.XtraBars.BarCheckItem()
        Me.txtInternalNote = New DevExpress.XtraBars.BarStaticItem()
        Me.txtManagementNote = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuColumnsAutoWidth = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.SpellChecker1 = New DevExpress.XtraSpellChecker.SpellChecker(Me.components)
        Me.txtNoteBy = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.gcNotifications = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifications = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNotificationOn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotificationFrom = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotificationSentTo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cboMeetingType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtMeaningWith = New DevExpress.XtraEditors.TextEdit()
        Me.dteMeetingOn = New DevExpress.XtraEditors.DateEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.chkInternalManagement = New DevExpress.XtraEditors.CheckEdit()
        Me.chkInternal = New DevExpress.XtraEditors.CheckEdit()
        Me.txtNote = New DevExpress.XtraEditors.MemoEdit()
        Me.txtReminderNote = New DevExpress.XtraEditors.TextEdit()
        Me.dteReminderDue = New DevExpress.XtraEditors.DateEdit()
        Me.chkDone = New DevExpress.XtraEditors.CheckEdit()
        Me.luReminderFor = New Belnorex.xUi.BelnorexLookupEdit()
        Me.txtNoteDate = New DevExpress.XtraEditors.TextEdit()
        Me.lciCreatedBy = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciCreatedOn = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.tgNote = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.tpNote = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciNote = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciInternal = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciInternalManagement = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgMeeting = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciMeetingWith = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciMeetingOn = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciMeetingType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgReminder = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciReminderNote = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciDone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciReminderDue = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciReminderFor = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tabNotifications = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.RadialMenu1 = New DevExpress.XtraBars.Ribbon.RadialMenu(Me.components)
        Me.colNotesMemoEdit = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.colResponseDateDateEdit = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.UserLookup = New Belnorex.xUi.RepositoryItemBelnorexLookupEdit()
        Me.colResponseActionMemoExEdit = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.colRespondedCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colDateDisplayButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.rtxtDone = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.gvNote = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNoteBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNoteDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rbtnReply = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colNotifications = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReminderDue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReminderNote = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReminderFor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcNote = New DevExpress.XtraGrid.GridControl()
        Me.scMain = New DevExpress.XtraEditors.SplitContainerControl()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.DxErrorProvider2 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.pnlNotificationDetail = New DevExpress.Utils.FlyoutPanel()
        Me.pnlNotificationDetailControl = New DevExpress.Utils.FlyoutPanelControl()
        Me.XtraScrollableControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.lblNoteNotificationDetail = New DevExpress.XtraEditors.LabelControl()
        CType(Me.NoteMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoteBy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.gcNotifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMeetingType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeaningWith.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteMeetingOn.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteMeetingOn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInternalManagement.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInternal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReminderNote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteReminderDue.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteReminderDue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luReminderFor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoteDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCreatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCreatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tpNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciInternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciInternalManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgMeeting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMeetingWith, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMeetingOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciMeetingType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciReminderNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciDone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciReminderDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciReminderFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabNotifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadialMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colNotesMemoEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colResponseDateDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colResponseDateDateEdit.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colResponseActionMemoExEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colRespondedCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colDateDisplayButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtxtDone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnReply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.SuspendLayout()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlNotificationDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNotificationDetail.SuspendLayout()
        CType(Me.pnlNotificationDetailControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNotificationDetailControl.SuspendLayout()
        Me.XtraScrollableControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NoteMenu
        '
        Me.NoteMenu.Manager = Me.BarManager1
        Me.NoteMenu.Name = "NoteMenu"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem4, Me.BarButtonItem5, Me.mnuColumnsAutoWidth, Me.BarCheckItem1, Me.txtInternalNote, Me.txtManagementNote, Me.BarButtonItem2, Me.btnShowNotifications, Me.btnShowMeeting})
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit1})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem2, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.btnShowMeeting, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnShowNotifications, True), New DevExpress.XtraBars.LinkPersistInfo(Me.txtInternalNote, True), New DevExpress.XtraBars.LinkPersistInfo(Me.txtManagementNote)})
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Add Note"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Add Meeting Note"
        Me.BarButtonItem2.Id = 13
        Me.BarButtonItem2.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItem2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'btnShowMeeting
        '
        Me.btnShowMeeting.BindableChecked = True
        Me.btnShowMeeting.Caption = "Show Meetings"
        Me.btnShowMeeting.Checked = True
        Me.btnShowMeeting.Id = 15
        Me.btnShowMeeting.Name = "btnShowMeeting"
        '
        'btnShowNotifications
        '
        Me.btnShowNotifications.Caption = "Show Notifications"
        Me.btnShowNotifications.Id = 14
        Me.btnShowNotifications.Name = "btnShowNotifications"
        '
        'txtInternalNote
        '
        Me.txtInternalNote.Caption = "Internal Note"
        Me.txtInternalNote.Id = 11
        Me.txtInternalNote.Name = "txtInternalNote"
        Me.txtInternalNote.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'txtManagementNote
        '
        Me.txtManagementNote.Caption = "Management Note"
        Me.txtManagementNote.Id = 12
        Me.txtManagementNote.Name = "txtManagementNote"
        Me.txtManagementNote.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1104, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 726)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1104, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 695)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1104, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 695)
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Group By Task"
        Me.BarButtonItem4.Id = 4
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Show Only Outstanding Notes"
        Me.BarButtonItem5.Id = 5
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'mnuColumnsAutoWidth
        '
        Me.mnuColumnsAutoWidth.Caption = "Columns Auto Width"
        Me.mnuColumnsAutoWidth.Id = 7
        Me.mnuColumnsAutoWidth.Name = "mnuColumnsAutoWidth"
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "Show Discussion View"
        Me.BarCheckItem1.Id = 8
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'SpellChecker1
        '
        Me.SpellChecker1.CheckAsYouTypeOptions.CheckControlsInParentContainer = True
        Me.SpellChecker1.Culture = New System.Globalization.CultureInfo("en-AU")
        Me.SpellChecker1.ParentContainer = Me
        Me.SpellChecker1.SpellingFormType = DevExpress.XtraSpellChecker.SpellingFormType.Word
        Me.SpellChecker1.UseSharedDictionaries = False
        '
        'txtNoteBy
        '
        Me.txtNoteBy.Location = New System.Drawing.Point(12, 28)
        Me.txtNoteBy.MenuManager = Me.BarManager1
        Me.txtNoteBy.Name = "txtNoteBy"
        Me.txtNoteBy.Properties.ReadOnly = True
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtNoteBy, True)
        Me.txtNoteBy.Size = New System.Drawing.Size(178, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtNoteBy, OptionsSpelling1)
        Me.txtNoteBy.StyleController = Me.LayoutControl1
        Me.txtNoteBy.TabIndex = 4
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.gcNotifications)
        Me.LayoutControl1.Controls.Add(Me.cboMeetingType)
        Me.LayoutControl1.Controls.Add(Me.txtMeaningWith)
        Me.LayoutControl1.Controls.Add(Me.dteMeetingOn)
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.chkInternalManagement)
        Me.LayoutControl1.Controls.Add(Me.chkInternal)
        Me.LayoutControl1.Controls.Add(Me.txtNote)
        Me.LayoutControl1.Controls.Add(Me.txtReminderNote)
        Me.LayoutControl1.Controls.Add(Me.dteReminderDue)
        Me.LayoutControl1.Controls.Add(Me.chkDone)
        Me.LayoutControl1.Controls.Add(Me.luReminderFor)
        Me.LayoutControl1.Controls.Add(Me.txtNoteDate)
        Me.LayoutControl1.Controls.Add(Me.txtNoteBy)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciCreatedBy, Me.lciCreatedOn})
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1264, 237, 650, 400)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(386, 432)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'gcNotifications
        '
        Me.gcNotifications.Location = New System.Drawing.Point(24, 49)
        Me.gcNotifications.MainView = Me.gvNotifications
        Me.gcNotifications.MenuManager = Me.BarManager1
        Me.gcNotifications.Name = "gcNotifications"
        Me.gcNotifications.ShowOnlyPredefinedDetails = True
        Me.gcNotifications.Size = New System.Drawing.Size(338, 333)
        Me.gcNotifications.TabIndex = 20
        Me.gcNotifications.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifications})
        '
        'gvNotifications
        '
        Me.gvNotifications.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNotificationOn, Me.colNotificationFrom, Me.colNotificationSentTo})
        Me.gvNotifications.GridControl = Me.gcNotifications
        Me.gvNotifications.Name = "gvNotifications"
        Me.gvNotifications.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvNotifications.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvNotifications.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvNotifications.OptionsBehavior.AutoPopulateColumns = False
        Me.gvNotifications.OptionsBehavior.Editable = False
        Me.gvNotifications.OptionsBehavior.ReadOnly = True
        Me.gvNotifications.OptionsDetail.EnableMasterViewMode = False
        Me.gvNotifications.OptionsView.ColumnAutoWidth = False
        Me.gvNotifications.OptionsView.ShowDetailButtons = False
        Me.gvNotifications.OptionsView.ShowGroupPanel = False
        Me.gvNotifications.OptionsView.ShowIndicator = False
        Me.gvNotifications.OptionsView.ShowPreview = True
        Me.gvNotifications.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvNotifications.PreviewFieldName = "Notes"
        '
        'colNotificationOn
        '
        Me.colNotificationOn.Caption = "On"
        Me.colNotificationOn.DisplayFormat.FormatString = "{0:ddd dd-MM-yy HH:mm}"
        Me.colNotificationOn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colNotificationOn.Name = "colNotificationOn"
        Me.colNotificationOn.OptionsColumn.AllowEdit = False
        Me.colNotificationOn.OptionsColumn.AllowFocus = False
        Me.colNotificationOn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNotificationOn.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNotificationOn.OptionsColumn.AllowMove = False
        Me.colNotificationOn.OptionsColumn.AllowShowHide = False
        Me.colNotificationOn.Visible = True
        Me.colNotificationOn.VisibleIndex = 0
        '
        'colNotificationFrom
        '
        Me.colNotificationFrom.Caption = "From"
        Me.colNotificationFrom.Name = "colNotificationFrom"
        Me.colNotificationFrom.OptionsColumn.AllowEdit = False
        Me.colNotificationFrom.OptionsColumn.AllowFocus = False
        Me.colNotificationFrom.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNotificationFrom.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNotificationFrom.OptionsColumn.AllowMove = False
        Me.colNotificationFrom.OptionsColumn.AllowShowHide = False
        Me.colNotificationFrom.Visible = True
        Me.colNotificationFrom.VisibleIndex = 1
        Me.colNotificationFrom.Width = 109
        '
        'colNotificationSentTo
        '
        Me.colNotificationSentTo.Caption = "To"
        Me.colNotificationSentTo.Name = "colNotificationSentTo"
        Me.colNotificationSentTo.OptionsColumn.AllowEdit = False
        Me.colNotificationSentTo.OptionsColumn.AllowFocus = False
        Me.colNotificationSentTo.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNotificationSentTo.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNotificationSentTo.OptionsColumn.AllowMove = False
        Me.colNotificationSentTo.OptionsColumn.AllowShowHide = False
        Me.colNotificationSentTo.Visible = True
        Me.colNotificationSentTo.VisibleIndex = 2
        Me.colNotificationSentTo.Width = 209
        '
        'cboMeetingType
        '
        Me.cboMeetingType.Location = New System.Drawing.Point(102, 49)
        Me.cboMeetingType.MenuManager = Me.BarManager1
        Me.cboMeetingType.Name = "cboMeetingType"
        Me.cboMeetingType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboMeetingType.Properties.Items.AddRange(New Object() {"In Person", "Phone", "Video Conference", "Webinar"})
        Me.cboMeetingType.Size = New System.Drawing.Size(260, 20)
        Me.cboMeetingType.StyleController = Me.LayoutControl1
        Me.cboMeetingType.TabIndex = 19
        '
        'txtMeaningWith
        '
        Me.txtMeaningWith.Location = New System.Drawing.Point(102, 97)
        Me.txtMeaningWith.MenuManager = Me.BarManager1
        Me.txtMeaningWith.Name = "txtMeaningWith"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtMeaningWith, True)
        Me.txtMeaningWith.Size = New System.Drawing.Size(260, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtMeaningWith, OptionsSpelling2)
        Me.txtMeaningWith.StyleController = Me.LayoutControl1
        Me.txtMeaningWith.TabIndex = 18
        '
        'dteMeetingOn
        '
        Me.dteMeetingOn.EditValue = Nothing
        Me.dteMeetingOn.Location = New System.Drawing.Point(102, 73)
        Me.dteMeetingOn.MenuManager = Me.BarManager1
        Me.dteMeetingOn.Name = "dteMeetingOn"
        Me.dteMeetingOn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteMeetingOn.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteMeetingOn.Size = New System.Drawing.Size(260, 20)
        Me.dteMeetingOn.StyleController = Me.LayoutControl1
        Me.dteMeetingOn.TabIndex = 17
        '
        'SimpleButton1
        '
        Me.SimpleButton1.AutoWidthInLayoutControl = True
        Me.SimpleButton1.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton1.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton1.Location = New System.Drawing.Point(238, 398)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(136, 22)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 16
        Me.SimpleButton1.Text = "Send Email Notification"
        '
        'chkInternalManagement
        '
        Me.chkInternalManagement.AutoSizeInLayoutControl = True
        Me.chkInternalManagement.Location = New System.Drawing.Point(142, 121)
        Me.chkInternalManagement.MenuManager = Me.BarManager1
        Me.chkInternalManagement.Name = "chkInternalManagement"
        Me.chkInternalManagement.Properties.Caption = "Internal Management Note"
        Me.chkInternalManagement.Size = New System.Drawing.Size(151, 19)
        Me.chkInternalManagement.StyleController = Me.LayoutControl1
        Me.chkInternalManagement.TabIndex = 13
        '
        'chkInternal
        '
        Me.chkInternal.AutoSizeInLayoutControl = True
        Me.chkInternal.Location = New System.Drawing.Point(24, 121)
        Me.chkInternal.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.chkInternal.MenuManager = Me.BarManager1
        Me.chkInternal.Name = "chkInternal"
        Me.chkInternal.Properties.Caption = "Internal Note"
        Me.chkInternal.Size = New System.Drawing.Size(86, 19)
        Me.chkInternal.StyleController = Me.LayoutControl1
        Me.chkInternal.TabIndex = 12
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(24, 144)
        Me.txtNote.MenuManager = Me.BarManager1
        Me.txtNote.Name = "txtNote"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtNote, True)
        Me.txtNote.Size = New System.Drawing.Size(338, 110)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtNote, OptionsSpelling3)
        Me.txtNote.StyleController = Me.LayoutControl1
        Me.txtNote.TabIndex = 11
        '
        'txtReminderNote
        '
        Me.txtReminderNote.Location = New System.Drawing.Point(36, 350)
        Me.txtReminderNote.MenuManager = Me.BarManager1
        Me.txtReminderNote.Name = "txtReminderNote"
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtReminderNote, True)
        Me.txtReminderNote.Size = New System.Drawing.Size(263, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtReminderNote, OptionsSpelling4)
        Me.txtReminderNote.StyleController = Me.LayoutControl1
        Me.txtReminderNote.TabIndex = 10
        '
        'dteReminderDue
        '
        Me.dteReminderDue.EditValue = Nothing
        Me.dteReminderDue.Location = New System.Drawing.Point(196, 310)
        Me.dteReminderDue.MenuManager = Me.BarManager1
        Me.dteReminderDue.Name = "dteReminderDue"
        Me.dteReminderDue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteReminderDue.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteReminderDue.Properties.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.dteReminderDue.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteReminderDue.Size = New System.Drawing.Size(154, 20)
        Me.dteReminderDue.StyleController = Me.LayoutControl1
        Me.dteReminderDue.TabIndex = 9
        '
        'chkDone
        '
        Me.chkDone.AutoSizeInLayoutControl = True
        Me.chkDone.Location = New System.Drawing.Point(303, 334)
        Me.chkDone.MenuManager = Me.BarManager1
        Me.chkDone.Name = "chkDone"
        Me.chkDone.Properties.Caption = "Done"
        Me.chkDone.Size = New System.Drawing.Size(47, 19)
        Me.chkDone.StyleController = Me.LayoutControl1
        Me.chkDone.TabIndex = 8
        '
        'luReminderFor
        '
        Me.luReminderFor.Location = New System.Drawing.Point(36, 310)
        Me.luReminderFor.MenuManager = Me.BarManager1
        Me.luReminderFor.Name = "luReminderFor"
        Me.luReminderFor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luReminderFor.Size = New System.Drawing.Size(156, 20)
        Me.luReminderFor.StyleController = Me.LayoutControl1
        Me.luReminderFor.TabIndex = 6
        '
        'txtNoteDate
        '
        Me.txtNoteDate.Location = New System.Drawing.Point(12, 28)
        Me.txtNoteDate.MenuManager = Me.BarManager1
        Me.txtNoteDate.Name = "txtNoteDate"
        Me.txtNoteDate.Properties.ReadOnly = True
        Me.SpellChecker1.SetShowSpellCheckMenu(Me.txtNoteDate, True)
        Me.txtNoteDate.Size = New System.Drawing.Size(362, 20)
        Me.SpellChecker1.SetSpellCheckerOptions(Me.txtNoteDate, OptionsSpelling5)
        Me.txtNoteDate.StyleController = Me.LayoutControl1
        Me.txtNoteDate.TabIndex = 5
        '
        'lciCreatedBy
        '
        Me.lciCreatedBy.Control = Me.txtNoteBy
        Me.lciCreatedBy.Location = New System.Drawing.Point(0, 0)
        Me.lciCreatedBy.Name = "lciCreatedBy"
        Me.lciCreatedBy.Size = New System.Drawing.Size(182, 40)
        Me.lciCreatedBy.Text = "Note By:"
        Me.lciCreatedBy.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciCreatedBy.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciCreatedOn
        '
        Me.lciCreatedOn.Control = Me.txtNoteDate
        Me.lciCreatedOn.Location = New System.Drawing.Point(0, 0)
        Me.lciCreatedOn.Name = "lciCreatedOn"
        Me.lciCreatedOn.Size = New System.Drawing.Size(366, 40)
        Me.lciCreatedOn.Text = "Note Date:"
        Me.lciCreatedOn.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciCreatedOn.TextSize = New System.Drawing.Size(75, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tgNote, Me.LayoutControlItem1, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(386, 432)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EditorButtonImageOptions1
        '
        EditorButtonImageOptions1.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions1.SvgImage = CType(resources.GetObject("EditorButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        '
        'EditorButtonImageOptions2
        '
        EditorButtonImageOptions2.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions2.SvgImage = CType(resources.GetObject("EditorButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        '
        'EditorButtonImageOptions3
        '
        EditorButtonImageOptions3.SvgImage = CType(resources.GetObject("EditorButtonImageOptions4.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        '
        'EditorButtonImageOptions4
        '
        EditorButtonImageOptions4.SvgImage = CType(resources.GetObject("EditorButtonImageOptions5.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions4.SvgImageSize = New System.Drawing.Size(16, 16)
        '
        'tgNote
        '
        Me.tgNote.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Reply", -1, True, True, EditorButtonImageOptions1, SerializableAppearanceObject1, "", Nothing, Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Delete", -1, True, True, EditorButtonImageOptions2, SerializableAppearanceObject2, "", Nothing, Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Convert to Meeting", -1, True, True, EditorButtonImageOptions3, SerializableAppearanceObject3, "Convert to Meeting", Nothing, Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Convert to Note", -1, True, False, EditorButtonImageOptions4, SerializableAppearanceObject4, "Convert to Note", Nothing, Nothing)})
        Me.tgNote.Location = New System.Drawing.Point(0, 0)
        Me.tgNote.Name = "tgNote"
        Me.tgNote.SelectedTabPage = Me.tpNote
        Me.tgNote.Size = New System.Drawing.Size(366, 386)
        Me.tgNote.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tpNote, Me.tabNotifications})
        '
        'tpNote
        '
        Me.tpNote.CaptionImageOptions.SvgImage = CType(resources.GetObject("tpNote.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.tpNote.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tpNote.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciNote, Me.lciInternal, Me.lciInternalManagement, Me.lcgMeeting, Me.lcgReminder})
        Me.tpNote.Location = New System.Drawing.Point(0, 0)
        Me.tpNote.Name = "tpNote"
        Me.tpNote.Size = New System.Drawing.Size(342, 337)
        Me.tpNote.Text = "Note:"
        '
        'lciNote
        '
        Me.lciNote.Control = Me.txtNote
        Me.lciNote.Location = New System.Drawing.Point(0, 95)
        Me.lciNote.Name = "lciNote"
        Me.lciNote.Size = New System.Drawing.Size(342, 114)
        Me.lciNote.Text = "Note:"
        Me.lciNote.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciNote.TextSize = New System.Drawing.Size(0, 0)
        Me.lciNote.TextVisible = False
        '
        'lciInternal
        '
        Me.lciInternal.Control = Me.chkInternal
        Me.lciInternal.Location = New System.Drawing.Point(0, 72)
        Me.lciInternal.Name = "lciInternal"
        Me.lciInternal.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 30, 2, 2)
        Me.lciInternal.Size = New System.Drawing.Size(118, 23)
        Me.lciInternal.Text = "Internal Note:"
        Me.lciInternal.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.lciInternal.TextSize = New System.Drawing.Size(0, 0)
        Me.lciInternal.TextToControlDistance = 0
        Me.lciInternal.TextVisible = False
        '
        'lciInternalManagement
        '
        Me.lciInternalManagement.Control = Me.chkInternalManagement
        Me.lciInternalManagement.Location = New System.Drawing.Point(118, 72)
        Me.lciInternalManagement.Name = "lciInternalManagement"
        Me.lciInternalManagement.Size = New System.Drawing.Size(224, 23)
        Me.lciInternalManagement.Text = "Internal Management Note:"
        Me.lciInternalManagement.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.lciInternalManagement.TextSize = New System.Drawing.Size(0, 0)
        Me.lciInternalManagement.TextToControlDistance = 0
        Me.lciInternalManagement.TextVisible = False
        '
        'lcgMeeting
        '
        Me.lcgMeeting.GroupBordersVisible = False
        Me.lcgMeeting.GroupStyle = DevExpress.Utils.GroupStyle.Light
        Me.lcgMeeting.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciMeetingWith, Me.lciMeetingOn, Me.lciMeetingType})
        Me.lcgMeeting.Location = New System.Drawing.Point(0, 0)
        Me.lcgMeeting.Name = "lcgMeeting"
        Me.lcgMeeting.Size = New System.Drawing.Size(342, 72)
        Me.lcgMeeting.Text = "Meeting Details"
        '
        'lciMeetingWith
        '
        Me.lciMeetingWith.Control = Me.txtMeaningWith
        Me.lciMeetingWith.Location = New System.Drawing.Point(0, 48)
        Me.lciMeetingWith.Name = "lciMeetingWith"
        Me.lciMeetingWith.Size = New System.Drawing.Size(342, 24)
        Me.lciMeetingWith.Text = "Meeting With:"
        Me.lciMeetingWith.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciMeetingOn
        '
        Me.lciMeetingOn.Control = Me.dteMeetingOn
        Me.lciMeetingOn.Location = New System.Drawing.Point(0, 24)
        Me.lciMeetingOn.Name = "lciMeetingOn"
        Me.lciMeetingOn.Size = New System.Drawing.Size(342, 24)
        Me.lciMeetingOn.Text = "Meeting On:"
        Me.lciMeetingOn.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciMeetingType
        '
        Me.lciMeetingType.Control = Me.cboMeetingType
        Me.lciMeetingType.Location = New System.Drawing.Point(0, 0)
        Me.lciMeetingType.Name = "lciMeetingType"
        Me.lciMeetingType.Size = New System.Drawing.Size(342, 24)
        Me.lciMeetingType.Text = "Meeting Type:"
        Me.lciMeetingType.TextSize = New System.Drawing.Size(75, 13)
        '
        'lcgReminder
        '
        Me.lcgReminder.CaptionImageOptions.SvgImage = CType(resources.GetObject("lcgReminder.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.lcgReminder.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lcgReminder.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciReminderNote, Me.lciDone, Me.lciReminderDue, Me.lciReminderFor})
        Me.lcgReminder.Location = New System.Drawing.Point(0, 209)
        Me.lcgReminder.Name = "lcgReminder"
        Me.lcgReminder.Size = New System.Drawing.Size(342, 128)
        Me.lcgReminder.Text = "Reminder:"
        '
        'lciReminderNote
        '
        Me.lciReminderNote.Control = Me.txtReminderNote
        Me.lciReminderNote.Location = New System.Drawing.Point(0, 40)
        Me.lciReminderNote.Name = "lciReminderNote"
        Me.lciReminderNote.Size = New System.Drawing.Size(267, 40)
        Me.lciReminderNote.Text = "Reminder Note:"
        Me.lciReminderNote.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciReminderNote.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciDone
        '
        Me.lciDone.Control = Me.chkDone
        Me.lciDone.Location = New System.Drawing.Point(267, 40)
        Me.lciDone.Name = "lciDone"
        Me.lciDone.Size = New System.Drawing.Size(51, 40)
        Me.lciDone.TextSize = New System.Drawing.Size(0, 0)
        Me.lciDone.TextVisible = False
        '
        'lciReminderDue
        '
        Me.lciReminderDue.Control = Me.dteReminderDue
        Me.lciReminderDue.Location = New System.Drawing.Point(160, 0)
        Me.lciReminderDue.Name = "lciReminderDue"
        Me.lciReminderDue.Size = New System.Drawing.Size(158, 40)
        Me.lciReminderDue.Text = "Reminder Due:"
        Me.lciReminderDue.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciReminderDue.TextSize = New System.Drawing.Size(75, 13)
        '
        'lciReminderFor
        '
        Me.lciReminderFor.Control = Me.luReminderFor
        Me.lciReminderFor.Location = New System.Drawing.Point(0, 0)
        Me.lciReminderFor.Name = "lciReminderFor"
        Me.lciReminderFor.Size = New System.Drawing.Size(160, 40)
        Me.lciReminderFor.Text = "Reminder For:"
        Me.lciReminderFor.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciReminderFor.TextSize = New System.Drawing.Size(75, 13)
        '
        'tabNotifications
        '
        Me.tabNotifications.CaptionImageOptions.SvgImage = CType(resources.GetObject("tabNotifications.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.tabNotifications.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabNotifications.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2})
        Me.tabNotifications.Location = New System.Drawing.Point(0, 0)
        Me.tabNotifications.Name = "tabNotifications"
        Me.tabNotifications.Size = New System.Drawing.Size(342, 337)
        Me.tabNotifications.Text = "Notifications"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.gcNotifications
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(342, 337)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButton1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(226, 386)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(140, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 386)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(226, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'RadialMenu1
        '
        Me.RadialMenu1.Manager = Me.BarManager1
        Me.RadialMenu1.Name = "RadialMenu1"
        '
        'colNotesMemoEdit
        '
        Me.colNotesMemoEdit.Name = "colNotesMemoEdit"
        '
        'colResponseDateDateEdit
        '
        Me.colResponseDateDateEdit.AutoHeight = False
        Me.colResponseDateDateEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.colResponseDateDateEdit.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.colResponseDateDateEdit.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Classic
        Me.colResponseDateDateEdit.Name = "colResponseDateDateEdit"
        Me.colResponseDateDateEdit.ShowPopupShadow = False
        Me.colResponseDateDateEdit.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        '
        'UserLookup
        '
        Me.UserLookup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.UserLookup.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Fullname", "Name", 20, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.UserLookup.Name = "UserLookup"
        Me.UserLookup.NullText = ""
        '
        'colResponseActionMemoExEdit
        '
        Me.colResponseActionMemoExEdit.AutoHeight = False
        Me.colResponseActionMemoExEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.colResponseActionMemoExEdit.Name = "colResponseActionMemoExEdit"
        Me.colResponseActionMemoExEdit.ShowIcon = False
        '
        'colRespondedCheckEdit
        '
        Me.colRespondedCheckEdit.AutoHeight = False
        Me.colRespondedCheckEdit.Name = "colRespondedCheckEdit"
        '
        'colDateDisplayButtonEdit
        '
        Me.colDateDisplayButtonEdit.AutoHeight = False
        EditorButtonImageOptions5.EnableTransparency = False
        Me.colDateDisplayButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, True, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.colDateDisplayButtonEdit.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colDateDisplayButtonEdit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDateDisplayButtonEdit.EditFormat.FormatString = "dd-MMM-yy"
        Me.colDateDisplayButtonEdit.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDateDisplayButtonEdit.Name = "colDateDisplayButtonEdit"
        Me.colDateDisplayButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'rtxtDone
        '
        Me.rtxtDone.AutoHeight = False
        Me.rtxtDone.Name = "rtxtDone"
        Me.rtxtDone.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'gvNote
        '
        Me.gvNote.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colState, Me.colNoteBy, Me.colNoteDate, Me.colNotifications, Me.colReminderDue, Me.colReminderNote, Me.colDone, Me.colReminderFor})
        Me.gvNote.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.gvNote.GridControl = Me.gcNote
        Me.gvNote.IndicatorWidth = 20
        Me.gvNote.Name = "gvNote"
        Me.gvNote.NewItemRowText = "Click here to add a new note"
        Me.gvNote.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvNote.OptionsBehavior.Editable = False
        Me.gvNote.OptionsDetail.DetailMode = DevExpress.XtraGrid.Views.Grid.DetailMode.Embedded
        Me.gvNote.OptionsDetail.EnableMasterViewMode = False
        Me.gvNote.OptionsDetail.ShowDetailTabs = False
        Me.gvNote.OptionsView.AllowHtmlDrawHeaders = True
        Me.gvNote.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvNote.OptionsView.ColumnAutoWidth = False
        Me.gvNote.OptionsView.ShowGroupPanel = False
        Me.gvNote.OptionsView.ShowIndicator = False
        Me.gvNote.OptionsView.ShowPreview = True
        Me.gvNote.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvNote.PreviewFieldName = "Notes"
        Me.gvNote.PreviewIndent = 10
        Me.gvNote.PreviewLineCount = 2
        Me.gvNote.RowSeparatorHeight = 2
        Me.gvNote.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colNoteDate, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'colState
        '
        Me.colState.Caption = "State"
        Me.colState.FieldName = "colState"
        Me.colState.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.colState.Name = "colState"
        Me.colState.OptionsColumn.AllowEdit = False
        Me.colState.OptionsColumn.AllowFocus = False
        Me.colState.OptionsColumn.AllowIncrementalSearch = False
        Me.colState.OptionsColumn.AllowMove = False
        Me.colState.OptionsColumn.AllowShowHide = False
        Me.colState.OptionsColumn.AllowSize = False
        Me.colState.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colState.OptionsColumn.FixedWidth = True
        Me.colState.OptionsColumn.ReadOnly = True
        Me.colState.OptionsColumn.ShowCaption = False
        Me.colState.OptionsColumn.ShowInCustomizationForm = False
        Me.colState.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.colState.Visible = True
        Me.colState.VisibleIndex = 0
        Me.colState.Width = 25
        '
        'colNoteBy
        '
        Me.colNoteBy.AppearanceCell.ForeColor = System.Drawing.Color.DimGray
        Me.colNoteBy.AppearanceCell.Options.UseForeColor = True
        Me.colNoteBy.AppearanceCell.Options.UseTextOptions = True
        Me.colNoteBy.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.Character
        Me.colNoteBy.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.colNoteBy.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colNoteBy.AppearanceHeader.Options.UseTextOptions = True
        Me.colNoteBy.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colNoteBy.Caption = "Note Created By"
        Me.colNoteBy.ColumnEdit = Me.colNotesMemoEdit
        Me.colNoteBy.CustomizationCaption = "Note Created By"
        Me.colNoteBy.FieldName = "NoteBy!"
        Me.colNoteBy.Name = "colNoteBy"
        Me.colNoteBy.OptionsColumn.AllowEdit = False
        Me.colNoteBy.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNoteBy.OptionsColumn.ReadOnly = True
        Me.colNoteBy.OptionsColumn.TabStop = False
        Me.colNoteBy.Visible = True
        Me.colNoteBy.VisibleIndex = 2
        Me.colNoteBy.Width = 114
        '
        'colNoteDate
        '
        Me.colNoteDate.AppearanceCell.ForeColor = System.Drawing.Color.DimGray
        Me.colNoteDate.AppearanceCell.Options.UseForeColor = True
        Me.colNoteDate.AppearanceCell.Options.UseTextOptions = True
        Me.colNoteDate.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.colNoteDate.Caption = "Date"
        Me.colNoteDate.ColumnEdit = Me.rbtnReply
        Me.colNoteDate.CustomizationCaption = "Note Date"
        Me.colNoteDate.DisplayFormat.FormatString = "dd-MMM-yy HH:mm"
        Me.colNoteDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colNoteDate.Name = "colNoteDate"
        Me.colNoteDate.FieldName = "CreatedOn"
        Me.colNoteDate.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.colNoteDate.OptionsColumn.AllowMove = False
        Me.colNoteDate.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNoteDate.OptionsColumn.FixedWidth = True
        Me.colNoteDate.OptionsColumn.ReadOnly = True
        Me.colNoteDate.OptionsColumn.TabStop = False
        Me.colNoteDate.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        Me.colNoteDate.ToolTip = "Date note was created"
        Me.colNoteDate.Visible = True
        Me.colNoteDate.VisibleIndex = 1
        Me.colNoteDate.Width = 119
        '
        'rbtnReply
        '
        Me.rbtnReply.AutoHeight = False
        Me.rbtnReply.Name = "rbtnReply"
        '
        'colNotifications
        '
        Me.colNotifications.Caption = "Notifications"
        Me.colNotifications.FieldName = "BandedGridColumn1"
        Me.colNotifications.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.colNotifications.ImageOptions.SvgImage = CType(resources.GetObject("colNotifications.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.colNotifications.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.colNotifications.MaxWidth = 30
        Me.colNotifications.MinWidth = 24
        Me.colNotifications.Name = "colNotifications"
        Me.colNotifications.OptionsColumn.AllowSize = False
        Me.colNotifications.OptionsColumn.FixedWidth = True
        Me.colNotifications.OptionsColumn.ShowCaption = False
        Me.colNotifications.ToolTip = "Notifications"
        Me.colNotifications.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.colNotifications.Visible = True
        Me.colNotifications.VisibleIndex = 3
        Me.colNotifications.Width = 30
        '
        'colReminderDue
        '
        Me.colReminderDue.AppearanceCell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colReminderDue.AppearanceCell.Options.UseForeColor = True
        Me.colReminderDue.Caption = "Reminder due on"
        Me.colReminderDue.ColumnEdit = Me.colResponseDateDateEdit
        Me.colReminderDue.Name = "colReminderDue"
        Me.colReminderDue.FieldName = "ReminderDue"
        Me.colReminderDue.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colReminderDue.OptionsColumn.FixedWidth = True
        Me.colReminderDue.OptionsColumn.ReadOnly = True
        Me.colReminderDue.Visible = True
        Me.colReminderDue.VisibleIndex = 5
        Me.colReminderDue.Width = 100
        '
        'colReminderNote
        '
        Me.colReminderNote.AppearanceCell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colReminderNote.AppearanceCell.Options.UseForeColor = True
        Me.colReminderNote.AppearanceCell.Options.UseTextOptions = True
        Me.colReminderNote.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.colReminderNote.Caption = "Reminder Note"
        Me.colReminderNote.Name = "colReminderNote"
        Me.colReminderNote.FieldName = "ReminderAction"
        Me.colReminderNote.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colReminderNote.OptionsColumn.ReadOnly = True
        Me.colReminderNote.Visible = True
        Me.colReminderNote.VisibleIndex = 7
        Me.colReminderNote.Width = 159
        '
        'colDone
        '
        Me.colDone.Caption = "Done"
        Me.colDone.ColumnEdit = Me.colRespondedCheckEdit
        Me.colDone.FieldName = "ReminderDone"
        Me.colDone.Name = "colDone"
        Me.colDone.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colDone.OptionsColumn.FixedWidth = True
        Me.colDone.OptionsColumn.TabStop = False
        Me.colDone.OptionsFilter.AllowAutoFilter = False
        Me.colDone.OptionsFilter.AllowFilter = False
        Me.colDone.ToolTip = "Has reminder been completed"
        Me.colDone.Visible = True
        Me.colDone.VisibleIndex = 4
        Me.colDone.Width = 37
        '
        'colReminderFor
        '
        Me.colReminderFor.AppearanceCell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colReminderFor.AppearanceCell.Options.UseForeColor = True
        Me.colReminderFor.Caption = "Reminder Assigned to"
        Me.colReminderFor.Name = "colReminderFor"
        Me.colReminderFor.FieldName = "ReminderFor!"
        Me.colReminderFor.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colReminderFor.OptionsColumn.ReadOnly = True
        Me.colReminderFor.Visible = True
        Me.colReminderFor.VisibleIndex = 6
        Me.colReminderFor.Width = 117
        '
        'gcNote
        '
        Me.gcNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcNote.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gcNote.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.gcNote.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.gcNote.EmbeddedNavigator.Buttons.Remove.Enabled = False
        Me.gcNote.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gcNote.EmbeddedNavigator.TextStringFormat = "{1} Notes"
        Me.gcNote.Location = New System.Drawing.Point(0, 0)
        Me.gcNote.MainView = Me.gvNote
        Me.gcNote.Name = "gcNote"
        Me.gcNote.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.colNotesMemoEdit, Me.colResponseDateDateEdit, Me.UserLookup, Me.colResponseActionMemoExEdit, Me.colRespondedCheckEdit, Me.colDateDisplayButtonEdit, Me.rtxtDone, Me.rbtnReply})
        Me.gcNote.Size = New System.Drawing.Size(710, 432)
        Me.gcNote.TabIndex = 0
        Me.gcNote.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNote})
        '
        'scMain
        '
        Me.scMain.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.scMain.Location = New System.Drawing.Point(0, 31)
        Me.scMain.Name = "scMain"
        Me.scMain.Panel1.Controls.Add(Me.gcNote)
        Me.scMain.Panel1.Text = "Grid"
        Me.scMain.Panel2.Controls.Add(Me.LayoutControl1)
        Me.scMain.Panel2.Text = "Detail"
        Me.scMain.Size = New System.Drawing.Size(1101, 432)
        Me.scMain.SplitterPosition = 710
        Me.scMain.TabIndex = 5
        Me.scMain.Text = "SplitContainerControl1"
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'DxErrorProvider2
        '
        Me.DxErrorProvider2.ContainerControl = Me
        '
        'pnlNotificationDetail
        '
        Me.pnlNotificationDetail.Controls.Add(Me.pnlNotificationDetailControl)
        Me.pnlNotificationDetail.Location = New System.Drawing.Point(299, 516)
        Me.pnlNotificationDetail.Name = "pnlNotificationDetail"
        Me.pnlNotificationDetail.OptionsBeakPanel.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Fade
        Me.pnlNotificationDetail.OptionsBeakPanel.Opacity = 0.9R
        Me.pnlNotificationDetail.OwnerControl = Me
        Me.pnlNotificationDetail.Size = New System.Drawing.Size(460, 163)
        Me.pnlNotificationDetail.TabIndex = 1
        '
        'pnlNotificationDetailControl
        '
        Me.pnlNotificationDetailControl.Controls.Add(Me.XtraScrollableControl1)
        Me.pnlNotificationDetailControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNotificationDetailControl.FlyoutPanel = Me.pnlNotificationDetail
        Me.pnlNotificationDetailControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlNotificationDetailControl.Name = "pnlNotificationDetailControl"
        Me.pnlNotificationDetailControl.Size = New System.Drawing.Size(460, 163)
        Me.pnlNotificationDetailControl.TabIndex = 0
        '
        'XtraScrollableControl1
        '
        Me.XtraScrollableControl1.Controls.Add(Me.lblNoteNotificationDetail)
        Me.XtraScrollableControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraScrollableControl1.Location = New System.Drawing.Point(2, 2)
        Me.XtraScrollableControl1.Name = "XtraScrollableControl1"
        Me.XtraScrollableControl1.Size = New System.Drawing.Size(456, 159)
        Me.XtraScrollableControl1.TabIndex = 0
        '
        'lblNoteNotificationDetail
        '
        Me.lblNoteNotificationDetail.AllowHtmlString = True
        Me.lblNoteNotificationDetail.Appearance.Options.UseTextOptions = True
        Me.lblNoteNotificationDetail.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblNoteNotificationDetail.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblNoteNotificationDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblNoteNotificationDetail.Location = New System.Drawing.Point(0, 0)
        Me.lblNoteNotificationDetail.Name = "lblNoteNotificationDetail"
        Me.lblNoteNotificationDetail.Size = New System.Drawing.Size(456, 13)
        Me.lblNoteNotificationDetail.TabIndex = 0
        Me.lblNoteNotificationDetail.Text = "Detail"
        '
        'BelnorexGridNoteList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlNotificationDetail)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MinimumSize = New System.Drawing.Size(430, 0)
        Me.Name = "BelnorexGridNoteList"
        Me.Size = New System.Drawing.Size(1104, 726)
        CType(Me.NoteMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoteBy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.gcNotifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMeetingType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeaningWith.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteMeetingOn.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteMeetingOn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInternalManagement.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInternal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReminderNote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteReminderDue.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteReminderDue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luReminderFor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoteDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCreatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCreatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tpNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciInternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciInternalManagement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMeeting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMeetingWith, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMeetingOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciMeetingType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciReminderNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciReminderDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciReminderFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabNotifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadialMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colNotesMemoEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colResponseDateDateEdit.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colResponseDateDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colResponseActionMemoExEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colRespondedCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colDateDisplayButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtxtDone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnReply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.ResumeLayout(False)
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlNotificationDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNotificationDetail.ResumeLayout(False)
        CType(Me.pnlNotificationDetailControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNotificationDetailControl.ResumeLayout(False)
        Me.XtraScrollableControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
