<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RDPClient7
    Inherits Belnorex.RDPClientBase

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception

        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RDPClient7))
        Me.SuspendLayout()
        '
        'RDPClient7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "RDPClient7"
        Me.Size = New System.Drawing.Size(516, 469)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MSRDP As AxMSTSCLib.AxMsRdpClient7NotSafeForScripting

End Class
