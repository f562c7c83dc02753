Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectCallplan
    Inherits BaseForm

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
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectCallplan))
        Me.grdSelectCallPlan = New DevExpress.XtraGrid.GridControl()
        Me.grdvSelectCallPlan = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcSelectButton = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnSelectGrid = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.gcTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcRevenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcRepGP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcTrailing = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcObsolete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcPlanName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcPlanType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcPlanPeriod = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rluPlanName = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.rluPlanType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.rluPlanPeriod = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.chkObsolete = New DevExpress.XtraEditors.CheckEdit()
        Me.btnResetFilters = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grdSelectCallPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvSelectCallPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSelectGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluPlanName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluPlanType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rluPlanPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSelectCallPlan
        '
        Me.grdSelectCallPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSelectCallPlan.Location = New System.Drawing.Point(0, 29)
        Me.grdSelectCallPlan.MainView = Me.grdvSelectCallPlan
        Me.grdSelectCallPlan.Name = "grdSelectCallPlan"
        Me.grdSelectCallPlan.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnSelectGrid, Me.rluPlanName, Me.rluPlanType, Me.rluPlanPeriod})
        Me.grdSelectCallPlan.Size = New System.Drawing.Size(769, 358)
        Me.grdSelectCallPlan.TabIndex = 1
        Me.grdSelectCallPlan.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvSelectCallPlan})
        '
        'grdvSelectCallPlan
        '
        Me.grdvSelectCallPlan.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcSelectButton, Me.gcTitle, Me.gcDescription, Me.gcRevenue, Me.gcRepGP, Me.gcTrailing, Me.gcObsolete, Me.gcPlanName, Me.gcPlanType, Me.gcPlanPeriod, Me.gcID})
        Me.grdvSelectCallPlan.CustomizationFormBounds = New System.Drawing.Rectangle(608, 356, 216, 183)
        Me.grdvSelectCallPlan.GridControl = Me.grdSelectCallPlan
        Me.grdvSelectCallPlan.Name = "grdvSelectCallPlan"
        Me.grdvSelectCallPlan.OptionsDetail.EnableMasterViewMode = False
        Me.grdvSelectCallPlan.OptionsFilter.AllowFilterEditor = False
        Me.grdvSelectCallPlan.OptionsView.ShowAutoFilterRow = True
        Me.grdvSelectCallPlan.OptionsView.ShowGroupPanel = False
        Me.grdvSelectCallPlan.OptionsView.ShowIndicator = False
        '
        'gcSelectButton
        '
        Me.gcSelectButton.ColumnEdit = Me.btnSelectGrid
        Me.gcSelectButton.Name = "gcSelectButton"
        Me.gcSelectButton.OptionsColumn.AllowShowHide = False
        Me.gcSelectButton.OptionsColumn.AllowSize = False
        Me.gcSelectButton.OptionsColumn.FixedWidth = True
        Me.gcSelectButton.OptionsFilter.AllowAutoFilter = False
        Me.gcSelectButton.Visible = True
        Me.gcSelectButton.VisibleIndex = 0
        Me.gcSelectButton.Width = 55
        '
        'btnSelectGrid
        '
        Me.btnSelectGrid.AutoHeight = False
        SerializableAppearanceObject1.Options.UseTextOptions = True
        SerializableAppearanceObject2.Options.UseTextOptions = True
        SerializableAppearanceObject3.Options.UseTextOptions = True
        SerializableAppearanceObject4.Options.UseTextOptions = True
        Me.btnSelectGrid.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.OK, "Select", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, True)})
        Me.btnSelectGrid.Name = "btnSelectGrid"
        Me.btnSelectGrid.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'gcTitle
        '
        Me.gcTitle.Caption = "Plan Title"
        Me.gcTitle.FieldName = "Title"
        Me.gcTitle.Name = "gcTitle"
        Me.gcTitle.OptionsColumn.AllowEdit = False
        Me.gcTitle.OptionsColumn.AllowShowHide = False
        Me.gcTitle.OptionsColumn.FixedWidth = True
        Me.gcTitle.Visible = True
        Me.gcTitle.VisibleIndex = 3
        Me.gcTitle.Width = 68
        '
        'gcDescription
        '
        Me.gcDescription.Caption = "Description"
        Me.gcDescription.FieldName = "Description"
        Me.gcDescription.MinWidth = 150
        Me.gcDescription.Name = "gcDescription"
        Me.gcDescription.OptionsColumn.AllowEdit = False
        Me.gcDescription.OptionsColumn.AllowShowHide = False
        Me.gcDescription.Visible = True
        Me.gcDescription.VisibleIndex = 5
        Me.gcDescription.Width = 211
        '
        'gcRevenue
        '
        Me.gcRevenue.Caption = "Revenue"
        Me.gcRevenue.CustomizationCaption = "Revenue"
        Me.gcRevenue.DisplayFormat.FormatString = "c2"
        Me.gcRevenue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcRevenue.FieldName = "GrossMargin"
        Me.gcRevenue.Name = "gcRevenue"
        Me.gcRevenue.OptionsColumn.AllowEdit = False
        Me.gcRevenue.OptionsColumn.AllowShowHide = False
        Me.gcRevenue.OptionsColumn.AllowSize = False
        Me.gcRevenue.Visible = True
        Me.gcRevenue.VisibleIndex = 6
        Me.gcRevenue.Width = 76
        '
        'gcRepGP
        '
        Me.gcRepGP.Caption = "Base GP"
        Me.gcRepGP.DisplayFormat.FormatString = "c2"
        Me.gcRepGP.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcRepGP.Name = "gcRepGP"
        Me.gcRepGP.Visible = True
        Me.gcRepGP.VisibleIndex = 7
        Me.gcRepGP.Width = 63
        '
        'gcTrailing
        '
        Me.gcTrailing.Caption = "Trailings"
        Me.gcTrailing.DisplayFormat.FormatString = "c2"
        Me.gcTrailing.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcTrailing.FieldName = "Trailings"
        Me.gcTrailing.Name = "gcTrailing"
        Me.gcTrailing.OptionsColumn.AllowEdit = False
        Me.gcTrailing.OptionsColumn.FixedWidth = True
        Me.gcTrailing.Visible = True
        Me.gcTrailing.VisibleIndex = 8
        Me.gcTrailing.Width = 58
        '
        'gcObsolete
        '
        Me.gcObsolete.Caption = "Obsolete?"
        Me.gcObsolete.FieldName = "isObsolete"
        Me.gcObsolete.Name = "gcObsolete"
        Me.gcObsolete.OptionsColumn.AllowEdit = False
        Me.gcObsolete.OptionsColumn.AllowShowHide = False
        Me.gcObsolete.OptionsColumn.AllowSize = False
        Me.gcObsolete.OptionsColumn.FixedWidth = True
        Me.gcObsolete.Width = 59
        '
        'gcPlanName
        '
        Me.gcPlanName.Caption = "Plan Name"
        Me.gcPlanName.FieldName = "PlanName"
        Me.gcPlanName.Name = "gcPlanName"
        Me.gcPlanName.OptionsColumn.AllowEdit = False
        Me.gcPlanName.OptionsColumn.FixedWidth = True
        Me.gcPlanName.Visible = True
        Me.gcPlanName.VisibleIndex = 2
        Me.gcPlanName.Width = 96
        '
        'gcPlanType
        '
        Me.gcPlanType.Caption = "Plan Type"
        Me.gcPlanType.FieldName = "PlanType"
        Me.gcPlanType.Name = "gcPlanType"
        Me.gcPlanType.OptionsColumn.AllowEdit = False
        Me.gcPlanType.OptionsColumn.AllowSize = False
        Me.gcPlanType.OptionsColumn.FixedWidth = True
        Me.gcPlanType.Visible = True
        Me.gcPlanType.VisibleIndex = 1
        Me.gcPlanType.Width = 69
        '
        'gcPlanPeriod
        '
        Me.gcPlanPeriod.Caption = "Plan Period"
        Me.gcPlanPeriod.FieldName = "PlanPeriod"
        Me.gcPlanPeriod.Name = "gcPlanPeriod"
        Me.gcPlanPeriod.OptionsColumn.AllowEdit = False
        Me.gcPlanPeriod.OptionsColumn.AllowSize = False
        Me.gcPlanPeriod.OptionsColumn.FixedWidth = True
        Me.gcPlanPeriod.Visible = True
        Me.gcPlanPeriod.VisibleIndex = 4
        Me.gcPlanPeriod.Width = 71
        '
        'gcID
        '
        Me.gcID.Caption = "ID"
        Me.gcID.FieldName = "ID"
        Me.gcID.Name = "gcID"
        Me.gcID.OptionsColumn.ShowInCustomizationForm = False
        '
        'rluPlanName
        '
        Me.rluPlanName.AutoHeight = False
        Me.rluPlanName.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluPlanName.Name = "rluPlanName"
        '
        'rluPlanType
        '
        Me.rluPlanType.AutoHeight = False
        Me.rluPlanType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluPlanType.Name = "rluPlanType"
        '
        'rluPlanPeriod
        '
        Me.rluPlanPeriod.AutoHeight = False
        Me.rluPlanPeriod.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rluPlanPeriod.Name = "rluPlanPeriod"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.chkObsolete)
        Me.PanelControl1.Controls.Add(Me.btnResetFilters)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(769, 29)
        Me.PanelControl1.TabIndex = 2
        '
        'chkObsolete
        '
        Me.chkObsolete.Location = New System.Drawing.Point(107, 6)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Properties.Caption = "Show Obsolete Plans"
        Me.chkObsolete.Size = New System.Drawing.Size(157, 19)
        Me.chkObsolete.TabIndex = 7
        '
        'btnResetFilters
        '
        Me.btnResetFilters.Location = New System.Drawing.Point(5, 5)
        Me.btnResetFilters.Name = "btnResetFilters"
        Me.btnResetFilters.Size = New System.Drawing.Size(96, 20)
        Me.btnResetFilters.TabIndex = 3
        Me.btnResetFilters.Text = "Reset Filters"
        '
        'frmSelectCallplan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 387)
        Me.Controls.Add(Me.grdSelectCallPlan)
        Me.Controls.Add(Me.PanelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectCallplan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plan Selector"
        CType(Me.grdSelectCallPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvSelectCallPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSelectGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluPlanName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluPlanType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rluPlanPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.chkObsolete.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdSelectCallPlan As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvSelectCallPlan As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnResetFilters As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcRevenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcTrailing As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcObsolete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcPlanName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcPlanType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcPlanPeriod As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcSelectButton As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnSelectGrid As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents chkObsolete As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents gcID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rluPlanName As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents rluPlanType As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents rluPlanPeriod As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents gcRepGP As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
