<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RDPClient8
    Inherits Belnorex.RDPClientBase

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RDPClient8))
        Me.SuspendLayout()
        '
        'RDPClient8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "RDPClient8"
        Me.Size = New System.Drawing.Size(516, 469)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MSRDP As AxMSTSCLib.AxMsRdpClient8NotSafeForScripting

End Class
