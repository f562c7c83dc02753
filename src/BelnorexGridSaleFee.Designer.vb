<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BelnorexGridSaleFee
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grdFee = New DevExpress.XtraGrid.GridControl()
        Me.grdvFee = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFeeCategory = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.luFeeCategory = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colInstall = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEquipment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContract = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPercent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEquipmentResultAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInstallResultAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContractResultAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colResultTotalAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        CType(Me.grdFee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvFee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luFeeCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdFee
        '
        Me.grdFee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFee.Location = New System.Drawing.Point(0, 0)
        Me.grdFee.MainView = Me.grdvFee
        Me.grdFee.Name = "grdFee"
        Me.grdFee.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.luFeeCategory, Me.RepositoryItemTextEdit1})
        Me.grdFee.Size = New System.Drawing.Size(917, 506)
        Me.grdFee.TabIndex = 4
        Me.grdFee.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdvFee})
        '
        'grdvFee
        '
        Me.grdvFee.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFeeCategory, Me.colInstall, Me.colEquipment, Me.colContract, Me.colPercent, Me.colAmount, Me.colEquipmentResultAmount, Me.colInstallResultAmount, Me.colContractResultAmount, Me.colResultTotalAmount})
        Me.grdvFee.GridControl = Me.grdFee
        Me.grdvFee.Name = "grdvFee"
        Me.grdvFee.OptionsDetail.EnableMasterViewMode = False
        Me.grdvFee.OptionsView.ColumnAutoWidth = False
        Me.grdvFee.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top
        Me.grdvFee.OptionsView.ShowFooter = True
        Me.grdvFee.OptionsView.ShowGroupPanel = False
        '
        'colFeeCategory
        '
        Me.colFeeCategory.Caption = "Fee Type"
        Me.colFeeCategory.ColumnEdit = Me.luFeeCategory
        Me.colFeeCategory.Name = "colFeeCategory"
        Me.colFeeCategory.Visible = True
        Me.colFeeCategory.VisibleIndex = 0
        Me.colFeeCategory.Width = 158
        '
        'luFeeCategory
        '
        Me.luFeeCategory.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.luFeeCategory.AutoHeight = False
        Me.luFeeCategory.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luFeeCategory.Name = "luFeeCategory"
        Me.luFeeCategory.NullText = ""
        Me.luFeeCategory.NullValuePrompt = "<enter fee type>"
        Me.luFeeCategory.NullValuePromptShowForEmptyValue = True
        '
        'colInstall
        '
        Me.colInstall.Caption = "Install Fee?"
        Me.colInstall.Name = "colInstall"
        Me.colInstall.ToolTip = "Does the fee apply to Install Revenue"
        Me.colInstall.Visible = True
        Me.colInstall.VisibleIndex = 1
        Me.colInstall.Width = 81
        '
        'colEquipment
        '
        Me.colEquipment.Caption = "Equipment Fee?"
        Me.colEquipment.Name = "colEquipment"
        Me.colEquipment.ToolTip = "Does the fee apply to Equipment Gross Profit"
        Me.colEquipment.Visible = True
        Me.colEquipment.VisibleIndex = 2
        Me.colEquipment.Width = 98
        '
        'colContract
        '
        Me.colContract.Caption = "Contract Fee?"
        Me.colContract.Name = "colContract"
        Me.colContract.ToolTip = "Does the fee apply to Contract Gross Profit"
        Me.colContract.Visible = True
        Me.colContract.VisibleIndex = 3
        Me.colContract.Width = 93
        '
        'colPercent
        '
        Me.colPercent.Caption = "Applied Fee %"
        Me.colPercent.ColumnEdit = Me.RepositoryItemTextEdit1
        Me.colPercent.DisplayFormat.FormatString = "p2"
        Me.colPercent.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colPercent.Name = "colPercent"
        Me.colPercent.Visible = True
        Me.colPercent.VisibleIndex = 4
        Me.colPercent.Width = 82
        '
        'colAmount
        '
        Me.colAmount.Caption = "Applied Fee $"
        Me.colAmount.DisplayFormat.FormatString = "c2"
        Me.colAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAmount.Name = "colAmount"
        Me.colAmount.Visible = True
        Me.colAmount.VisibleIndex = 5
        Me.colAmount.Width = 77
        '
        'colEquipmentResultAmount
        '
        Me.colEquipmentResultAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colEquipmentResultAmount.AppearanceCell.BackColor2 = System.Drawing.Color.Gainsboro
        Me.colEquipmentResultAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colEquipmentResultAmount.AppearanceCell.Options.UseBackColor = True
        Me.colEquipmentResultAmount.Caption = "Equipment $"
        Me.colEquipmentResultAmount.DisplayFormat.FormatString = "c2"
        Me.colEquipmentResultAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colEquipmentResultAmount.Name = "colEquipmentResultAmount"
        Me.colEquipmentResultAmount.OptionsColumn.AllowFocus = False
        Me.colEquipmentResultAmount.OptionsColumn.ReadOnly = True
        Me.colEquipmentResultAmount.SummaryItem.DisplayFormat = "{0:c2}"
        Me.colEquipmentResultAmount.SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        Me.colEquipmentResultAmount.Visible = True
        Me.colEquipmentResultAmount.VisibleIndex = 6
        '
        'colInstallResultAmount
        '
        Me.colInstallResultAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colInstallResultAmount.AppearanceCell.BackColor2 = System.Drawing.Color.Gainsboro
        Me.colInstallResultAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colInstallResultAmount.AppearanceCell.Options.UseBackColor = True
        Me.colInstallResultAmount.Caption = "Install $"
        Me.colInstallResultAmount.DisplayFormat.FormatString = "c2"
        Me.colInstallResultAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colInstallResultAmount.Name = "colInstallResultAmount"
        Me.colInstallResultAmount.OptionsColumn.AllowFocus = False
        Me.colInstallResultAmount.OptionsColumn.ReadOnly = True
        Me.colInstallResultAmount.SummaryItem.DisplayFormat = "{0:c2}"
        Me.colInstallResultAmount.SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        Me.colInstallResultAmount.Visible = True
        Me.colInstallResultAmount.VisibleIndex = 7
        '
        'colContractResultAmount
        '
        Me.colContractResultAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colContractResultAmount.AppearanceCell.BackColor2 = System.Drawing.Color.Gainsboro
        Me.colContractResultAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colContractResultAmount.AppearanceCell.Options.UseBackColor = True
        Me.colContractResultAmount.Caption = "Contract $"
        Me.colContractResultAmount.DisplayFormat.FormatString = "c2"
        Me.colContractResultAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colContractResultAmount.Name = "colContractResultAmount"
        Me.colContractResultAmount.OptionsColumn.AllowFocus = False
        Me.colContractResultAmount.OptionsColumn.ReadOnly = True
        Me.colContractResultAmount.SummaryItem.DisplayFormat = "{0:c2}"
        Me.colContractResultAmount.SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        Me.colContractResultAmount.Visible = True
        Me.colContractResultAmount.VisibleIndex = 8
        '
        'colResultTotalAmount
        '
        Me.colResultTotalAmount.AppearanceCell.BackColor = System.Drawing.Color.Transparent
        Me.colResultTotalAmount.AppearanceCell.BackColor2 = System.Drawing.Color.Gray
        Me.colResultTotalAmount.AppearanceCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.colResultTotalAmount.AppearanceCell.Options.UseBackColor = True
        Me.colResultTotalAmount.Caption = "Total $"
        Me.colResultTotalAmount.DisplayFormat.FormatString = "c2"
        Me.colResultTotalAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colResultTotalAmount.Name = "colResultTotalAmount"
        Me.colResultTotalAmount.OptionsColumn.AllowEdit = False
        Me.colResultTotalAmount.OptionsColumn.AllowFocus = False
        Me.colResultTotalAmount.OptionsColumn.ReadOnly = True
        Me.colResultTotalAmount.SummaryItem.DisplayFormat = "{0:c2}"
        Me.colResultTotalAmount.SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        Me.colResultTotalAmount.Visible = True
        Me.colResultTotalAmount.VisibleIndex = 9
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Mask.EditMask = "p2"
        Me.RepositoryItemTextEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemTextEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'BelnorexGridSaleFee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.grdFee)
        Me.Name = "BelnorexGridSaleFee"
        Me.Size = New System.Drawing.Size(917, 506)
        CType(Me.grdFee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvFee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luFeeCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdFee As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdvFee As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFeeCategory As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInstall As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEquipment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContract As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPercent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents luFeeCategory As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colEquipmentResultAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInstallResultAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colContractResultAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colResultTotalAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
End Class
