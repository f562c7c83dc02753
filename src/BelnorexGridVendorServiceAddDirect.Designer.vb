<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexGridVendorServiceAddDirect
    Inherits xUi.BelnorexGridVendorServiceAddBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.txtServiceNumber = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.luProduct = New Belnorex.xUi.BelnorexLookupEdit()
        Me.lciProduct = New DevExpress.XtraLayout.LayoutControlItem()
        Me.txtSalePrice = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServiceNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luProduct.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalePrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.txtSalePrice)
        Me.LayoutControl1.Controls.Add(Me.luProduct)
        Me.LayoutControl1.Controls.Add(Me.txtServiceNumber)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(599, 379)
        Me.LayoutControl1.TabIndex = 1
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.lciProduct, Me.LayoutControlItem2})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(599, 379)
        Me.Root.TextVisible = False
        '
        'txtServiceNumber
        '
        Me.txtServiceNumber.Location = New System.Drawing.Point(141, 36)
        Me.txtServiceNumber.MinimumSize = New System.Drawing.Size(400, 0)
        Me.txtServiceNumber.Name = "txtServiceNumber"
        Me.txtServiceNumber.Properties.MaxLength = 50
        Me.txtServiceNumber.Size = New System.Drawing.Size(446, 20)
        Me.txtServiceNumber.StyleController = Me.LayoutControl1
        Me.txtServiceNumber.TabIndex = 4
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtServiceNumber
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(579, 24)
        Me.LayoutControlItem1.Text = "Brief Description (50 char)"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(125, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 72)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(579, 287)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'luProduct
        '
        Me.luProduct.Location = New System.Drawing.Point(141, 12)
        Me.luProduct.Name = "luProduct"
        Me.luProduct.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luProduct.Size = New System.Drawing.Size(446, 20)
        Me.luProduct.StyleController = Me.LayoutControl1
        Me.luProduct.TabIndex = 5
        '
        'lciProduct
        '
        Me.lciProduct.Control = Me.luProduct
        Me.lciProduct.Location = New System.Drawing.Point(0, 0)
        Me.lciProduct.Name = "lciProduct"
        Me.lciProduct.Size = New System.Drawing.Size(579, 24)
        Me.lciProduct.Text = "Product/Service:"
        Me.lciProduct.TextSize = New System.Drawing.Size(125, 13)
        '
        'txtSalePrice
        '
        Me.txtSalePrice.Location = New System.Drawing.Point(141, 60)
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.Properties.DisplayFormat.FormatString = "c2"
        Me.txtSalePrice.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtSalePrice.Properties.Mask.EditMask = "\d+(\.\d{1,2})?"
        Me.txtSalePrice.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtSalePrice.Properties.Mask.ShowPlaceHolders = False
        Me.txtSalePrice.Size = New System.Drawing.Size(446, 20)
        Me.txtSalePrice.StyleController = Me.LayoutControl1
        Me.txtSalePrice.TabIndex = 6
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtSalePrice
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(579, 24)
        Me.LayoutControlItem2.Text = "Sale Price:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(125, 13)
        '
        'BelnorexGridVendorServiceAddDirect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "BelnorexGridVendorServiceAddDirect"
        Me.Size = New System.Drawing.Size(599, 426)
        Me.Controls.SetChildIndex(Me.LayoutControl1, 0)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServiceNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luProduct.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalePrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents txtSalePrice As DevExpress.XtraEditors.TextEdit
    Friend WithEvents luProduct As Belnorex.xUi.BelnorexLookupEdit
    Friend WithEvents txtServiceNumber As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents lciProduct As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
End Class
