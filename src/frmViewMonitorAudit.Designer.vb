<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewMonitorAudit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewMonitorAudit))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colField = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFilterUsed = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExportType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl1.Appearance.Image = Global.Belnorex.Resources.Images.Audit32
        Me.LabelControl1.Appearance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Appearance.Options.UseImage = True
        Me.LabelControl1.Appearance.Options.UseImageAlign = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Padding = New System.Windows.Forms.Padding(0, 7, 7, 7)
        Me.LabelControl1.Size = New System.Drawing.Size(917, 46)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Monitor Audit History"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 46)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(917, 499)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.GridView2})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDate, Me.colBy, Me.colField, Me.colValue, Me.colFilterUsed, Me.colExportType})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.LevelIndent = 3
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AutoBelnorexAllGroups = True
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsView.ShowGroupedColumns = True
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'colDate
        '
        Me.colDate.Caption = "Exported On"
        Me.colDate.DisplayFormat.FormatString = "dd-MMM-yy HH:mm"
        Me.colDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDate.FieldName = "ExportedOn"
        Me.colDate.GroupFormat.FormatString = "dd-MMM-yy HH:mm"
        Me.colDate.GroupFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDate.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DateRange
        Me.colDate.Name = "colDate"
        Me.colDate.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colDate.Visible = True
        Me.colDate.VisibleIndex = 0
        Me.colDate.Width = 108
        '
        'colBy
        '
        Me.colBy.Caption = "Exported By"
        Me.colBy.FieldName = "ExportedBy"
        Me.colBy.Name = "colBy"
        Me.colBy.Visible = True
        Me.colBy.VisibleIndex = 1
        Me.colBy.Width = 100
        '
        'colField
        '
        Me.colField.Caption = "Table Exported"
        Me.colField.FieldName = "TableExported"
        Me.colField.Name = "colField"
        Me.colField.Visible = True
        Me.colField.VisibleIndex = 2
        Me.colField.Width = 86
        '
        'colValue
        '
        Me.colValue.Caption = "Rows Exported"
        Me.colValue.FieldName = "RowsExported"
        Me.colValue.Name = "colValue"
        Me.colValue.Visible = True
        Me.colValue.VisibleIndex = 3
        Me.colValue.Width = 83
        '
        'colFilterUsed
        '
        Me.colFilterUsed.Caption = "Filter Used"
        Me.colFilterUsed.FieldName = "FilterUsed"
        Me.colFilterUsed.Name = "colFilterUsed"
        Me.colFilterUsed.Visible = True
        Me.colFilterUsed.VisibleIndex = 5
        Me.colFilterUsed.Width = 462
        '
        'colExportType
        '
        Me.colExportType.Caption = "Export Type"
        Me.colExportType.FieldName = "ExportType"
        Me.colExportType.Name = "colExportType"
        Me.colExportType.Visible = True
        Me.colExportType.VisibleIndex = 4
        Me.colExportType.Width = 76
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControl1
        Me.GridView2.Name = "GridView2"
        '
        'frmViewMonitorAudit
        '
        Me.ClientSize = New System.Drawing.Size(917, 545)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.LabelControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconPNG = Global.Belnorex.Resources.Images.Audit16
        Me.MinimizeBox = False
        Me.Name = "frmViewMonitorAudit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colField As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFilterUsed As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExportType As DevExpress.XtraGrid.Columns.GridColumn
End Class
