<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexLabelPanel
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Me.lblMain = New DevExpress.XtraEditors.LabelControl()
        Me.pnlChild = New Belnorex.BelnorexLabelPanelContainer()
        CType(Me.pnlChild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMain
        '
        Me.lblMain.Location = New System.Drawing.Point(3, 3)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.lblMain.Size = New System.Drawing.Size(29, 13)
        Me.lblMain.TabIndex = 0
        Me.lblMain.Text = "Label"
        '
        'pnlChild
        '
        Me.pnlChild.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlChild.Name = "Panel"
        Me.pnlChild.TabIndex = 1
        '
        'BelnorexLabelPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlChild)
        Me.Controls.Add(Me.lblMain)
        Me.Name = "BelnorexLabelPanel"
        Me.Size = New System.Drawing.Size(230, 20)
        CType(Me.pnlChild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
        
    Private WithEvents lblMain As DevExpress.XtraEditors.LabelControl
    Private WithEvents pnlChild As BelnorexLabelPanelContainer


End Class
