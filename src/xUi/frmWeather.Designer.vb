Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeather
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeather))
        Me.BelnorexLoading1 = New BelnorexLoading
        Me.SuspendLayout()
        '
        'BelnorexLoading1
        '
        Me.BelnorexLoading1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BelnorexLoading1.ImageSize = 48
        Me.BelnorexLoading1.IsRunnning = False
        Me.BelnorexLoading1.Location = New System.Drawing.Point(0, 0)
        Me.BelnorexLoading1.Name = "BelnorexLoading1"
        Me.BelnorexLoading1.Size = New System.Drawing.Size(470, 514)
        Me.BelnorexLoading1.TabIndex = 0
        Me.BelnorexLoading1.Text = "loading weather conditions ..."
        '
        'frmWeather
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 514)
        Me.Controls.Add(Me.BelnorexLoading1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWeather"
        Me.Text = "Weather Conditions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BelnorexLoading1 As BelnorexLoading
End Class
End Namespace
