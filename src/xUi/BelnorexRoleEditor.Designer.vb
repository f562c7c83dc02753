Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexRoleEditor
    Inherits BaseControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim StyleFormatCondition1 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexRoleEditor))
        Dim ButtonImageOptions3 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.colGroup = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.tlList = New DevExpress.XtraTreeList.TreeList()
        Me.colTitle = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colValue = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colActiveValue = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.roptAllow = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.rdteValue = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.chkTitle = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDescription = New DevExpress.XtraEditors.CheckEdit()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.chkSetItems = New DevExpress.XtraEditors.CheckEdit()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.colHasValue = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colActiveIntValue = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        CType(Me.tlList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.roptAllow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdteValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdteValue.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.chkSetItems.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colGroup
        '
        Me.colGroup.Caption = "Group"
        Me.colGroup.FieldName = "Group"
        Me.colGroup.Name = "colGroup"
        Me.colGroup.SortOrder = System.Windows.Forms.SortOrder.Ascending
        '
        'tlList
        '
        Me.tlList.Appearance.HorzLine.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlList.Appearance.HorzLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlList.Appearance.HorzLine.Options.UseBorderColor = True
        Me.tlList.Appearance.HorzLine.Options.UseForeColor = True
        Me.tlList.Appearance.TreeLine.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlList.Appearance.TreeLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlList.Appearance.TreeLine.Options.UseBorderColor = True
        Me.tlList.Appearance.TreeLine.Options.UseForeColor = True
        Me.tlList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colTitle, Me.colValue, Me.colGroup, Me.colActiveValue, Me.colHasValue, Me.colActiveIntValue})
        Me.tlList.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlList.Dock = System.Windows.Forms.DockStyle.Fill
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        StyleFormatCondition1.Appearance.BackColor2 = System.Drawing.Color.White
        StyleFormatCondition1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.colGroup
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = True
        Me.tlList.FormatConditions.AddRange(New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition() {StyleFormatCondition1})
        Me.tlList.Location = New System.Drawing.Point(0, 0)
        Me.tlList.Name = "tlList"
        Me.tlList.OptionsFind.AllowIncrementalSearch = True
        Me.tlList.OptionsNavigation.AutoMoveRowFocus = True
        Me.tlList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.tlList.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.tlList.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.None
        Me.tlList.OptionsView.ShowIndentAsRowStyle = True
        Me.tlList.OptionsView.ShowIndicator = False
        Me.tlList.OptionsView.ShowVertLines = False
        Me.tlList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.roptAllow, Me.rdteValue})
        Me.tlList.Size = New System.Drawing.Size(859, 604)
        Me.tlList.StateImageList = Me.ImageCollection1
        Me.tlList.TabIndex = 4
        Me.tlList.ToolTipController = Me.ToolTipController1
        Me.tlList.TreeLevelWidth = 16
        '
        'colTitle
        '
        Me.colTitle.Caption = "Title"
        Me.colTitle.FieldName = "Title"
        Me.colTitle.MinWidth = 33
        Me.colTitle.Name = "colTitle"
        Me.colTitle.SortOrder = System.Windows.Forms.SortOrder.Ascending
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 0
        '
        'colValue
        '
        Me.colValue.AppearanceCell.Options.UseTextOptions = True
        Me.colValue.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colValue.Caption = "Value"
        Me.colValue.FieldName = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.Bound
        Me.colValue.Visible = True
        Me.colValue.VisibleIndex = 1
        '
        'colActiveValue
        '
        Me.colActiveValue.Caption = "Value"
        Me.colActiveValue.FieldName = "ActiveValue"
        Me.colActiveValue.Name = "colActiveValue"
        Me.colActiveValue.Visible = True
        Me.colActiveValue.VisibleIndex = 2
        '
        'roptAllow
        '
        Me.roptAllow.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(-1, "Not Defined"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Allow"), New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Deny")})
        Me.roptAllow.Name = "roptAllow"
        '
        'rdteValue
        '
        Me.rdteValue.AutoHeight = False
        Me.rdteValue.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rdteValue.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[False]
        Me.rdteValue.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rdteValue.DisplayFormat.FormatString = "dd-MM-yyyy"
        Me.rdteValue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.rdteValue.Mask.EditMask = "dd-MM-yyyy"
        Me.rdteValue.Name = "rdteValue"
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "folder_16.png")
        Me.ImageCollection1.Images.SetKeyName(1, "window_lock_16.png")
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AllowHtmlText = True
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(3, 3)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelControl1.MinimumSize = New System.Drawing.Size(0, 23)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(48, 23)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Search in:"
        '
        'chkTitle
        '
        Me.chkTitle.Location = New System.Drawing.Point(58, 4)
        Me.chkTitle.Name = "chkTitle"
        Me.chkTitle.Properties.AutoHeight = False
        Me.chkTitle.Properties.AutoWidth = True
        Me.chkTitle.Properties.Caption = "Title"
        Me.chkTitle.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Select
        Me.chkTitle.Properties.RadioGroupIndex = 1
        Me.chkTitle.Size = New System.Drawing.Size(42, 20)
        Me.chkTitle.TabIndex = 3
        Me.chkTitle.TabStop = False
        '
        'chkDescription
        '
        Me.chkDescription.EditValue = True
        Me.chkDescription.Location = New System.Drawing.Point(106, 4)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.Properties.AutoHeight = False
        Me.chkDescription.Properties.AutoWidth = True
        Me.chkDescription.Properties.Caption = "Title && Description"
        Me.chkDescription.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Select
        Me.chkDescription.Properties.RadioGroupIndex = 1
        Me.chkDescription.Size = New System.Drawing.Size(108, 20)
        Me.chkDescription.TabIndex = 2
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitContainerControl1.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Hide", True, ButtonImageOptions3, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.SplitContainerControl1.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.IsSplitterFixed = True
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainerControl1.Panel1.Appearance.ForeColor = System.Drawing.Color.Black
        Me.SplitContainerControl1.Panel1.Appearance.Options.UseBackColor = True
        Me.SplitContainerControl1.Panel1.Appearance.Options.UseForeColor = True
        Me.SplitContainerControl1.Panel1.CaptionLocation = DevExpress.Utils.Locations.Left
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl2)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.chkSetItems)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TextEdit1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.chkDescription)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.chkTitle)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl1)
        Me.SplitContainerControl1.Panel1.ShowCaption = True
        Me.SplitContainerControl1.Panel1.Text = "Filter"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.tlList)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.ShowCaption = True
        Me.SplitContainerControl1.Size = New System.Drawing.Size(863, 692)
        Me.SplitContainerControl1.SplitterPosition = 55
        Me.SplitContainerControl1.TabIndex = 6
        Me.SplitContainerControl1.Text = "Filter"
        '
        'LabelControl2
        '
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl2.LineColor = System.Drawing.Color.Gray
        Me.LabelControl2.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Vertical
        Me.LabelControl2.LineVisible = True
        Me.LabelControl2.Location = New System.Drawing.Point(212, 3)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(18, 49)
        Me.LabelControl2.TabIndex = 6
        '
        'chkSetItems
        '
        Me.chkSetItems.Location = New System.Drawing.Point(236, 5)
        Me.chkSetItems.Name = "chkSetItems"
        Me.chkSetItems.Properties.Caption = "Show only set Permissions"
        Me.chkSetItems.Size = New System.Drawing.Size(155, 19)
        Me.chkSetItems.TabIndex = 5
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(3, 29)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Size = New System.Drawing.Size(211, 20)
        Me.TextEdit1.TabIndex = 1
        '
        'colHasValue
        '
        Me.colHasValue.Caption = "Has Value"
        Me.colHasValue.FieldName = "HasValue"
        Me.colHasValue.Name = "colHasValue"
        '
        'colActiveIntValue
        '
        Me.colActiveIntValue.Caption = "Active Int Value"
        Me.colActiveIntValue.FieldName = "ActiveIntValue"
        Me.colActiveIntValue.Name = "colActiveIntValue"
        '
        'BelnorexRoleEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Name = "BelnorexRoleEditor"
        Me.Size = New System.Drawing.Size(863, 692)
        CType(Me.tlList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.roptAllow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdteValue.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdteValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.chkSetItems.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents colTitle As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colValue As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colGroup As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colActiveValue As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents roptAllow As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkTitle As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDescription As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkSetItems As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents rdteValue As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents colHasValue As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colActiveIntValue As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
End Namespace
