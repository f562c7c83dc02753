Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexFieldSelector
    Inherits BaseControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BelnorexFieldSelector))
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.colName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.StackPanel1 = New DevExpress.Utils.Layout.StackPanel()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colName})
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.Location = New System.Drawing.Point(0, 0)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check
        Me.TreeList1.OptionsView.RootCheckBoxStyle = DevExpress.XtraTreeList.NodeCheckBoxStyle.Check
        Me.TreeList1.OptionsView.ShowAutoFilterRow = True
        Me.TreeList1.Size = New System.Drawing.Size(299, 404)
        Me.TreeList1.TabIndex = 0
        '
        'colName
        '
        Me.colName.Caption = "Field"
        Me.colName.FieldName = "Caption"
        Me.colName.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        Me.colName.OptionsFilter.AutoFilterCondition = DevExpress.XtraTreeList.Columns.AutoFilterCondition.Contains
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 0
        '
        'SimpleButton1
        '
        Me.SimpleButton1.AutoSize = True
        Me.SimpleButton1.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.SimpleButton1.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton1.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.SimpleButton1.Location = New System.Drawing.Point(191, 5)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(3, 3, 40, 3)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.SimpleButton1.Size = New System.Drawing.Size(68, 40)
        Me.SimpleButton1.TabIndex = 1
        Me.SimpleButton1.Text = "Cancel"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.AutoSize = True
        Me.SimpleButton2.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.SimpleButton2.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton2.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.SimpleButton2.Location = New System.Drawing.Point(93, 5)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.SimpleButton2.Size = New System.Drawing.Size(65, 40)
        Me.SimpleButton2.TabIndex = 2
        Me.SimpleButton2.Text = "Select"
        '
        'StackPanel1
        '
        Me.StackPanel1.Controls.Add(Me.SimpleButton1)
        Me.StackPanel1.Controls.Add(Me.SimpleButton2)
        Me.StackPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StackPanel1.LayoutDirection = DevExpress.Utils.Layout.StackPanelLayoutDirection.RightToLeft
        Me.StackPanel1.Location = New System.Drawing.Point(0, 404)
        Me.StackPanel1.Name = "StackPanel1"
        Me.StackPanel1.Size = New System.Drawing.Size(299, 50)
        Me.StackPanel1.TabIndex = 4
        '
        'BelnorexFieldSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.StackPanel1)
        Me.Name = "BelnorexFieldSelector"
        Me.Size = New System.Drawing.Size(299, 454)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackPanel1.ResumeLayout(False)
        Me.StackPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents StackPanel1 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents colName As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
End Namespace
