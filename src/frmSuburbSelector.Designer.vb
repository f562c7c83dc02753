<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuburbSelector
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuburbSelector))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.SuburbEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PostcodeEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.TipPanel = New DevExpress.XtraEditors.GroupControl()
        Me.TipLabel = New DevExpress.XtraEditors.LabelControl()
        Me.TipImage = New DevExpress.XtraEditors.PictureEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.StateEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SuburbGrid = New DevExpress.XtraGrid.GridControl()
        Me.SuburbGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colSuburb = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGeozone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.SuburbEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostcodeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TipPanel.SuspendLayout()
        CType(Me.TipImage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.StateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SuburbGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SuburbGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SuburbEdit
        '
        Me.SuburbEdit.Location = New System.Drawing.Point(6, 29)
        Me.SuburbEdit.Name = "SuburbEdit"
        Me.SuburbEdit.Size = New System.Drawing.Size(131, 20)
        Me.SuburbEdit.TabIndex = 0
        '
        'PostcodeEdit
        '
        Me.PostcodeEdit.Location = New System.Drawing.Point(196, 29)
        Me.PostcodeEdit.Name = "PostcodeEdit"
        Me.PostcodeEdit.Size = New System.Drawing.Size(44, 20)
        Me.PostcodeEdit.TabIndex = 2
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(196, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl1.TabIndex = 3
        Me.LabelControl1.Text = "Postcode"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(142, 13)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "State"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(6, 13)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "Suburb"
        '
        'TipPanel
        '
        Me.TipPanel.Controls.Add(Me.TipLabel)
        Me.TipPanel.Controls.Add(Me.TipImage)
        Me.TipPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TipPanel.Location = New System.Drawing.Point(0, 451)
        Me.TipPanel.Name = "TipPanel"
        Me.TipPanel.Size = New System.Drawing.Size(468, 182)
        Me.TipPanel.TabIndex = 6
        Me.TipPanel.Text = "Tips and Tricks"
        Me.TipPanel.Visible = False
        '
        'TipLabel
        '
        Me.TipLabel.AllowHtmlString = True
        Me.TipLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.TipLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TipLabel.Location = New System.Drawing.Point(50, 22)
        Me.TipLabel.Name = "TipLabel"
        Me.TipLabel.Size = New System.Drawing.Size(416, 158)
        Me.TipLabel.TabIndex = 1
        Me.TipLabel.Text = resources.GetString("TipLabel.Text")
        '
        'TipImage
        '
        Me.TipImage.Dock = System.Windows.Forms.DockStyle.Left
        Me.TipImage.EditValue = resources.GetObject("TipImage.EditValue")
        Me.TipImage.Location = New System.Drawing.Point(2, 22)
        Me.TipImage.Name = "TipImage"
        Me.TipImage.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.TipImage.Properties.Appearance.Options.UseBackColor = True
        Me.TipImage.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TipImage.Properties.PictureAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.TipImage.Size = New System.Drawing.Size(48, 158)
        Me.TipImage.TabIndex = 0
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.SimpleButton3)
        Me.PanelControl1.Controls.Add(Me.SimpleButton2)
        Me.PanelControl1.Controls.Add(Me.StateEdit)
        Me.PanelControl1.Controls.Add(Me.SimpleButton1)
        Me.PanelControl1.Controls.Add(Me.LabelControl3)
        Me.PanelControl1.Controls.Add(Me.SuburbEdit)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Controls.Add(Me.PostcodeEdit)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(468, 55)
        Me.PanelControl1.TabIndex = 7
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.SimpleButton3.Appearance.Options.UseFont = True
        Me.SimpleButton3.Image = CType(resources.GetObject("SimpleButton3.Image"), System.Drawing.Image)
        Me.SimpleButton3.Location = New System.Drawing.Point(246, 1)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(82, 19)
        Me.SimpleButton3.TabIndex = 9
        Me.SimpleButton3.Text = "Show Tips"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.Image = Global.Belnorex.Resources.Images.Delete16
        Me.SimpleButton2.Location = New System.Drawing.Point(382, 5)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(81, 45)
        Me.SimpleButton2.TabIndex = 8
        Me.SimpleButton2.Text = "Cancel"
        '
        'StateEdit
        '
        Me.StateEdit.Location = New System.Drawing.Point(140, 29)
        Me.StateEdit.Name = "StateEdit"
        Me.StateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StateEdit.Properties.Items.AddRange(New Object() {"", "QLD", "NSW", "VIC", "TAS", "ACT", "SA", "NT", "WA"})
        Me.StateEdit.Size = New System.Drawing.Size(50, 20)
        Me.StateEdit.TabIndex = 7
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Image = CType(resources.GetObject("SimpleButton1.Image"), System.Drawing.Image)
        Me.SimpleButton1.Location = New System.Drawing.Point(246, 26)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(82, 23)
        Me.SimpleButton1.TabIndex = 6
        Me.SimpleButton1.Text = "Search"
        '
        'SuburbGrid
        '
        Me.SuburbGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuburbGrid.Location = New System.Drawing.Point(0, 55)
        Me.SuburbGrid.MainView = Me.SuburbGridView
        Me.SuburbGrid.Name = "SuburbGrid"
        Me.SuburbGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.SuburbGrid.Size = New System.Drawing.Size(468, 396)
        Me.SuburbGrid.TabIndex = 9
        Me.SuburbGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.SuburbGridView, Me.GridView2})
        '
        'SuburbGridView
        '
        Me.SuburbGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAction, Me.colSuburb, Me.colState, Me.colPostcode, Me.colGeozone})
        Me.SuburbGridView.GridControl = Me.SuburbGrid
        Me.SuburbGridView.Name = "SuburbGridView"
        Me.SuburbGridView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.SuburbGridView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.SuburbGridView.OptionsDetail.EnableMasterViewMode = False
        Me.SuburbGridView.OptionsView.ColumnAutoWidth = False
        Me.SuburbGridView.OptionsView.ShowDetailButtons = False
        Me.SuburbGridView.OptionsView.ShowGroupPanel = False
        Me.SuburbGridView.OptionsView.ShowIndicator = False
        Me.SuburbGridView.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.SuburbGridView.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colSuburb, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colAction
        '
        Me.colAction.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.colAction.Name = "colAction"
        Me.colAction.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAction.OptionsColumn.AllowMove = False
        Me.colAction.OptionsColumn.AllowShowHide = False
        Me.colAction.OptionsColumn.AllowSize = False
        Me.colAction.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAction.OptionsColumn.FixedWidth = True
        Me.colAction.OptionsColumn.ShowCaption = False
        Me.colAction.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colAction.Visible = True
        Me.colAction.VisibleIndex = 0
        Me.colAction.Width = 54
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colSuburb
        '
        Me.colSuburb.Caption = "Suburb"
        Me.colSuburb.FieldName = "Suburb"
        Me.colSuburb.Name = "colSuburb"
        Me.colSuburb.OptionsColumn.AllowEdit = False
        Me.colSuburb.OptionsColumn.AllowFocus = False
        Me.colSuburb.OptionsColumn.AllowMove = False
        Me.colSuburb.OptionsColumn.AllowShowHide = False
        Me.colSuburb.OptionsColumn.ReadOnly = True
        Me.colSuburb.OptionsColumn.TabStop = False
        Me.colSuburb.Visible = True
        Me.colSuburb.VisibleIndex = 1
        Me.colSuburb.Width = 191
        '
        'colState
        '
        Me.colState.Caption = "State"
        Me.colState.FieldName = "State"
        Me.colState.Name = "colState"
        Me.colState.OptionsColumn.AllowEdit = False
        Me.colState.OptionsColumn.AllowFocus = False
        Me.colState.OptionsColumn.AllowMove = False
        Me.colState.OptionsColumn.AllowShowHide = False
        Me.colState.OptionsColumn.ReadOnly = True
        Me.colState.OptionsColumn.TabStop = False
        Me.colState.Visible = True
        Me.colState.VisibleIndex = 2
        Me.colState.Width = 41
        '
        'colPostcode
        '
        Me.colPostcode.AppearanceCell.Options.UseTextOptions = True
        Me.colPostcode.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colPostcode.Caption = "Postcode"
        Me.colPostcode.FieldName = "PostCode"
        Me.colPostcode.Name = "colPostcode"
        Me.colPostcode.OptionsColumn.AllowEdit = False
        Me.colPostcode.OptionsColumn.AllowFocus = False
        Me.colPostcode.OptionsColumn.AllowMove = False
        Me.colPostcode.OptionsColumn.AllowShowHide = False
        Me.colPostcode.OptionsColumn.ReadOnly = True
        Me.colPostcode.OptionsColumn.TabStop = False
        Me.colPostcode.Visible = True
        Me.colPostcode.VisibleIndex = 3
        Me.colPostcode.Width = 63
        '
        'colGeozone
        '
        Me.colGeozone.Caption = "Geozone"
        Me.colGeozone.FieldName = "Geozone.Display"
        Me.colGeozone.Name = "colGeozone"
        Me.colGeozone.OptionsColumn.AllowEdit = False
        Me.colGeozone.OptionsColumn.AllowFocus = False
        Me.colGeozone.OptionsColumn.AllowMove = False
        Me.colGeozone.OptionsColumn.AllowShowHide = False
        Me.colGeozone.OptionsColumn.ReadOnly = True
        Me.colGeozone.OptionsColumn.TabStop = False
        Me.colGeozone.Visible = True
        Me.colGeozone.VisibleIndex = 4
        Me.colGeozone.Width = 170
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.SuburbGrid
        Me.GridView2.Name = "GridView2"
        '
        'frmSuburbSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 633)
        Me.ControlBox = False
        Me.Controls.Add(Me.SuburbGrid)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.TipPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(441, 0)
        Me.Name = "frmSuburbSelector"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Suburb Selector"
        CType(Me.SuburbEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostcodeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TipPanel.ResumeLayout(False)
        CType(Me.TipImage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.StateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SuburbGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SuburbGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SuburbEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PostcodeEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TipPanel As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TipImage As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TipLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents StateEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SuburbGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents SuburbGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colSuburb As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colState As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colGeozone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
End Class
