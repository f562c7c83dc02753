<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridInterestLevels
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'Control overrides dispose to clean up the component list.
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
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridInterestLevels))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.DataError = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.rbtneAction = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.grdvInterest = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProduct = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rtlProductGroup = New Belnorex.xUi.RepositoryItemTreeListPopupEdit()
        Me.colInterestLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rleInterestLevel = New Belnorex.xUi.RepositoryItemBelnorexLookupEdit()
        Me.colLeadsource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rleLeadsource = New Belnorex.xUi.RepositoryItemTreeListPopupEdit()
        Me.colClient = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFollowUp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoExEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.grdInterest = New DevExpress.XtraGrid.GridControl()
        Me.rleProductGroup = New Belnorex.xUi.RepositoryItemBelnorexLookupEdit()
        Me.lcDetail = New DevExpress.XtraLayout.LayoutControl()
        Me.btnCreateNewLead = New Belnorex.xUi.BelnorexButtonEdit()
        Me.dteFollowUp = New DevExpress.XtraEditors.DateEdit()
        Me.txtComment = New DevExpress.XtraEditors.TextEdit()
        Me.btnAction = New Belnorex.xUi.BelnorexButtonEdit()
        Me.tlLeadSource = New Belnorex.xUi.TreeListPopupEdit()
        Me.luInterestLevel = New Belnorex.xUi.BelnorexLookupEdit()
        Me.tlProductGroup = New Belnorex.xUi.TreeListPopupEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciProductGroup = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciInterestLevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciLeadSource = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciAction = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciComment = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciFollowUp = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lciCreateSaleLead = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BelnorexButtonEdit1 = New Belnorex.xUi.BelnorexButtonEdit()
        CType(Me.DataError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtlProductGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rleInterestLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rleLeadsource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rleProductGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lcDetail.SuspendLayout()
        CType(Me.btnCreateNewLead.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFollowUp.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFollowUp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAction.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlLeadSource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luInterestLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlProductGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProductGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciInterestLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciLeadSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFollowUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCreateSaleLead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BelnorexButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataError
        '
        Me.DataError.ContainerControl = Me
        '
        'rbtneAction
        '
        Me.rbtneAction.AutoHeight = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        EditorButtonImageOptions1.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.rbtneAction.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Action", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.rbtneAction.Name = "rbtneAction"
        Me.rbtneAction.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'grdvInterest
        '
        Me.grdvInterest.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAction, Me.colProduct, Me.colInterestLevel, Me.colLeadsource, Me.colClient, Me.colID, Me.colFollowUp, Me.colComment})
        Me.grdvInterest.GridControl = Me.grdInterest
        Me.grdvInterest.Name = "grdvInterest"
        Me.grdvInterest.OptionsBehavior.Editable = False
        Me.grdvInterest.OptionsDetail.EnableMasterViewMode = False
        Me.grdvInterest.OptionsView.ColumnAutoWidth = False
        Me.grdvInterest.OptionsView.ShowGroupPanel = False
        Me.grdvInterest.OptionsView.ShowIndicator = False
        '
        'colAction
        '
        Me.colAction.ColumnEdit = Me.rbtneAction
        Me.colAction.Name = "colAction"
        Me.colAction.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAction.OptionsColumn.AllowMove = False
        Me.colAction.OptionsColumn.AllowShowHide = False
        Me.colAction.OptionsColumn.AllowSize = False
        Me.colAction.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAction.OptionsColumn.FixedWidth = True
        Me.colAction.OptionsColumn.ShowCaption = False
        Me.colAction.Width = 77
        '
        'colProduct
        '
        Me.colProduct.Caption = "Product Group"
        Me.colProduct.ColumnEdit = Me.rtlProductGroup
        Me.colProduct.FieldName = "ProductGroup!Key"
        Me.colProduct.Name = "colProduct"
        Me.colProduct.Visible = True
        Me.colProduct.VisibleIndex = 0
        Me.colProduct.Width = 173
        '
        'rtlProductGroup
        '
        Me.rtlProductGroup.AllowParentSelection = False
        Me.rtlProductGroup.AutoHeight = False
        Me.rtlProductGroup.DataSource = Nothing
        Me.rtlProductGroup.ImageChild = Nothing
        Me.rtlProductGroup.ImageCollapsed = Nothing
        Me.rtlProductGroup.ImageExpanded = Nothing
        Me.rtlProductGroup.Name = "rtlProductGroup"
        Me.rtlProductGroup.ShowCheckBoxes = False
        Me.rtlProductGroup.ShowPopupCloseButton = False
        '
        'colInterestLevel
        '
        Me.colInterestLevel.Caption = "Interest Level"
        Me.colInterestLevel.ColumnEdit = Me.rleInterestLevel
        Me.colInterestLevel.FieldName = "InterestLevel!Key"
        Me.colInterestLevel.Name = "colInterestLevel"
        Me.colInterestLevel.Visible = True
        Me.colInterestLevel.VisibleIndex = 1
        Me.colInterestLevel.Width = 118
        '
        'rleInterestLevel
        '
        Me.rleInterestLevel.AutoHeight = False
        Me.rleInterestLevel.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rleInterestLevel.Name = "rleInterestLevel"
        Me.rleInterestLevel.NullText = "None"
        Me.rleInterestLevel.NullValuePrompt = "<select interest level>"
        '
        'colLeadsource
        '
        Me.colLeadsource.Caption = "Lead Source"
        Me.colLeadsource.ColumnEdit = Me.rleLeadsource
        Me.colLeadsource.FieldName = "LeadSource!Key"
        Me.colLeadsource.Name = "colLeadsource"
        Me.colLeadsource.Visible = True
        Me.colLeadsource.VisibleIndex = 2
        Me.colLeadsource.Width = 223
        '
        'rleLeadsource
        '
        Me.rleLeadsource.AllowParentSelection = False
        Me.rleLeadsource.AutoHeight = False
        Me.rleLeadsource.DataSource = Nothing
        Me.rleLeadsource.ImageChild = Nothing
        Me.rleLeadsource.ImageCollapsed = Nothing
        Me.rleLeadsource.ImageExpanded = Nothing
        Me.rleLeadsource.Name = "rleLeadsource"
        Me.rleLeadsource.ShowCheckBoxes = False
        Me.rleLeadsource.ShowPopupCloseButton = False
        '
        'colClient
        '
        Me.colClient.FieldName = "Client!"
        Me.colClient.Name = "colClient"
        Me.colClient.OptionsColumn.ShowInCustomizationForm = False
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.ShowInCustomizationForm = False
        '
        'colFollowUp
        '
        Me.colFollowUp.Caption = "Follow Up"
        Me.colFollowUp.Name = "colFollowUp"
        Me.colFollowUp.Visible = True
        Me.colFollowUp.VisibleIndex = 3
        Me.colFollowUp.Width = 87
        '
        'colComment
        '
        Me.colComment.Caption = "Comment"
        Me.colComment.ColumnEdit = Me.RepositoryItemMemoExEdit1
        Me.colComment.FieldName = "Comment"
        Me.colComment.Name = "colComment"
        Me.colComment.Visible = True
        Me.colComment.VisibleIndex = 4
        Me.colComment.Width = 200
        '
        'RepositoryItemMemoExEdit1
        '
        Me.RepositoryItemMemoExEdit1.AutoHeight = False
        Me.RepositoryItemMemoExEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemMemoExEdit1.Name = "RepositoryItemMemoExEdit1"
        Me.RepositoryItemMemoExEdit1.ShowIcon = False
        '
        'grdInterest
        '
        Me.grdInterest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInterest.Location = New System.Drawing.Point(0, 30)
        Me.grdInterest.MainView = Me.grdvInterest
        Me.grdInterest.Name = "grdInterest"
        Me.grdInterest.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbtneAction, Me.rleInterestLevel, Me.rleProductGroup, Me.rleLeadsource, Me.RepositoryItemMemoExEdit1, Me.rtlProductGroup})
        Me.grdInterest.ShowOnlyPredefinedDetails = True
        Me.grdInterest.Size = New System.Drawing.Size(790, 508)
        Me.grdInterest.TabIndex = 0
        Me.grdInterest.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvInterest})
        '
        'rleProductGroup
        '
        Me.rleProductGroup.AutoHeight = False
        Me.rleProductGroup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rleProductGroup.Name = "rleProductGroup"
        Me.rleProductGroup.NullText = "None"
        Me.rleProductGroup.NullValuePrompt = "<select product group>"
        '
        'lcDetail
        '
        Me.lcDetail.Controls.Add(Me.btnCreateNewLead)
        Me.lcDetail.Controls.Add(Me.dteFollowUp)
        Me.lcDetail.Controls.Add(Me.txtComment)
        Me.lcDetail.Controls.Add(Me.btnAction)
        Me.lcDetail.Controls.Add(Me.tlLeadSource)
        Me.lcDetail.Controls.Add(Me.luInterestLevel)
        Me.lcDetail.Controls.Add(Me.tlProductGroup)
        Me.lcDetail.Dock = System.Windows.Forms.DockStyle.Right
        Me.lcDetail.Location = New System.Drawing.Point(790, 0)
        Me.lcDetail.Name = "lcDetail"
        Me.lcDetail.Root = Me.Root
        Me.lcDetail.Size = New System.Drawing.Size(290, 538)
        Me.lcDetail.TabIndex = 0
        Me.lcDetail.Text = "LayoutControl1"
        '
        'btnCreateNewLead
        '
        Me.btnCreateNewLead.Location = New System.Drawing.Point(12, 212)
        Me.btnCreateNewLead.Name = "btnCreateNewLead"
        Me.btnCreateNewLead.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.btnCreateNewLead.Properties.Appearance.Options.UseBackColor = True
        Me.btnCreateNewLead.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        EditorButtonImageOptions3.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions3.ImageToTextIndent = 6
        EditorButtonImageOptions3.SvgImage = CType(resources.GetObject("EditorButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnCreateNewLead.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Create New Sale Lead", -1, True, True, True, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.btnCreateNewLead.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.btnCreateNewLead.Size = New System.Drawing.Size(266, 30)
        Me.btnCreateNewLead.StyleController = Me.lcDetail
        Me.btnCreateNewLead.TabIndex = 10
        '
        'dteFollowUp
        '
        Me.dteFollowUp.EditValue = Nothing
        Me.dteFollowUp.Location = New System.Drawing.Point(12, 188)
        Me.dteFollowUp.Name = "dteFollowUp"
        Me.dteFollowUp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteFollowUp.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteFollowUp.Size = New System.Drawing.Size(266, 20)
        Me.dteFollowUp.StyleController = Me.lcDetail
        Me.dteFollowUp.TabIndex = 9
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(12, 148)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(266, 20)
        Me.txtComment.StyleController = Me.lcDetail
        Me.txtComment.TabIndex = 8
        '
        'btnAction
        '
        Me.btnAction.Location = New System.Drawing.Point(12, 504)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.btnAction.Properties.Appearance.Options.UseBackColor = True
        Me.btnAction.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        EditorButtonImageOptions4.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions4.SvgImage = CType(resources.GetObject("EditorButtonImageOptions4.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions4.SvgImageSize = New System.Drawing.Size(16, 16)
        EditorButtonImageOptions5.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions5.SvgImage = CType(resources.GetObject("EditorButtonImageOptions5.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions5.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnAction.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "OK", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Cancel", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.btnAction.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.btnAction.Size = New System.Drawing.Size(266, 22)
        Me.btnAction.StyleController = Me.lcDetail
        Me.btnAction.TabIndex = 7
        '
        'tlLeadSource
        '
        Me.tlLeadSource.Location = New System.Drawing.Point(12, 108)
        Me.tlLeadSource.Name = "tlLeadSource"
        Me.tlLeadSource.Properties.AllowParentSelection = False
        Me.tlLeadSource.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tlLeadSource.Properties.DataSource = Nothing
        Me.tlLeadSource.Properties.ImageChild = Nothing
        Me.tlLeadSource.Properties.ImageCollapsed = Nothing
        Me.tlLeadSource.Properties.ImageExpanded = Nothing
        Me.tlLeadSource.Properties.ShowCheckBoxes = False
        Me.tlLeadSource.Properties.ShowPopupCloseButton = False
        Me.tlLeadSource.Size = New System.Drawing.Size(266, 20)
        Me.tlLeadSource.StyleController = Me.lcDetail
        Me.tlLeadSource.TabIndex = 6
        '
        'luInterestLevel
        '
        Me.luInterestLevel.Location = New System.Drawing.Point(12, 68)
        Me.luInterestLevel.Name = "luInterestLevel"
        Me.luInterestLevel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luInterestLevel.Properties.NullText = ""
        Me.luInterestLevel.Size = New System.Drawing.Size(266, 20)
        Me.luInterestLevel.StyleController = Me.lcDetail
        Me.luInterestLevel.TabIndex = 5
        '
        'tlProductGroup
        '
        Me.tlProductGroup.Location = New System.Drawing.Point(12, 28)
        Me.tlProductGroup.Name = "tlProductGroup"
        Me.tlProductGroup.Properties.AllowParentSelection = False
        Me.tlProductGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tlProductGroup.Properties.DataSource = Nothing
        Me.tlProductGroup.Properties.ImageChild = Nothing
        Me.tlProductGroup.Properties.ImageCollapsed = Nothing
        Me.tlProductGroup.Properties.ImageExpanded = Nothing
        Me.tlProductGroup.Properties.ShowCheckBoxes = False
        Me.tlProductGroup.Properties.ShowPopupCloseButton = False
        Me.tlProductGroup.Size = New System.Drawing.Size(266, 20)
        Me.tlProductGroup.StyleController = Me.lcDetail
        Me.tlProductGroup.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciProductGroup, Me.lciInterestLevel, Me.lciLeadSource, Me.lciAction, Me.lciComment, Me.lciFollowUp, Me.EmptySpaceItem1, Me.lciCreateSaleLead})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(290, 538)
        Me.Root.TextVisible = False
        '
        'lciProductGroup
        '
        Me.lciProductGroup.Control = Me.tlProductGroup
        Me.lciProductGroup.Location = New System.Drawing.Point(0, 0)
        Me.lciProductGroup.Name = "lciProductGroup"
        Me.lciProductGroup.Size = New System.Drawing.Size(270, 40)
        Me.lciProductGroup.Text = "Product Group:"
        Me.lciProductGroup.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciProductGroup.TextSize = New System.Drawing.Size(73, 13)
        '
        'lciInterestLevel
        '
        Me.lciInterestLevel.Control = Me.luInterestLevel
        Me.lciInterestLevel.Location = New System.Drawing.Point(0, 40)
        Me.lciInterestLevel.Name = "lciInterestLevel"
        Me.lciInterestLevel.Size = New System.Drawing.Size(270, 40)
        Me.lciInterestLevel.Text = "Interest Level:"
        Me.lciInterestLevel.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciInterestLevel.TextSize = New System.Drawing.Size(73, 13)
        '
        'lciLeadSource
        '
        Me.lciLeadSource.Control = Me.tlLeadSource
        Me.lciLeadSource.Location = New System.Drawing.Point(0, 80)
        Me.lciLeadSource.Name = "lciLeadSource"
        Me.lciLeadSource.Size = New System.Drawing.Size(270, 40)
        Me.lciLeadSource.Text = "Lead Source:"
        Me.lciLeadSource.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciLeadSource.TextSize = New System.Drawing.Size(73, 13)
        '
        'lciAction
        '
        Me.lciAction.Control = Me.btnAction
        Me.lciAction.ControlAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.lciAction.Location = New System.Drawing.Point(0, 492)
        Me.lciAction.Name = "lciAction"
        Me.lciAction.Size = New System.Drawing.Size(270, 26)
        Me.lciAction.TextSize = New System.Drawing.Size(0, 0)
        Me.lciAction.TextVisible = False
        Me.lciAction.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciComment
        '
        Me.lciComment.Control = Me.txtComment
        Me.lciComment.Location = New System.Drawing.Point(0, 120)
        Me.lciComment.Name = "lciComment"
        Me.lciComment.Size = New System.Drawing.Size(270, 40)
        Me.lciComment.Text = "Comment:"
        Me.lciComment.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciComment.TextSize = New System.Drawing.Size(73, 13)
        '
        'lciFollowUp
        '
        Me.lciFollowUp.Control = Me.dteFollowUp
        Me.lciFollowUp.Location = New System.Drawing.Point(0, 160)
        Me.lciFollowUp.Name = "lciFollowUp"
        Me.lciFollowUp.Size = New System.Drawing.Size(270, 40)
        Me.lciFollowUp.Text = "Follow Up due:"
        Me.lciFollowUp.TextLocation = DevExpress.Utils.Locations.Top
        Me.lciFollowUp.TextSize = New System.Drawing.Size(73, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 234)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(270, 258)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'lciCreateSaleLead
        '
        Me.lciCreateSaleLead.Control = Me.btnCreateNewLead
        Me.lciCreateSaleLead.Location = New System.Drawing.Point(0, 200)
        Me.lciCreateSaleLead.Name = "lciCreateSaleLead"
        Me.lciCreateSaleLead.Size = New System.Drawing.Size(270, 34)
        Me.lciCreateSaleLead.TextSize = New System.Drawing.Size(0, 0)
        Me.lciCreateSaleLead.TextVisible = False
        '
        'BelnorexButtonEdit1
        '
        Me.BelnorexButtonEdit1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BelnorexButtonEdit1.Location = New System.Drawing.Point(0, 0)
        Me.BelnorexButtonEdit1.Name = "BelnorexButtonEdit1"
        Me.BelnorexButtonEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.BelnorexButtonEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.BelnorexButtonEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        EditorButtonImageOptions2.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        EditorButtonImageOptions2.ImageToTextIndent = 6
        EditorButtonImageOptions2.SvgImage = CType(resources.GetObject("EditorButtonImageOptions2.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.BelnorexButtonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Add New Interest", -1, True, True, True, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.BelnorexButtonEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.BelnorexButtonEdit1.Size = New System.Drawing.Size(790, 30)
        Me.BelnorexButtonEdit1.StyleController = Me.lcDetail
        Me.BelnorexButtonEdit1.TabIndex = 8
        '
        'BelnorexGridInterestLevels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grdInterest)
        Me.Controls.Add(Me.BelnorexButtonEdit1)
        Me.Controls.Add(Me.lcDetail)
        Me.Name = "BelnorexGridInterestLevels"
        Me.Size = New System.Drawing.Size(1080, 538)
        CType(Me.DataError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtlProductGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rleInterestLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rleLeadsource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rleProductGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lcDetail.ResumeLayout(False)
        CType(Me.btnCreateNewLead.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFollowUp.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFollowUp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAction.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlLeadSource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luInterestLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlProductGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProductGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciInterestLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciLeadSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFollowUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCreateSaleLead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BelnorexButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataError As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents grdInterest As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvInterest As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rbtneAction As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colClient As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProduct As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInterestLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLeadsource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colComment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rleProductGroup As Belnorex.xUi.RepositoryItemBelnorexLookupEdit
    Friend WithEvents rleInterestLevel As Belnorex.xUi.RepositoryItemBelnorexLookupEdit
    Friend WithEvents rleLeadsource As Belnorex.xUi.RepositoryItemTreeListPopupEdit
    Friend WithEvents RepositoryItemMemoExEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
    Friend WithEvents rtlProductGroup As Belnorex.xUi.RepositoryItemTreeListPopupEdit
    Friend WithEvents lcDetail As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents dteFollowUp As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtComment As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnAction As Belnorex.xUi.BelnorexButtonEdit
    Friend WithEvents tlLeadSource As Belnorex.xUi.TreeListPopupEdit
    Friend WithEvents luInterestLevel As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents tlProductGroup As Belnorex.xUi.TreeListPopupEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciProductGroup As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciInterestLevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciLeadSource As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciAction As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciComment As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciFollowUp As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents colFollowUp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BelnorexButtonEdit1 As Belnorex.xUi.BelnorexButtonEdit
    Friend WithEvents btnCreateNewLead As Belnorex.xUi.BelnorexButtonEdit
    Friend WithEvents lciCreateSaleLead As DevExpress.XtraLayout.LayoutControlItem

End Class
