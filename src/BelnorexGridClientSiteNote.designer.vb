<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BelnorexGridClientSiteNote
    Inherits xUi.BaseDetailCollectionControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grdSiteSpecific = New DevExpress.XtraGrid.GridControl()
        Me.grdvSiteSpecific = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNote = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreatedOn = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.grdSiteSpecific, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvSiteSpecific, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSiteSpecific
        '
        Me.grdSiteSpecific.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSiteSpecific.Location = New System.Drawing.Point(0, 0)
        Me.grdSiteSpecific.MainView = Me.grdvSiteSpecific
        Me.grdSiteSpecific.Name = "grdSiteSpecific"
        Me.grdSiteSpecific.Size = New System.Drawing.Size(574, 307)
        Me.grdSiteSpecific.TabIndex = 0
        Me.grdSiteSpecific.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvSiteSpecific})
        '
        'grdvSiteSpecific
        '
        Me.grdvSiteSpecific.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvSiteSpecific.Appearance.FocusedRow.Options.UseBackColor = True
        Me.grdvSiteSpecific.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvSiteSpecific.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.grdvSiteSpecific.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent
        Me.grdvSiteSpecific.Appearance.SelectedRow.Options.UseBackColor = True
        Me.grdvSiteSpecific.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNote, Me.colCreatedBy, Me.colCreatedOn})
        Me.grdvSiteSpecific.GridControl = Me.grdSiteSpecific
        Me.grdvSiteSpecific.Name = "grdvSiteSpecific"
        Me.grdvSiteSpecific.OptionsDetail.EnableMasterViewMode = False
        Me.grdvSiteSpecific.OptionsView.ColumnAutoWidth = False
        Me.grdvSiteSpecific.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.grdvSiteSpecific.OptionsView.ShowGroupPanel = False
        '
        'colNote
        '
        Me.colNote.Caption = "Note"
        Me.colNote.Name = "colNote"
        Me.colNote.Visible = True
        Me.colNote.VisibleIndex = 0
        Me.colNote.Width = 436
        '
        'colCreatedBy
        '
        Me.colCreatedBy.Caption = "Created By"
        Me.colCreatedBy.Name = "colCreatedBy"
        Me.colCreatedBy.OptionsColumn.AllowEdit = False
        Me.colCreatedBy.Visible = True
        Me.colCreatedBy.VisibleIndex = 1
        Me.colCreatedBy.Width = 91
        '
        'colCreatedOn
        '
        Me.colCreatedOn.Caption = "Created On"
        Me.colCreatedOn.DisplayFormat.FormatString = "dd/MM/yy HH:mm"
        Me.colCreatedOn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colCreatedOn.Name = "colCreatedOn"
        Me.colCreatedOn.OptionsColumn.AllowEdit = False
        Me.colCreatedOn.Visible = True
        Me.colCreatedOn.VisibleIndex = 2
        Me.colCreatedOn.Width = 93
        '
        'BelnorexGridSiteSpecific
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdSiteSpecific)
        Me.Name = "BelnorexGridSiteSpecific"
        Me.Size = New System.Drawing.Size(574, 307)
        CType(Me.grdSiteSpecific, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvSiteSpecific, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdSiteSpecific As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvSiteSpecific As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNote As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreatedOn As DevExpress.XtraGrid.Columns.GridColumn
End Class
