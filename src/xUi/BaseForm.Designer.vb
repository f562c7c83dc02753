Namespace xUi
    Partial Class BaseForm

        Private Sub InitializeComponent()
            Me.SuspendLayout()
            '
            'BaseForm
            '
            Me.ClientSize = New System.Drawing.Size(284, 262)
            Me.Name = "BaseForm"
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
