<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridABR
    Inherits Xui.BaseControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.colExtLegalName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colExtTradingName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colExtABN = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colExtACN = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_3 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colExtASICType = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_4 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colExtGSTRegistered = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_5 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colExtSelect = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.rbtneSelect = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.layoutViewField_LayoutViewColumn1_6 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.grdABR = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rbtneMoreInfo = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colABN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdABR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtneMoreInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutView1
        '
        Me.LayoutView1.CardHorzInterval = 1
        Me.LayoutView1.CardMinSize = New System.Drawing.Size(242, 108)
        Me.LayoutView1.CardVertInterval = 1
        Me.LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.colExtLegalName, Me.colExtTradingName, Me.colExtABN, Me.colExtACN, Me.colExtASICType, Me.colExtGSTRegistered, Me.colExtSelect})
        Me.LayoutView1.DetailHeight = 140
        Me.LayoutView1.GridControl = Me.grdABR
        Me.LayoutView1.Name = "LayoutView1"
        Me.LayoutView1.OptionsBehavior.ScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.LayoutView1.OptionsFilter.AllowColumnMRUFilterList = False
        Me.LayoutView1.OptionsFilter.AllowFilterEditor = False
        Me.LayoutView1.OptionsFilter.AllowMRUFilterList = False
        Me.LayoutView1.OptionsMultiRecordMode.MultiRowScrollBarOrientation = DevExpress.XtraGrid.Views.Layout.ScrollBarOrientation.Horizontal
        Me.LayoutView1.OptionsMultiRecordMode.StretchCardToViewWidth = True
        Me.LayoutView1.OptionsView.ContentAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.LayoutView1.OptionsView.ShowCardBorderIfCaptionHidden = False
        Me.LayoutView1.OptionsView.ShowCardCaption = False
        Me.LayoutView1.OptionsView.ShowHeaderPanel = False
        Me.LayoutView1.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiRow
        Me.LayoutView1.TemplateCard = Me.LayoutViewCard1
        '
        'colExtLegalName
        '
        Me.colExtLegalName.Caption = "Legal Name"
        Me.colExtLegalName.FieldName = "colExtLegalName"
        Me.colExtLegalName.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.colExtLegalName.Name = "colExtLegalName"
        Me.colExtLegalName.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtLegalName.OptionsFilter.AllowAutoFilter = False
        Me.colExtLegalName.OptionsFilter.AllowFilter = False
        Me.colExtLegalName.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 191
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(276, 18)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(78, 13)
        '
        'colExtTradingName
        '
        Me.colExtTradingName.Caption = "Trading Name"
        Me.colExtTradingName.FieldName = "colExtTradingName"
        Me.colExtTradingName.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_1
        Me.colExtTradingName.Name = "colExtTradingName"
        Me.colExtTradingName.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtTradingName.OptionsFilter.AllowAutoFilter = False
        Me.colExtTradingName.OptionsFilter.AllowFilter = False
        Me.colExtTradingName.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_1
        '
        Me.layoutViewField_LayoutViewColumn1_1.EditorPreferredWidth = 191
        Me.layoutViewField_LayoutViewColumn1_1.Location = New System.Drawing.Point(0, 18)
        Me.layoutViewField_LayoutViewColumn1_1.Name = "layoutViewField_LayoutViewColumn1_1"
        Me.layoutViewField_LayoutViewColumn1_1.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_LayoutViewColumn1_1.Size = New System.Drawing.Size(276, 18)
        Me.layoutViewField_LayoutViewColumn1_1.TextSize = New System.Drawing.Size(78, 13)
        '
        'colExtABN
        '
        Me.colExtABN.Caption = "ABN"
        Me.colExtABN.FieldName = "colExtABN"
        Me.colExtABN.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_2
        Me.colExtABN.Name = "colExtABN"
        Me.colExtABN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtABN.OptionsFilter.AllowAutoFilter = False
        Me.colExtABN.OptionsFilter.AllowFilter = False
        Me.colExtABN.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_2
        '
        Me.layoutViewField_LayoutViewColumn1_2.EditorPreferredWidth = 191
        Me.layoutViewField_LayoutViewColumn1_2.Location = New System.Drawing.Point(0, 36)
        Me.layoutViewField_LayoutViewColumn1_2.Name = "layoutViewField_LayoutViewColumn1_2"
        Me.layoutViewField_LayoutViewColumn1_2.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_LayoutViewColumn1_2.Size = New System.Drawing.Size(276, 18)
        Me.layoutViewField_LayoutViewColumn1_2.TextSize = New System.Drawing.Size(78, 13)
        '
        'colExtACN
        '
        Me.colExtACN.Caption = "ASIC #"
        Me.colExtACN.FieldName = "colExtACN"
        Me.colExtACN.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_3
        Me.colExtACN.Name = "colExtACN"
        Me.colExtACN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtACN.OptionsFilter.AllowAutoFilter = False
        Me.colExtACN.OptionsFilter.AllowFilter = False
        Me.colExtACN.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_3
        '
        Me.layoutViewField_LayoutViewColumn1_3.EditorPreferredWidth = 191
        Me.layoutViewField_LayoutViewColumn1_3.Location = New System.Drawing.Point(0, 54)
        Me.layoutViewField_LayoutViewColumn1_3.Name = "layoutViewField_LayoutViewColumn1_3"
        Me.layoutViewField_LayoutViewColumn1_3.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_LayoutViewColumn1_3.Size = New System.Drawing.Size(276, 18)
        Me.layoutViewField_LayoutViewColumn1_3.TextSize = New System.Drawing.Size(78, 13)
        '
        'colExtASICType
        '
        Me.colExtASICType.Caption = "ASIC Type"
        Me.colExtASICType.FieldName = "colExtASICType"
        Me.colExtASICType.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_4
        Me.colExtASICType.Name = "colExtASICType"
        Me.colExtASICType.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtASICType.OptionsFilter.AllowAutoFilter = False
        Me.colExtASICType.OptionsFilter.AllowFilter = False
        Me.colExtASICType.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_4
        '
        Me.layoutViewField_LayoutViewColumn1_4.EditorPreferredWidth = 191
        Me.layoutViewField_LayoutViewColumn1_4.Location = New System.Drawing.Point(0, 72)
        Me.layoutViewField_LayoutViewColumn1_4.Name = "layoutViewField_LayoutViewColumn1_4"
        Me.layoutViewField_LayoutViewColumn1_4.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_LayoutViewColumn1_4.Size = New System.Drawing.Size(276, 18)
        Me.layoutViewField_LayoutViewColumn1_4.TextSize = New System.Drawing.Size(78, 13)
        '
        'colExtGSTRegistered
        '
        Me.colExtGSTRegistered.Caption = "GST Registered"
        Me.colExtGSTRegistered.FieldName = "colExtGSTRegistered"
        Me.colExtGSTRegistered.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_5
        Me.colExtGSTRegistered.Name = "colExtGSTRegistered"
        Me.colExtGSTRegistered.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtGSTRegistered.OptionsFilter.AllowAutoFilter = False
        Me.colExtGSTRegistered.OptionsFilter.AllowFilter = False
        Me.colExtGSTRegistered.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_5
        '
        Me.layoutViewField_LayoutViewColumn1_5.EditorPreferredWidth = 191
        Me.layoutViewField_LayoutViewColumn1_5.Location = New System.Drawing.Point(0, 90)
        Me.layoutViewField_LayoutViewColumn1_5.Name = "layoutViewField_LayoutViewColumn1_5"
        Me.layoutViewField_LayoutViewColumn1_5.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_LayoutViewColumn1_5.Size = New System.Drawing.Size(276, 18)
        Me.layoutViewField_LayoutViewColumn1_5.TextSize = New System.Drawing.Size(78, 13)
        '
        'colExtSelect
        '
        Me.colExtSelect.Caption = "LayoutViewColumn1"
        Me.colExtSelect.ColumnEdit = Me.rbtneSelect
        Me.colExtSelect.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_6
        Me.colExtSelect.Name = "colExtSelect"
        Me.colExtSelect.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExtSelect.OptionsFilter.AllowAutoFilter = False
        Me.colExtSelect.OptionsFilter.AllowFilter = False
        '
        'rbtneSelect
        '
        Me.rbtneSelect.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select this entity", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbtneSelect.Name = "rbtneSelect"
        Me.rbtneSelect.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'layoutViewField_LayoutViewColumn1_6
        '
        Me.layoutViewField_LayoutViewColumn1_6.EditorPreferredWidth = 272
        Me.layoutViewField_LayoutViewColumn1_6.Location = New System.Drawing.Point(0, 108)
        Me.layoutViewField_LayoutViewColumn1_6.Name = "layoutViewField_LayoutViewColumn1_6"
        Me.layoutViewField_LayoutViewColumn1_6.Size = New System.Drawing.Size(276, 20)
        Me.layoutViewField_LayoutViewColumn1_6.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_6.TextVisible = False
        '
        'grdABR
        '
        Me.grdABR.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.LayoutView1
        GridLevelNode1.RelationName = "ExtendedInfo"
        Me.grdABR.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.grdABR.Location = New System.Drawing.Point(0, 0)
        Me.grdABR.MainView = Me.GridView1
        Me.grdABR.Name = "grdABR"
        Me.grdABR.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rbtneSelect, Me.rbtneMoreInfo})
        Me.grdABR.ShowOnlyPredefinedDetails = True
        Me.grdABR.Size = New System.Drawing.Size(727, 441)
        Me.grdABR.TabIndex = 2
        Me.grdABR.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.LayoutView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAction, Me.colABN, Me.colName, Me.colPostCode, Me.colState})
        Me.GridView1.GridControl = Me.grdABR
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsDetail.AllowOnlyOneMasterRowExpanded = True
        Me.GridView1.OptionsBehavior.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsDetail.AllowZoomDetail = False
        Me.GridView1.OptionsDetail.ShowDetailTabs = False
        Me.GridView1.OptionsDetail.SmartDetailHeight = True
        Me.GridView1.OptionsView.ShowDetailButtons = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colAction
        '
        Me.colAction.Caption = "GridColumn1"
        Me.colAction.ColumnEdit = Me.rbtneMoreInfo
        Me.colAction.Name = "colAction"
        Me.colAction.OptionsColumn.AllowMove = False
        Me.colAction.OptionsColumn.AllowShowHide = False
        Me.colAction.OptionsColumn.AllowSize = False
        Me.colAction.OptionsColumn.FixedWidth = True
        Me.colAction.OptionsColumn.ShowCaption = False
        Me.colAction.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colAction.Visible = True
        Me.colAction.VisibleIndex = 0
        Me.colAction.Width = 107
        '
        'rbtneMoreInfo
        '
        Me.rbtneMoreInfo.AutoHeight = False
        Me.rbtneMoreInfo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "More Info/Select", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.rbtneMoreInfo.Name = "rbtneMoreInfo"
        Me.rbtneMoreInfo.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colABN
        '
        Me.colABN.Caption = "ABN"
        Me.colABN.FieldName = "colABN"
        Me.colABN.Name = "colABN"
        Me.colABN.OptionsColumn.AllowEdit = False
        Me.colABN.OptionsColumn.AllowMove = False
        Me.colABN.OptionsColumn.AllowShowHide = False
        Me.colABN.OptionsColumn.FixedWidth = True
        Me.colABN.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colABN.Visible = True
        Me.colABN.VisibleIndex = 1
        Me.colABN.Width = 126
        '
        'colName
        '
        Me.colName.Caption = "Name"
        Me.colName.FieldName = "colName"
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        Me.colName.OptionsColumn.AllowMove = False
        Me.colName.OptionsColumn.AllowShowHide = False
        Me.colName.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 2
        Me.colName.Width = 367
        '
        'colPostCode
        '
        Me.colPostCode.Caption = "Post Code"
        Me.colPostCode.FieldName = "colPostCode"
        Me.colPostCode.Name = "colPostCode"
        Me.colPostCode.OptionsColumn.AllowEdit = False
        Me.colPostCode.OptionsColumn.AllowMove = False
        Me.colPostCode.OptionsColumn.AllowShowHide = False
        Me.colPostCode.OptionsColumn.FixedWidth = True
        Me.colPostCode.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colPostCode.Visible = True
        Me.colPostCode.VisibleIndex = 3
        Me.colPostCode.Width = 70
        '
        'colState
        '
        Me.colState.Caption = "State"
        Me.colState.FieldName = "colState"
        Me.colState.Name = "colState"
        Me.colState.OptionsColumn.AllowEdit = False
        Me.colState.OptionsColumn.AllowMove = False
        Me.colState.OptionsColumn.AllowShowHide = False
        Me.colState.OptionsColumn.FixedWidth = True
        Me.colState.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.colState.Visible = True
        Me.colState.VisibleIndex = 4
        Me.colState.Width = 50
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LayoutViewColumn1, Me.layoutViewField_LayoutViewColumn1_1, Me.layoutViewField_LayoutViewColumn1_2, Me.layoutViewField_LayoutViewColumn1_3, Me.layoutViewField_LayoutViewColumn1_4, Me.layoutViewField_LayoutViewColumn1_5, Me.layoutViewField_LayoutViewColumn1_6})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 5
        Me.LayoutViewCard1.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'BelnorexGridABR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdABR)
        Me.Name = "BelnorexGridABR"
        Me.Size = New System.Drawing.Size(727, 441)
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdABR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtneMoreInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdABR As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutView1 As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents colExtLegalName As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colExtTradingName As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1_1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colExtABN As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1_2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colExtACN As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1_3 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colExtASICType As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1_4 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colExtGSTRegistered As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1_5 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colExtSelect As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents rbtneSelect As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents layoutViewField_LayoutViewColumn1_6 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rbtneMoreInfo As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colABN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colState As DevExpress.XtraGrid.Columns.GridColumn

End Class
