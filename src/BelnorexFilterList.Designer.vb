<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BelnorexFilterList
    Inherits Belnorex.xUi.BaseFilterControl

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

    Friend WithEvents lstMain As DevExpress.XtraEditors.CheckedListBoxControl


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstMain = New DevExpress.XtraEditors.CheckedListBoxControl()
        CType(Me.lstMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstMain
        '
        Me.lstMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMain.IncrementalSearch = True
        Me.lstMain.Location = New System.Drawing.Point(0, 0)
        Me.lstMain.Name = "lstMain"
        Me.lstMain.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstMain.Size = New System.Drawing.Size(150, 150)
        Me.lstMain.TabIndex = 0
        '
        'BelnorexFilterList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lstMain)
        Me.Name = "BelnorexFilterList"
        CType(Me.lstMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
