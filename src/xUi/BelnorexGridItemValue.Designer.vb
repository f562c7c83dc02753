Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridItemValue
    Inherits BaseDetailCollectionControl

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
        Me.components = New System.ComponentModel.Container()
        Dim TableColumnDefinition3 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition4 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition5 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition6 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableRowDefinition3 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition4 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition5 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableSpan1 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableSpan2 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TileViewItemElement4 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement5 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement6 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement7 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement8 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement9 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement10 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridItemValue))
        Me.tilecolValue = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.gcTask = New DevExpress.XtraGrid.GridControl()
        Me.gvTask = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colField = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOrder = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.dteValueDate = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.luCategory = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.cboPreset = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.chkValue = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.txtValueNumber = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.txtValueText = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.dteValueDateTime = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.rleUser = New Belnorex.xUi.RepositoryItemBelnorexLookupEdit()
        Me.gvTile = New DevExpress.XtraGrid.Views.Tile.TileView()
        Me.tilecolTaskType = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.tilecolDescription = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.tilecolNumber = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.tilecolCompleted = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.tilecolCompletedBy = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.tilecolCompletedOn = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.btnCloseTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.btnLoadTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.luTemplate = New DevExpress.XtraEditors.LookUpEdit()
        Me.SeparatorControl1 = New DevExpress.XtraEditors.SeparatorControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteValueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteValueDate.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboPreset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValueNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValueText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteValueDateTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteValueDateTime.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rleUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvTile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.luTemplate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tilecolValue
        '
        Me.tilecolValue.Caption = "Value"
        Me.tilecolValue.FieldName = "colValue"
        Me.tilecolValue.Name = "tilecolValue"
        Me.tilecolValue.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.tilecolValue.Visible = True
        Me.tilecolValue.VisibleIndex = 1
        Me.tilecolValue.Width = 93
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(933, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 758)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(933, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 758)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(933, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 758)
        '
        'gcTask
        '
        Me.gcTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcTask.Location = New System.Drawing.Point(0, 0)
        Me.gcTask.MainView = Me.gvTask
        Me.gcTask.MenuManager = Me.BarManager1
        Me.gcTask.Name = "gcTask"
        Me.gcTask.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.dteValueDate, Me.luCategory, Me.cboPreset, Me.chkValue, Me.txtValueNumber, Me.txtValueText, Me.dteValueDateTime, Me.rleUser})
        Me.gcTask.Size = New System.Drawing.Size(933, 758)
        Me.gcTask.TabIndex = 4
        Me.gcTask.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvTask, Me.gvTile})
        '
        'gvTask
        '
        Me.gvTask.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent
        Me.gvTask.Appearance.FocusedRow.Options.UseBackColor = True
        Me.gvTask.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent
        Me.gvTask.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.gvTask.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent
        Me.gvTask.Appearance.SelectedRow.Options.UseBackColor = True
        Me.gvTask.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colField, Me.colValue, Me.colDescription, Me.colOrder})
        Me.gvTask.GridControl = Me.gcTask
        Me.gvTask.Name = "gvTask"
        Me.gvTask.OptionsDetail.EnableMasterViewMode = False
        Me.gvTask.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.gvTask.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.gvTask.OptionsView.ShowGroupPanel = False
        Me.gvTask.RowSeparatorHeight = 3
        Me.gvTask.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colOrder, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colField
        '
        Me.colField.Caption = "Field"
        Me.colField.Name = "colField"
        Me.colField.Visible = True
        Me.colField.VisibleIndex = 1
        Me.colField.Width = 217
        '
        'colValue
        '
        Me.colValue.Caption = "Value"
        Me.colValue.FieldName = "colValue"
        Me.colValue.Name = "colValue"
        Me.colValue.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.colValue.Visible = True
        Me.colValue.VisibleIndex = 2
        Me.colValue.Width = 208
        '
        'colDescription
        '
        Me.colDescription.Caption = "Comments"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Visible = True
        Me.colDescription.VisibleIndex = 3
        Me.colDescription.Width = 446
        '
        'colOrder
        '
        Me.colOrder.Caption = "#"
        Me.colOrder.Name = "colOrder"
        Me.colOrder.OptionsColumn.FixedWidth = True
        Me.colOrder.Visible = True
        Me.colOrder.VisibleIndex = 0
        Me.colOrder.Width = 44
        '
        'dteValueDate
        '
        Me.dteValueDate.AutoHeight = False
        Me.dteValueDate.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteValueDate.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteValueDate.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteValueDate.CalendarTimeProperties.DisplayFormat.FormatString = "dd/MM/yy"
        Me.dteValueDate.CalendarTimeProperties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.dteValueDate.CalendarTimeProperties.Mask.EditMask = "d"
        Me.dteValueDate.CalendarTimeProperties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.dteValueDate.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.dteValueDate.DisplayFormat.FormatString = "dd/MM/yy"
        Me.dteValueDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.dteValueDate.Mask.EditMask = "dd/MM/yy"
        Me.dteValueDate.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.dteValueDate.Mask.UseMaskAsDisplayFormat = True
        Me.dteValueDate.Name = "dteValueDate"
        Me.dteValueDate.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        '
        'luCategory
        '
        Me.luCategory.AutoHeight = False
        Me.luCategory.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luCategory.Name = "luCategory"
        Me.luCategory.NullText = ""
        Me.luCategory.NullValuePrompt = "<type>"
        '
        'cboPreset
        '
        Me.cboPreset.AutoHeight = False
        Me.cboPreset.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboPreset.Name = "cboPreset"
        '
        'chkValue
        '
        Me.chkValue.AutoHeight = False
        Me.chkValue.Name = "chkValue"
        '
        'txtValueNumber
        '
        Me.txtValueNumber.AutoHeight = False
        Me.txtValueNumber.Mask.BeepOnError = True
        Me.txtValueNumber.Mask.EditMask = "\-?\d+(\.\d+)?"
        Me.txtValueNumber.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtValueNumber.Name = "txtValueNumber"
        '
        'txtValueText
        '
        Me.txtValueText.AutoHeight = False
        Me.txtValueText.Name = "txtValueText"
        '
        'dteValueDateTime
        '
        Me.dteValueDateTime.AutoHeight = False
        Me.dteValueDateTime.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteValueDateTime.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteValueDateTime.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteValueDateTime.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.dteValueDateTime.Name = "dteValueDateTime"
        Me.dteValueDateTime.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        '
        'rleUser
        '
        Me.rleUser.AutoHeight = False
        Me.rleUser.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rleUser.Name = "rleUser"
        '
        'gvTile
        '
        Me.gvTile.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.tilecolTaskType, Me.tilecolValue, Me.tilecolDescription, Me.tilecolNumber, Me.tilecolCompleted, Me.tilecolCompletedBy, Me.tilecolCompletedOn})
        Me.gvTile.GridControl = Me.gcTask
        Me.gvTile.Name = "gvTile"
        Me.gvTile.OptionsTiles.IndentBetweenGroups = 0
        Me.gvTile.OptionsTiles.IndentBetweenItems = 0
        Me.gvTile.OptionsTiles.ItemSize = New System.Drawing.Size(410, 120)
        Me.gvTile.OptionsTiles.LayoutMode = DevExpress.XtraGrid.Views.Tile.TileViewLayoutMode.Kanban
        Me.gvTile.OptionsTiles.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.gvTile.OptionsTiles.Padding = New System.Windows.Forms.Padding(0)
        Me.gvTile.OptionsTiles.RowCount = 0
        Me.gvTile.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.tilecolNumber, DevExpress.Data.ColumnSortOrder.Ascending)})
        TableColumnDefinition3.Length.Value = 56.0R
        TableColumnDefinition4.Length.Value = 56.0R
        TableColumnDefinition5.Length.Value = 75.0R
        TableColumnDefinition6.Length.Value = 37.0R
        Me.gvTile.TileColumns.Add(TableColumnDefinition3)
        Me.gvTile.TileColumns.Add(TableColumnDefinition4)
        Me.gvTile.TileColumns.Add(TableColumnDefinition5)
        Me.gvTile.TileColumns.Add(TableColumnDefinition6)
        TableRowDefinition3.Length.Value = 30.0R
        TableRowDefinition4.Length.Value = 39.0R
        TableRowDefinition5.Length.Value = 35.0R
        Me.gvTile.TileRows.Add(TableRowDefinition3)
        Me.gvTile.TileRows.Add(TableRowDefinition4)
        Me.gvTile.TileRows.Add(TableRowDefinition5)
        TableSpan1.ColumnSpan = 2
        TableSpan2.ColumnSpan = 4
        TableSpan2.RowIndex = 1
        Me.gvTile.TileSpans.Add(TableSpan1)
        Me.gvTile.TileSpans.Add(TableSpan2)
        TileViewItemElement4.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement4.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement4.Name = "tileTaskType"
        TileViewItemElement4.Text = "TaskType"
        TileViewItemElement4.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement5.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement5.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement5.RowIndex = 1
        TileViewItemElement5.Text = "Description"
        TileViewItemElement5.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.TopLeft
        TileViewItemElement6.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement6.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement6.RowIndex = 2
        TileViewItemElement6.Text = "Completed"
        TileViewItemElement6.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement7.ColumnIndex = 1
        TileViewItemElement7.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement7.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement7.RowIndex = 2
        TileViewItemElement7.Text = "Completed By"
        TileViewItemElement7.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement8.ColumnIndex = 2
        TileViewItemElement8.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement8.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement8.RowIndex = 2
        TileViewItemElement8.Text = "Completed On"
        TileViewItemElement8.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement9.ColumnIndex = 3
        TileViewItemElement9.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement9.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement9.Text = "#"
        TileViewItemElement9.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement10.Column = Me.tilecolValue
        TileViewItemElement10.ColumnIndex = 2
        TileViewItemElement10.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement10.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.ZoomInside
        TileViewItemElement10.Text = "tilecolValue"
        TileViewItemElement10.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        Me.gvTile.TileTemplate.Add(TileViewItemElement4)
        Me.gvTile.TileTemplate.Add(TileViewItemElement5)
        Me.gvTile.TileTemplate.Add(TileViewItemElement6)
        Me.gvTile.TileTemplate.Add(TileViewItemElement7)
        Me.gvTile.TileTemplate.Add(TileViewItemElement8)
        Me.gvTile.TileTemplate.Add(TileViewItemElement9)
        Me.gvTile.TileTemplate.Add(TileViewItemElement10)
        '
        'tilecolTaskType
        '
        Me.tilecolTaskType.Caption = "Task Type"
        Me.tilecolTaskType.Name = "tilecolTaskType"
        Me.tilecolTaskType.Visible = True
        Me.tilecolTaskType.VisibleIndex = 0
        Me.tilecolTaskType.Width = 239
        '
        'tilecolDescription
        '
        Me.tilecolDescription.Caption = "Description"
        Me.tilecolDescription.Name = "tilecolDescription"
        Me.tilecolDescription.Visible = True
        Me.tilecolDescription.VisibleIndex = 2
        Me.tilecolDescription.Width = 604
        '
        'tilecolNumber
        '
        Me.tilecolNumber.Caption = "#"
        Me.tilecolNumber.Name = "tilecolNumber"
        Me.tilecolNumber.Visible = True
        Me.tilecolNumber.VisibleIndex = 3
        Me.tilecolNumber.Width = 49
        '
        'tilecolCompleted
        '
        Me.tilecolCompleted.Caption = "Completed"
        Me.tilecolCompleted.Name = "tilecolCompleted"
        Me.tilecolCompleted.Visible = True
        Me.tilecolCompleted.VisibleIndex = 4
        Me.tilecolCompleted.Width = 51
        '
        'tilecolCompletedBy
        '
        Me.tilecolCompletedBy.Caption = "Completed By"
        Me.tilecolCompletedBy.Name = "tilecolCompletedBy"
        Me.tilecolCompletedBy.OptionsColumn.AllowEdit = False
        Me.tilecolCompletedBy.OptionsColumn.AllowFocus = False
        Me.tilecolCompletedBy.Visible = True
        Me.tilecolCompletedBy.VisibleIndex = 5
        Me.tilecolCompletedBy.Width = 87
        '
        'tilecolCompletedOn
        '
        Me.tilecolCompletedOn.Caption = "Completed On"
        Me.tilecolCompletedOn.DisplayFormat.FormatString = "dd/MM/yy HH:mm"
        Me.tilecolCompletedOn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.tilecolCompletedOn.Name = "tilecolCompletedOn"
        Me.tilecolCompletedOn.OptionsColumn.AllowEdit = False
        Me.tilecolCompletedOn.OptionsColumn.AllowFocus = False
        Me.tilecolCompletedOn.Visible = True
        Me.tilecolCompletedOn.VisibleIndex = 6
        Me.tilecolCompletedOn.Width = 85
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.AutoSize = True
        Me.FlyoutPanel1.Controls.Add(Me.FlyoutPanelControl1)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(407, 163)
        Me.FlyoutPanel1.Name = "FlyoutPanel1"
        Me.FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Manual
        Me.FlyoutPanel1.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Fade
        Me.FlyoutPanel1.OwnerControl = Me.gcTask
        Me.FlyoutPanel1.Size = New System.Drawing.Size(300, 114)
        Me.FlyoutPanel1.TabIndex = 9
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.AutoSize = True
        Me.FlyoutPanelControl1.Controls.Add(Me.btnCloseTemplate)
        Me.FlyoutPanelControl1.Controls.Add(Me.btnLoadTemplate)
        Me.FlyoutPanelControl1.Controls.Add(Me.LabelControl2)
        Me.FlyoutPanelControl1.Controls.Add(Me.luTemplate)
        Me.FlyoutPanelControl1.Controls.Add(Me.SeparatorControl1)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.FlyoutPanel1
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(300, 114)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'btnCloseTemplate
        '
        Me.btnCloseTemplate.AppearanceHovered.Image = CType(resources.GetObject("btnCloseTemplate.AppearanceHovered.Image"), System.Drawing.Image)
        Me.btnCloseTemplate.AppearanceHovered.Options.UseImage = True
        Me.btnCloseTemplate.AutoSize = True
        Me.btnCloseTemplate.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.btnCloseTemplate.ImageOptions.Image = CType(resources.GetObject("btnCloseTemplate.ImageOptions.Image"), System.Drawing.Image)
        Me.btnCloseTemplate.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCloseTemplate.Location = New System.Drawing.Point(265, 3)
        Me.btnCloseTemplate.Name = "btnCloseTemplate"
        Me.btnCloseTemplate.Size = New System.Drawing.Size(28, 28)
        Me.btnCloseTemplate.TabIndex = 4
        Me.btnCloseTemplate.Text = "SimpleButton2"
        '
        'btnLoadTemplate
        '
        Me.btnLoadTemplate.AutoSize = True
        Me.btnLoadTemplate.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnLoadTemplate.Location = New System.Drawing.Point(206, 68)
        Me.btnLoadTemplate.Name = "btnLoadTemplate"
        Me.btnLoadTemplate.Size = New System.Drawing.Size(32, 22)
        Me.btnLoadTemplate.TabIndex = 3
        Me.btnLoadTemplate.Text = "Load"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(6, 5)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(167, 16)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Load Fields from Template"
        '
        'luTemplate
        '
        Me.luTemplate.Location = New System.Drawing.Point(9, 42)
        Me.luTemplate.MenuManager = Me.BarManager1
        Me.luTemplate.Name = "luTemplate"
        Me.luTemplate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luTemplate.Properties.NullText = "<select template>"
        Me.luTemplate.Size = New System.Drawing.Size(232, 20)
        Me.luTemplate.TabIndex = 1
        '
        'SeparatorControl1
        '
        Me.SeparatorControl1.AutoSizeMode = True
        Me.SeparatorControl1.Location = New System.Drawing.Point(6, 17)
        Me.SeparatorControl1.Name = "SeparatorControl1"
        Me.SeparatorControl1.Size = New System.Drawing.Size(232, 20)
        Me.SeparatorControl1.TabIndex = 5
        '
        'BelnorexGridItemValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.FlyoutPanel1)
        Me.Controls.Add(Me.gcTask)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridItemValue"
        Me.Size = New System.Drawing.Size(933, 758)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteValueDate.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteValueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboPreset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValueNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValueText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteValueDateTime.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteValueDateTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rleUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvTile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        Me.FlyoutPanel1.PerformLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        Me.FlyoutPanelControl1.PerformLayout()
        CType(Me.luTemplate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents gcTask As DevExpress.XtraGrid.GridControl
    Friend WithEvents dteValueDate As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents luCategory As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents cboPreset As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents chkValue As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents txtValueNumber As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents txtValueText As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents dteValueDateTime As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents btnCloseTemplate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnLoadTemplate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents luTemplate As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents SeparatorControl1 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents gvTile As DevExpress.XtraGrid.Views.Tile.TileView
    Friend WithEvents tilecolTaskType As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents tilecolValue As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents tilecolDescription As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents tilecolNumber As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents tilecolCompleted As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents tilecolCompletedBy As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents tilecolCompletedOn As DevExpress.XtraGrid.Columns.TileViewColumn
    Friend WithEvents rleUser As Belnorex.xUi.RepositoryItemBelnorexLookupEdit
    Friend WithEvents gvTask As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colField As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOrder As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
