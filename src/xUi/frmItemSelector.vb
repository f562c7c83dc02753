' Modal picker built around the lookup editor luEdit. When it is shown, it focuses the editor and
' opens its dropdown. Setting DialogResult closes the form: OK comes from the OK button or Enter,
' and Cancel from the Cancel button.
Namespace xUi
Public Class frmItemSelector
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmItemSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub frmItemSelector_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        luEdit.Focus()
        luEdit.ShowPopup()
    End Sub

    Private Sub luEdit_EditValueChanged(sender As Object, e As EventArgs) Handles luEdit.EditValueChanged

    End Sub

    Private Sub luEdit_KeyUp(sender As Object, e As KeyEventArgs) Handles luEdit.KeyUp
        ' Pressing Enter in the editor ends the dialog the same way as the OK button.
        If e.KeyCode = Keys.Enter And e.KeyCode = Keys.Enter Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
End Namespace
