' Adds one picked User to a notification group. The form works in the group's own session: Save
' resolves the selected key there, adds the user, saves the group and closes with OK, while Back
' closes with Cancel.
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects

Public Class frmNoteNotifyUserGroupAdminAddUser

    Dim group As UserNotificationGroup

    Sub New(_session As UnitOfWork, _group As UserNotificationGroup)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Session = _group.Session
        ' SaveButton_Click adds the user to this group and saves it.
        Me.group = _group
        SetupLookupEditAsync(Of User)(UserEdit, Nothing, False, False, False)
    End Sub

    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        If UserEdit.EditValue IsNot Nothing Then


            Dim user_ As User = Session.GetObjectByKey(Of User)(UserEdit.EditValue)

            ' No User matches the selected key, so warn and leave the dialog open.
            If user_ Is Nothing Then
                XtraMessageBox.Show("Could not find the user, please contact technical support", "Cannot find user", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            group.Users.Add(user_)
            group.Save(True, False, False)
            DialogResult = DialogResult.OK
        Else
            ' DialogResult is left unset here, so the dialog stays open for another try.
            XtraMessageBox.Show("Please select a user", "Cannot add, no user selected", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End If
    End Sub

    Private Sub UserEdit_EditValueChanged(sender As Object, e As EventArgs) Handles UserEdit.EditValueChanged

    End Sub
End Class
