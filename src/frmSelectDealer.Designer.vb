Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectDealer
    Inherits Belnorex.xUi.BaseForm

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
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTradingNameToSearch = New DevExpress.XtraEditors.TextEdit()
        Me.btnSearch = New DevExpress.XtraEditors.SimpleButton()
        Me.grdDealer = New DevExpress.XtraGrid.GridControl()
        Me.grdvDealer = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colContact1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLegalName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTradingName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSuburb = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnSelectClient = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.picLoading = New DevExpress.XtraEditors.PictureEdit()
        Me.pnlLoading = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.tmrLoading = New System.Windows.Forms.Timer(Me.components)
        CType(Me.txtTradingNameToSearch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDealer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvDealer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSelectClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.picLoading.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoading.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(537, 16)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Search for Dealer"
        '
        'txtTradingNameToSearch
        '
        Me.txtTradingNameToSearch.Location = New System.Drawing.Point(94, 5)
        Me.txtTradingNameToSearch.Name = "txtTradingNameToSearch"
        Me.txtTradingNameToSearch.Size = New System.Drawing.Size(154, 20)
        Me.txtTradingNameToSearch.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Image = Global.Belnorex.Resources.Images.Search16
        Me.btnSearch.Location = New System.Drawing.Point(94, 31)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(154, 22)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "Search Dealers"
        '
        'grdDealer
        '
        Me.grdDealer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDealer.Location = New System.Drawing.Point(0, 79)
        Me.grdDealer.MainView = Me.grdvDealer
        Me.grdDealer.Name = "grdDealer"
        Me.grdDealer.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnSelectClient})
        Me.grdDealer.ShowOnlyPredefinedDetails = True
        Me.grdDealer.Size = New System.Drawing.Size(537, 334)
        Me.grdDealer.TabIndex = 1
        Me.grdDealer.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvDealer})
        Me.grdDealer.Visible = False
        '
        'grdvDealer
        '
        Me.grdvDealer.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.grdvDealer.Appearance.Row.Options.UseForeColor = True
        Me.grdvDealer.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colContact1, Me.colLegalName, Me.colTradingName, Me.colSuburb, Me.colCode})
        Me.grdvDealer.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grdvDealer.GridControl = Me.grdDealer
        Me.grdvDealer.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "ID", Nothing, "{0} Dealers")})
        Me.grdvDealer.Name = "grdvDealer"
        Me.grdvDealer.OptionsBehavior.Editable = False
        Me.grdvDealer.OptionsDetail.EnableMasterViewMode = False
        Me.grdvDealer.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grdvDealer.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grdvDealer.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grdvDealer.OptionsView.ShowGroupPanel = False
        Me.grdvDealer.OptionsView.ShowIndicator = False
        Me.grdvDealer.OptionsView.ShowVertLines = False
        Me.grdvDealer.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow
        '
        'colContact1
        '
        Me.colContact1.Caption = "Primary Contact"
        Me.colContact1.FieldName = "Contact1DisplayName"
        Me.colContact1.Name = "colContact1"
        Me.colContact1.OptionsColumn.FixedWidth = True
        Me.colContact1.Visible = True
        Me.colContact1.VisibleIndex = 3
        Me.colContact1.Width = 93
        '
        'colLegalName
        '
        Me.colLegalName.Caption = "Legal Entity Name"
        Me.colLegalName.FieldName = "LegalName"
        Me.colLegalName.Name = "colLegalName"
        Me.colLegalName.Visible = True
        Me.colLegalName.VisibleIndex = 1
        Me.colLegalName.Width = 114
        '
        'colTradingName
        '
        Me.colTradingName.Caption = "Trading Name"
        Me.colTradingName.FieldName = "TradingName"
        Me.colTradingName.Name = "colTradingName"
        Me.colTradingName.Visible = True
        Me.colTradingName.VisibleIndex = 0
        Me.colTradingName.Width = 139
        '
        'colSuburb
        '
        Me.colSuburb.Caption = "Suburb"
        Me.colSuburb.FieldName = "Suburb"
        Me.colSuburb.Name = "colSuburb"
        Me.colSuburb.OptionsColumn.FixedWidth = True
        Me.colSuburb.Visible = True
        Me.colSuburb.VisibleIndex = 2
        Me.colSuburb.Width = 79
        '
        'colCode
        '
        Me.colCode.Caption = "Dealer Code"
        Me.colCode.Name = "colCode"
        Me.colCode.Visible = True
        Me.colCode.VisibleIndex = 4
        Me.colCode.Width = 108
        '
        'btnSelectClient
        '
        Me.btnSelectClient.AutoHeight = False
        Me.btnSelectClient.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, False)})
        Me.btnSelectClient.Name = "btnSelectClient"
        Me.btnSelectClient.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(3, 8)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(74, 13)
        Me.LabelControl2.TabIndex = 12
        Me.LabelControl2.Text = "Company name"
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(537, 79)
        Me.PanelControl1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PanelControl2, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(537, 63)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'PanelControl2
        '
        Me.PanelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl2.Controls.Add(Me.LabelControl2)
        Me.PanelControl2.Controls.Add(Me.btnSearch)
        Me.PanelControl2.Controls.Add(Me.txtTradingNameToSearch)
        Me.PanelControl2.Location = New System.Drawing.Point(135, 3)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(266, 56)
        Me.PanelControl2.TabIndex = 16
        '
        'picLoading
        '
        Me.picLoading.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picLoading.Location = New System.Drawing.Point(243, 130)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.picLoading.Properties.Appearance.Options.UseBackColor = True
        Me.picLoading.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.picLoading.Size = New System.Drawing.Size(50, 50)
        Me.picLoading.TabIndex = 2
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.White
        Me.pnlLoading.ColumnCount = 3
        Me.pnlLoading.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlLoading.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlLoading.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlLoading.Controls.Add(Me.picLoading, 1, 1)
        Me.pnlLoading.Controls.Add(Me.LabelControl6, 1, 2)
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Location = New System.Drawing.Point(0, 79)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.RowCount = 4
        Me.pnlLoading.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlLoading.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlLoading.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlLoading.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlLoading.Size = New System.Drawing.Size(537, 334)
        Me.pnlLoading.TabIndex = 3
        Me.pnlLoading.Visible = False
        '
        'LabelControl6
        '
        Me.LabelControl6.AllowHtmlString = True
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.LabelControl6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl6.Location = New System.Drawing.Point(200, 186)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(137, 18)
        Me.LabelControl6.TabIndex = 3
        Me.LabelControl6.Text = "   Obtaining results..."
        '
        'tmrLoading
        '
        '
        'frmSelectDealer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(537, 413)
        Me.Controls.Add(Me.grdDealer)
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.PanelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 0)
        Me.Name = "frmSelectDealer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Dealer"
        CType(Me.txtTradingNameToSearch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDealer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvDealer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSelectClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.picLoading.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoading.ResumeLayout(False)
        Me.pnlLoading.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTradingNameToSearch As TextEdit
    Friend WithEvents btnSearch As SimpleButton
    Friend WithEvents grdDealer As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvDealer As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnSelectClient As RepositoryItemButtonEdit
    Friend WithEvents colContact1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLegalName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTradingName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSuburb As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents picLoading As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents pnlLoading As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents tmrLoading As System.Windows.Forms.Timer
    Friend WithEvents colCode As DevExpress.XtraGrid.Columns.GridColumn
End Class
