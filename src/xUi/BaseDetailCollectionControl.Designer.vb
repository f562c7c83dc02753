Namespace xUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BaseDetailCollectionControl
    Inherits BaseControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            Me.Collection = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    End Sub
End Class
End Namespace
