<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridAction
    Inherits Belnorex.xUi.BaseDetailCollectionControl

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
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.grdAction = New DevExpress.XtraGrid.GridControl()
        Me.grdvAction = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colActionType = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDate = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.rdteEdit = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.colEnd = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colQuantity = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colTechnician = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCost = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCharge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colTotalCharge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colReference = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colCreatedOn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.luCategory = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.luTechnician = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdteEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdteEdit.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luTechnician, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.MaxItemId = 0
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(947, 24)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 574)
        Me.barDockControlBottom.Size = New System.Drawing.Size(947, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 24)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 550)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(947, 24)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 550)
        '
        'grdAction
        '
        Me.grdAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAction.Location = New System.Drawing.Point(0, 24)
        Me.grdAction.MainView = Me.grdvAction
        Me.grdAction.MenuManager = Me.BarManager1
        Me.grdAction.Name = "grdAction"
        Me.grdAction.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rdteEdit, Me.luCategory, Me.luTechnician})
        Me.grdAction.Size = New System.Drawing.Size(947, 550)
        Me.grdAction.TabIndex = 4
        Me.grdAction.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvAction})
        '
        'grdvAction
        '
        Me.grdvAction.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvAction.Appearance.FocusedRow.Options.UseBackColor = True
        Me.grdvAction.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvAction.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.grdvAction.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvAction.Appearance.SelectedRow.Options.UseBackColor = True
        Me.grdvAction.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1})
        Me.grdvAction.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colActionType, Me.colDate, Me.colEnd, Me.colQuantity, Me.colTechnician, Me.colCost, Me.colCharge, Me.colTotalCharge, Me.colReference, Me.colDescription, Me.colCreatedBy, Me.colCreatedOn})
        Me.grdvAction.GridControl = Me.grdAction
        Me.grdvAction.Name = "grdvAction"
        Me.grdvAction.OptionsDetail.EnableMasterViewMode = False
        Me.grdvAction.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.grdvAction.OptionsView.ShowBands = False
        Me.grdvAction.OptionsView.ShowGroupPanel = False
        Me.grdvAction.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        Me.grdvAction.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colDate, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridBand1
        '
        Me.GridBand1.Caption = "GridBand1"
        Me.GridBand1.Columns.Add(Me.colActionType)
        Me.GridBand1.Columns.Add(Me.colDate)
        Me.GridBand1.Columns.Add(Me.colEnd)
        Me.GridBand1.Columns.Add(Me.colQuantity)
        Me.GridBand1.Columns.Add(Me.colTechnician)
        Me.GridBand1.Columns.Add(Me.colCost)
        Me.GridBand1.Columns.Add(Me.colCharge)
        Me.GridBand1.Columns.Add(Me.colTotalCharge)
        Me.GridBand1.Columns.Add(Me.colReference)
        Me.GridBand1.Columns.Add(Me.colCreatedBy)
        Me.GridBand1.Columns.Add(Me.colCreatedOn)
        Me.GridBand1.Columns.Add(Me.colDescription)
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.Width = 885
        '
        'colActionType
        '
        Me.colActionType.Caption = "Action Type"
        Me.colActionType.Name = "colActionType"
        Me.colActionType.Visible = True
        '
        'colDate
        '
        Me.colDate.Caption = "Date/Tme"
        Me.colDate.ColumnEdit = Me.rdteEdit
        Me.colDate.DisplayFormat.FormatString = "HH:mm dd/MM/yy"
        Me.colDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDate.Name = "colDate"
        Me.colDate.Visible = True
        Me.colDate.Width = 97
        '
        'rdteEdit
        '
        Me.rdteEdit.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.rdteEdit.AutoHeight = False
        Me.rdteEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rdteEdit.Mask.EditMask = "HH:mm dd/MM/yy"
        Me.rdteEdit.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        Me.rdteEdit.Mask.UseMaskAsDisplayFormat = True
        Me.rdteEdit.Name = "rdteEdit"
        Me.rdteEdit.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.rdteEdit.VistaEditTime = DevExpress.Utils.DefaultBoolean.[True]
        '
        'rdteEdit.VistaTimeProperties
        '
        Me.rdteEdit.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.rdteEdit.VistaTimeProperties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        '
        'colEnd
        '
        Me.colEnd.Caption = "End Date/Time"
        Me.colEnd.ColumnEdit = Me.rdteEdit
        Me.colEnd.DisplayFormat.FormatString = "HH:mm dd/MM/yy"
        Me.colEnd.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colEnd.Name = "colEnd"
        Me.colEnd.Visible = True
        Me.colEnd.Width = 108
        '
        'colQuantity
        '
        Me.colQuantity.Caption = "Qty"
        Me.colQuantity.DisplayFormat.FormatString = "#.###"
        Me.colQuantity.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colQuantity.Name = "colQuantity"
        Me.colQuantity.Visible = True
        Me.colQuantity.Width = 51
        '
        'colTechnician
        '
        Me.colTechnician.Caption = "Technician"
        Me.colTechnician.Name = "colTechnician"
        Me.colTechnician.Visible = True
        '
        'colCost
        '
        Me.colCost.Caption = "Unit Cost"
        Me.colCost.DisplayFormat.FormatString = "c2"
        Me.colCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCost.Name = "colCost"
        Me.colCost.Visible = True
        '
        'colCharge
        '
        Me.colCharge.Caption = "Unit Charge"
        Me.colCharge.DisplayFormat.FormatString = "c2"
        Me.colCharge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCharge.Name = "colCharge"
        Me.colCharge.Visible = True
        '
        'colTotalCharge
        '
        Me.colTotalCharge.Caption = "Total Charge"
        Me.colTotalCharge.DisplayFormat.FormatString = "c2"
        Me.colTotalCharge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalCharge.Name = "colTotalCharge"
        Me.colTotalCharge.OptionsColumn.ReadOnly = True
        Me.colTotalCharge.Visible = True
        '
        'colReference
        '
        Me.colReference.Caption = "Ref #"
        Me.colReference.Name = "colReference"
        Me.colReference.Visible = True
        '
        'colCreatedBy
        '
        Me.colCreatedBy.Caption = "Created By"
        Me.colCreatedBy.Name = "colCreatedBy"
        Me.colCreatedBy.OptionsColumn.AllowEdit = False
        Me.colCreatedBy.OptionsColumn.AllowFocus = False
        Me.colCreatedBy.Visible = True
        '
        'colCreatedOn
        '
        Me.colCreatedOn.Caption = "Created On"
        Me.colCreatedOn.DisplayFormat.FormatString = "dd/MM/yy HH:mm"
        Me.colCreatedOn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colCreatedOn.Name = "colCreatedOn"
        Me.colCreatedOn.OptionsColumn.AllowEdit = False
        Me.colCreatedOn.OptionsColumn.AllowFocus = False
        Me.colCreatedOn.Visible = True
        Me.colCreatedOn.Width = 104
        '
        'colDescription
        '
        Me.colDescription.Caption = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.RowIndex = 1
        Me.colDescription.Visible = True
        '
        'luCategory
        '
        Me.luCategory.AutoHeight = False
        Me.luCategory.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luCategory.Name = "luCategory"
        Me.luCategory.NullText = ""
        Me.luCategory.NullValuePrompt = "<type>"
        '
        'luTechnician
        '
        Me.luTechnician.AutoHeight = False
        Me.luTechnician.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luTechnician.Name = "luTechnician"
        Me.luTechnician.NullText = ""
        Me.luTechnician.NullValuePrompt = "<technician>"
        '
        'BelnorexGridAction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdAction)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "BelnorexGridAction"
        Me.Size = New System.Drawing.Size(947, 574)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdteEdit.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdteEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luTechnician, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents grdAction As DevExpress.XtraGrid.GridControl
    Friend WithEvents rdteEdit As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents grdvAction As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents colActionType As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colDate As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colEnd As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colQuantity As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colTechnician As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCost As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCharge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colTotalCharge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colReference As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colCreatedOn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents luCategory As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents luTechnician As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit


End Class
