' Lets the current user manage their own notification groups in a DevExpress grid bound to an XPO
' data source, which is filtered to groups owned by that user. All edits go into the UnitOfWork
' taken from the passed session, and that unit is committed when the form closes. A button editor
' in one column has three actions: it opens the add-user dialog, deletes the group after emptying
' its member list, or calls BelnorexMasterRow on the focused row. A separate button removes the
' focused member in the detail view from its group.
Imports Belnorex.Data.Objects
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering

Public Class frmNoteNotifyUserGroupAdmin
    Dim Loaded As Boolean = False
    Dim session As UnitOfWork
    Dim user As User

    Sub New(ByVal _session As Belnorex.Data.IBelnorexSession)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.session = _session.This
        ' The user is fetched through the same unit of work so that it can be assigned as Owner of
        ' groups created in this session.
        Me.user = session.GetObjectByKey(Of Belnorex.Data.Objects.User)(_session.UserId)

        Me.NotificationGroupBS.Session = session
        ' Only groups whose Owner ID equals the current user's ID are loaded into the grid.
        Me.NotificationGroupBS.Criteria = (UserNotificationGroup.Fields.Owner.ID = user.ID)
    End Sub

    Private Sub AddUserEdit_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles AddUserEdit.ButtonClick
        ' None of the three buttons acts unless a group row is focused.
        If GroupGridView.GetFocusedRow IsNot Nothing Then
            If e.Button.Index = 0 Then

                    Using _frmAddUser As New frmNoteNotifyUserGroupAdminAddUser(Me.session, CType(GroupGridView.GetFocusedRow, UserNotificationGroup))
                        _frmAddUser.ShowDialog()
                    End Using

            ElseIf e.Button.Index = 1 Then
                If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you wish to delete this notification group?", "Delete Notification Group", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' delete the group here
                    ' first remove the user, then delete the group

                    Dim _group As UserNotificationGroup = CType(GroupGridView.GetFocusedRow, UserNotificationGroup)

                    ' Each pass removes the entry at index 0, because removal shifts the remaining
                    ' entries down. For example, a group with three users takes three passes
                    ' before Count reaches zero.
                    Do While _group.Users.Count <> 0
                        _group.Users.Remove(_group.Users(0))
                    Loop

                    ' now delete it
                    _group.Delete(True)

                    Exit Sub

                End If
            ElseIf e.Button.Index = 2 Then
                ' belnorex group
                Me.GroupGridView.BelnorexMasterRow(Me.GroupGridView.FocusedRowHandle)
            End If
        End If

    End Sub

    Private Sub frmNoteNotifyUserGroupAdmin_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Committing here persists every pending change made on the form, including added, edited
        ' and deleted groups and membership changes.
        If TypeOf session Is UnitOfWork Then
            session.CommitChanges()
        End If
    End Sub

    Private Sub frmNoteNotifyUserGroupAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Loaded = True
    End Sub


    Private Sub GroupGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupGrid.Click

    End Sub

    Private Sub GroupGridView_CustomRowCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles GroupGridView.CustomRowCellEdit
        If e.Column Is GridColumn3 Then
            ' The new-item row gets the disabled editor because no group exists yet for the
            ' buttons to act on.
            If e.RowHandle = GridControl.NewItemRowHandle Then
                e.RepositoryItem = DisabledEditor
            Else
                e.RepositoryItem = AddUserEdit
            End If
        End If
    End Sub

    Private Sub GroupGridView_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GroupGridView.FocusedRowChanged

    End Sub

    Private Sub GroupGridView_GroupRowCollapsing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles GroupGridView.GroupRowCollapsing
        ' Cancelling collapse keeps every group row expanded.
        e.Allow = False
    End Sub

    Private Sub GroupGridView_InitNewRow(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GroupGridView.InitNewRow
        ' Setting Owner to the current user makes the new group match the grid's criteria.
        CType(Me.GroupGridView.GetRow(e.RowHandle), UserNotificationGroup).Owner = Me.user
    End Sub

    Private Sub GroupGridView_MasterRowGetLevelDefaultView(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.MasterRowGetLevelDefaultViewEventArgs) Handles GroupGridView.MasterRowGetLevelDefaultView

    End Sub

    Private Sub RemoveUserEdit_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RemoveUserEdit.ButtonClick
        ' The user being removed is the focused row of the first detail view (level 0) under the
        ' focused group. This needs both a focused group and a focused user in that detail view.
        CType(Me.GroupGridView.GetFocusedRow, UserNotificationGroup).Users.Remove(CType(CType(Me.GroupGridView.GetDetailView(Me.GroupGridView.FocusedRowHandle, 0), DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedRow, User))
    End Sub

End Class
