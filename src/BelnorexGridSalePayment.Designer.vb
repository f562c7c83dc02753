<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridSalePayment
    Inherits xUi.BaseDetailCollectionControl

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
        Me.gcPayment = New DevExpress.XtraGrid.GridControl()
        Me.gvPayment = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colComment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAmountInc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.gcPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcPayment
        '
        Me.gcPayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPayment.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gcPayment.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.gcPayment.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.gcPayment.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gcPayment.EmbeddedNavigator.TextStringFormat = "{1} Payments"
        Me.gcPayment.Location = New System.Drawing.Point(0, 0)
        Me.gcPayment.MainView = Me.gvPayment
        Me.gcPayment.Name = "gcPayment"
        Me.gcPayment.Size = New System.Drawing.Size(875, 589)
        Me.gcPayment.TabIndex = 0
        Me.gcPayment.UseEmbeddedNavigator = True
        Me.gcPayment.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPayment})
        '
        'gvPayment
        '
        Me.gvPayment.Appearance.ViewCaption.Options.UseTextOptions = True
        Me.gvPayment.Appearance.ViewCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.gvPayment.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDate, Me.colComment, Me.colAmountInc, Me.colAmount})
        Me.gvPayment.GridControl = Me.gcPayment
        Me.gvPayment.Name = "gvPayment"
        Me.gvPayment.NewItemRowText = "Click in this row to add a new contract"
        Me.gvPayment.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gvPayment.OptionsDetail.EnableMasterViewMode = False
        Me.gvPayment.OptionsView.ColumnAutoWidth = False
        Me.gvPayment.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.gvPayment.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvPayment.OptionsView.ShowFooter = True
        Me.gvPayment.OptionsView.ShowGroupPanel = False
        Me.gvPayment.RowSeparatorHeight = 2
        '
        'colDate
        '
        Me.colDate.Caption = "Date"
        Me.colDate.DisplayFormat.FormatString = "dd-MMM-yy"
        Me.colDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colDate.Name = "colDate"
        Me.colDate.OptionsColumn.AllowShowHide = False
        Me.colDate.Visible = True
        Me.colDate.VisibleIndex = 0
        Me.colDate.Width = 79
        '
        'colComment
        '
        Me.colComment.Caption = "Comment"
        Me.colComment.Name = "colComment"
        Me.colComment.OptionsColumn.AllowShowHide = False
        Me.colComment.Visible = True
        Me.colComment.VisibleIndex = 3
        Me.colComment.Width = 67
        '
        'colAmountInc
        '
        Me.colAmountInc.Caption = "Amouont (inc GST)"
        Me.colAmountInc.DisplayFormat.FormatString = "c2"
        Me.colAmountInc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAmountInc.Name = "colAmountInc"
        Me.colAmountInc.Visible = True
        Me.colAmountInc.VisibleIndex = 2
        Me.colAmountInc.Width = 113
        '
        'colAmount
        '
        Me.colAmount.Caption = "Amount (Ex GST)"
        Me.colAmount.DisplayFormat.FormatString = "c2"
        Me.colAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAmount.Name = "colAmount"
        Me.colAmount.OptionsColumn.AllowShowHide = False
        Me.colAmount.OptionsColumn.ShowInCustomizationForm = False
        Me.colAmount.Visible = True
        Me.colAmount.VisibleIndex = 1
        Me.colAmount.Width = 101
        '
        'BelnorexGridSalePayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gcPayment)
        Me.Name = "BelnorexGridSalePayment"
        Me.Size = New System.Drawing.Size(875, 589)
        CType(Me.gcPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPayment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gcPayment As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvPayment As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colComment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAmountInc As DevExpress.XtraGrid.Columns.GridColumn
End Class
