<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridSaleMobileContract
    Inherits Belnorex.xUi.BaseDetailCollectionControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexGridSaleMobileContract))
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnNew = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.grdMobileContract = New DevExpress.XtraGrid.GridControl()
        Me.grdvMobileContract = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMigrate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsMigrated = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMobileNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContractDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContractPrice = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContract = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPlan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTerm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallSpend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPhone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPhoneSerial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btneMigrate = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colSIM = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOrder = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colClientRef = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMobileContract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvMobileContract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btneMigrate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnNew})
        Me.BarManager1.MaxItemId = 1
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnNew, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        Me.Bar1.Visible = False
        '
        'btnNew
        '
        Me.btnNew.Caption = "New Mobile Contract"
        Me.btnNew.Id = 0
        Me.btnNew.ImageOptions.Image = CType(resources.GetObject("btnNew.ImageOptions.Image"), System.Drawing.Image)
        Me.btnNew.Name = "btnNew"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1336, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 442)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1336, 23)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 411)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1336, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 411)
        '
        'grdMobileContract
        '
        Me.grdMobileContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMobileContract.Location = New System.Drawing.Point(0, 31)
        Me.grdMobileContract.MainView = Me.grdvMobileContract
        Me.grdMobileContract.MenuManager = Me.BarManager1
        Me.grdMobileContract.Name = "grdMobileContract"
        Me.grdMobileContract.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btneMigrate})
        Me.grdMobileContract.Size = New System.Drawing.Size(1336, 411)
        Me.grdMobileContract.TabIndex = 4
        Me.grdMobileContract.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvMobileContract})
        '
        'grdvMobileContract
        '
        Me.grdvMobileContract.Appearance.FocusedCell.BackColor = System.Drawing.Color.Transparent
        Me.grdvMobileContract.Appearance.FocusedCell.Options.UseBackColor = True
        Me.grdvMobileContract.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMigrate, Me.colIsMigrated, Me.colID, Me.colMobileNumber, Me.colContractDate, Me.colContractPrice, Me.colGP, Me.colSIM, Me.colContract, Me.colPlan, Me.colTerm, Me.colCallSpend, Me.colPhone, Me.colPhoneSerial, Me.colOrder, Me.colClientRef})
        Me.grdvMobileContract.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grdvMobileContract.GridControl = Me.grdMobileContract
        Me.grdvMobileContract.Name = "grdvMobileContract"
        Me.grdvMobileContract.OptionsDetail.EnableMasterViewMode = False
        Me.grdvMobileContract.OptionsView.ColumnAutoWidth = False
        Me.grdvMobileContract.OptionsView.ShowGroupPanel = False
        '
        'colMigrate
        '
        Me.colMigrate.Name = "colMigrate"
        Me.colMigrate.OptionsColumn.ReadOnly = True
        Me.colMigrate.Visible = True
        Me.colMigrate.VisibleIndex = 0
        '
        'colIsMigrated
        '
        Me.colIsMigrated.Caption = "Migrated?"
        Me.colIsMigrated.Name = "colIsMigrated"
        Me.colIsMigrated.OptionsColumn.AllowEdit = False
        Me.colIsMigrated.OptionsColumn.ReadOnly = True
        Me.colIsMigrated.Visible = True
        Me.colIsMigrated.VisibleIndex = 1
        '
        'colID
        '
        Me.colID.Caption = "ID"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.ReadOnly = True
        Me.colID.OptionsColumn.ShowInCustomizationForm = False
        '
        'colMobileNumber
        '
        Me.colMobileNumber.Caption = "Mobile #"
        Me.colMobileNumber.Name = "colMobileNumber"
        Me.colMobileNumber.OptionsColumn.AllowEdit = False
        Me.colMobileNumber.OptionsColumn.ReadOnly = True
        Me.colMobileNumber.Visible = True
        Me.colMobileNumber.VisibleIndex = 2
        Me.colMobileNumber.Width = 78
        '
        'colContractDate
        '
        Me.colContractDate.Caption = "Date"
        Me.colContractDate.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colContractDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colContractDate.Name = "colContractDate"
        Me.colContractDate.OptionsColumn.AllowEdit = False
        Me.colContractDate.OptionsColumn.ReadOnly = True
        Me.colContractDate.Visible = True
        Me.colContractDate.VisibleIndex = 3
        '
        'colContractPrice
        '
        Me.colContractPrice.Caption = "Contract $"
        Me.colContractPrice.DisplayFormat.FormatString = "c2"
        Me.colContractPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colContractPrice.Name = "colContractPrice"
        Me.colContractPrice.OptionsColumn.AllowEdit = False
        Me.colContractPrice.OptionsColumn.ReadOnly = True
        Me.colContractPrice.Visible = True
        Me.colContractPrice.VisibleIndex = 8
        Me.colContractPrice.Width = 67
        '
        'colGP
        '
        Me.colGP.Caption = "Total GP $"
        Me.colGP.DisplayFormat.FormatString = "c2"
        Me.colGP.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colGP.Name = "colGP"
        Me.colGP.OptionsColumn.AllowEdit = False
        Me.colGP.OptionsColumn.ReadOnly = True
        Me.colGP.Visible = True
        Me.colGP.VisibleIndex = 9
        Me.colGP.Width = 67
        '
        'colContract
        '
        Me.colContract.Caption = "Contract Type"
        Me.colContract.Name = "colContract"
        Me.colContract.OptionsColumn.AllowEdit = False
        Me.colContract.OptionsColumn.ReadOnly = True
        Me.colContract.Visible = True
        Me.colContract.VisibleIndex = 12
        Me.colContract.Width = 83
        '
        'colPlan
        '
        Me.colPlan.Caption = "Plan"
        Me.colPlan.Name = "colPlan"
        Me.colPlan.OptionsColumn.AllowEdit = False
        Me.colPlan.OptionsColumn.ReadOnly = True
        Me.colPlan.Visible = True
        Me.colPlan.VisibleIndex = 4
        Me.colPlan.Width = 78
        '
        'colTerm
        '
        Me.colTerm.Caption = "Term"
        Me.colTerm.Name = "colTerm"
        Me.colTerm.OptionsColumn.AllowEdit = False
        Me.colTerm.OptionsColumn.ReadOnly = True
        Me.colTerm.Visible = True
        Me.colTerm.VisibleIndex = 10
        Me.colTerm.Width = 67
        '
        'colCallSpend
        '
        Me.colCallSpend.Caption = "Callspend"
        Me.colCallSpend.Name = "colCallSpend"
        Me.colCallSpend.OptionsColumn.AllowEdit = False
        Me.colCallSpend.OptionsColumn.ReadOnly = True
        Me.colCallSpend.Visible = True
        Me.colCallSpend.VisibleIndex = 11
        Me.colCallSpend.Width = 67
        '
        'colPhone
        '
        Me.colPhone.Caption = "Phone"
        Me.colPhone.Name = "colPhone"
        Me.colPhone.OptionsColumn.AllowEdit = False
        Me.colPhone.OptionsColumn.ReadOnly = True
        Me.colPhone.Visible = True
        Me.colPhone.VisibleIndex = 13
        Me.colPhone.Width = 78
        '
        'colPhoneSerial
        '
        Me.colPhoneSerial.Caption = "Serial/EMEI"
        Me.colPhoneSerial.Name = "colPhoneSerial"
        Me.colPhoneSerial.OptionsColumn.AllowEdit = False
        Me.colPhoneSerial.OptionsColumn.ReadOnly = True
        Me.colPhoneSerial.Visible = True
        Me.colPhoneSerial.VisibleIndex = 14
        Me.colPhoneSerial.Width = 129
        '
        'btneMigrate
        '
        Me.btneMigrate.AutoHeight = False
        Me.btneMigrate.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Migrate", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.btneMigrate.Name = "btneMigrate"
        Me.btneMigrate.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colSIM
        '
        Me.colSIM.Caption = "SIM #"
        Me.colSIM.Name = "colSIM"
        Me.colSIM.OptionsColumn.AllowEdit = False
        Me.colSIM.OptionsColumn.ReadOnly = True
        Me.colSIM.Visible = True
        Me.colSIM.VisibleIndex = 5
        '
        'colOrder
        '
        Me.colOrder.Caption = "IMEI/Order Ref #"
        Me.colOrder.Name = "colOrder"
        Me.colOrder.OptionsColumn.AllowEdit = False
        Me.colOrder.OptionsColumn.ReadOnly = True
        Me.colOrder.Visible = True
        Me.colOrder.VisibleIndex = 7
        Me.colOrder.Width = 141
        '
        'colClientRef
        '
        Me.colClientRef.Caption = "Phone/Client Ref #"
        Me.colClientRef.Name = "colClientRef"
        Me.colClientRef.OptionsColumn.AllowEdit = False
        Me.colClientRef.OptionsColumn.ReadOnly = True
        Me.colClientRef.Visible = True
        Me.colClientRef.VisibleIndex = 6
        Me.colClientRef.Width = 132
        '
        'BelnorexGridSaleMobileContract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdMobileContract)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.IsReadOnly = True
        Me.Name = "BelnorexGridSaleMobileContract"
        Me.Size = New System.Drawing.Size(1336, 465)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMobileContract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvMobileContract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btneMigrate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grdMobileContract As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvMobileContract As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobileNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContractPrice As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContract As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPlan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTerm As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCallSpend As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPhone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPhoneSerial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContractDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMigrate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsMigrated As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btneMigrate As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colSIM As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOrder As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colClientRef As DevExpress.XtraGrid.Columns.GridColumn
End Class
