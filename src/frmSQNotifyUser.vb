' Collects email recipients for a notification about a vendor service qualification and then sends
' it. Users and notification groups picked in lookup editors are looked up by key through Session,
' and typed addresses are validated first; all three paths go through AddRecipient, which drops
' duplicate addresses and refreshes the recipient list box. Sending needs at least one recipient
' and may offer the user still waiting in luAddUser. It downgrades urgent priority once the
' current user's daily urgent count reaches the limit, sends through SQ and then saves SQ.
' Selected recipients can be removed with the Delete key or the context menu.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports Belnorex.Extensions

Public Class frmSQNotifyUser
    ''' <summary>
    ''' Recipients in the order they were added, shown by lstRecipient; AddRecipient keeps addresses
    ''' unique, while the sale-based handlers at the end append to it directly.
    ''' </summary>
    Private RecipientList As List(Of Communication.EmailAddress)
    ''' <summary>
    ''' The qualification the notification is about; it supplies the sale, the generated email text
    ''' and the send call, and it is saved after sending.
    ''' </summary>
    Private SQ As Data.Objects.VendorServiceQualification

    Private Sub AddDistributionGroup(LookupEdit As DevExpress.XtraEditors.LookUpEdit)
        Dim oUserGroup As Data.Objects.UserNotificationGroup
        If LookupEdit.EditValue IsNot Nothing Then
            ' EditValue holds the group's key; a key with no matching group yields Nothing, so
            ' nobody is added, but the editor is still cleared below.
            oUserGroup = Session.GetObjectByKey(Of Data.Objects.UserNotificationGroup)(LookupEdit.EditValue)

            If oUserGroup IsNot Nothing Then
                For Each user In oUserGroup.Users
                    ' Group members are converted with False, while individually picked users use
                    ' True.
                    AddRecipient(user.ToBelnorexEmailAddress(False))
                Next
            End If
            ' Clearing raises EditValueChanged again, which calls back into this method; the
            ' Nothing check above turns that second call into a no-op.
            LookupEdit.EditValue = Nothing
        End If
    End Sub

    Private Sub AddEmail(TextEdit As DevExpress.XtraEditors.TextEdit)
        If TextEdit.EditValue IsNot Nothing Then
            ' An invalid address leaves the text in the editor so the user can correct it; only an
            ' accepted address clears the editor.
            If Validation.IsValidEmail(CStr(TextEdit.EditValue)) Then
                AddRecipient(New Communication.EmailAddress(CStr(TextEdit.EditValue)))
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Not a valid email address, please check and try again", "Invalid Email Address", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            TextEdit.EditValue = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Adds one address unless an entry with an equal address string is already present, in which
    ''' case the existing entry is kept and nothing changes.
    ''' </summary>
    Private Sub AddRecipient(Email As Communication.EmailAddress)

        'Check
        For Each mail In RecipientList
            If mail.EmailAddress = Email.EmailAddress Then
                Exit Sub
            End If
        Next

        RecipientList.Add(Email)
        ' Redraws the list box so the new entry appears.
        lstRecipient.Refresh()
    End Sub

    Private Sub AddUser(LookupEdit As DevExpress.XtraEditors.LookUpEdit)
        Dim oUser As Data.Objects.User

        If LookupEdit.EditValue IsNot Nothing Then
            ' As with groups, a missing user adds nothing, the editor is still cleared, and the
            ' re-raised EditValueChanged finds Nothing and stops.
            oUser = Session.GetObjectByKey(Of Data.Objects.User)(LookupEdit.EditValue)
            If oUser IsNot Nothing Then
                AddRecipient(oUser.ToBelnorexEmailAddress(True))
            End If
            LookupEdit.EditValue = Nothing
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Only an explicit Yes closes the dialog; No and Cancel both leave it open.
        If XtraMessageBox.Show("Are you sure you wish to cancel?", "Confirm Cancel", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Try
            If RecipientList.Count = 0 Then
                ' With an empty list, a user still selected in luAddUser is offered as the
                ' recipient. Answering No or Cancel does not stop here; execution carries on to
                ' the send with the list still empty.
                If luAddUser.EditValue IsNot Nothing Then
                    Dim oUser = Session.GetObjectByKey(Of Data.Objects.User)(luAddUser.EditValue)

                    If XtraMessageBox.Show($"You have not added a recipient, however you have one ready to be added, do you wish to make the recipient {oUser.ToBelnorexEmailAddress(True)}", "Confirm Recipient", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                        AddUser(luAddUser)
                    End If
                Else
                    XtraMessageBox.Show("You have not added any recipients please add a recipient before sending")
                    Exit Sub
                End If

            End If

            If chkPriority.Checked Then
                ' Counts urgent notifications created by the current user between local midnight
                ' today and local midnight tomorrow, both converted to UTC. For example, at UTC+2
                ' the window for a local day starts at 22:00 UTC on the previous day.
                Dim count = Session.GetObjectCount(Of Data.Objects.NoteNotification)(New GroupOperator(GroupOperatorType.And, New CriteriaOperator() {
                                    New BinaryOperator(Data.Objects.NoteNotification.Fields.CreatedOn, Date.Now.Date.ToUniversalTime(), BinaryOperatorType.GreaterOrEqual),
                                    New BinaryOperator(Data.Objects.NoteNotification.Fields.CreatedOn, Date.Now.AddDays(1).Date.ToUniversalTime(), BinaryOperatorType.Less),
                                    New BinaryOperator(Data.Objects.NoteNotification.Fields.Urgent, New OperandValue(True), BinaryOperatorType.Equal),
                                    New BinaryOperator(Data.Objects.NoteNotification.Fields.CreatedBy, New OperandValue(Session.UserId), BinaryOperatorType.Equal)
                                    }), False, False)
                ' A missing session, a missing setting and a stored 0 all fall back to a limit of
                ' 3.
                Dim maxUrgentDaily As Integer = If(Session?.GetSetting().UrgentNoteRestrictionDailyLimit, 0)
                If maxUrgentDaily = 0 Then
                    maxUrgentDaily = 3
                End If
                ' The count covers earlier notifications only. With a limit of 3, the downgrade
                ' applies once 3 urgent notifications already exist today.
                If count >= maxUrgentDaily Then
                    Dim nl = Environment.NewLine
                    XtraMessageBox.Show($"To help maintain the relevance of Urgent notes, users are limited to {maxUrgentDaily} a day.{nl}{nl}This note will be sent with normal priority.")
                    ' Unticking the box here changes the priority flag passed to SendNotification
                    ' below.
                    chkPriority.Checked = False
                End If
            End If

            ' Sends to the collected recipients with the note text and with the create-note and
            ' priority flags as they stand after the limit check.
            SQ.SendNotification(RecipientList, CStr(txtNote.EditValue), String.Empty, chkCreateNote.Checked, chkPriority.Checked, Nothing)


            ' Saving has its own Try, so a save failure after a successful send is reported
            ' separately and the dialog still closes with OK.
            Try
                SQ.Save(True, False, False)
            Catch ex As Exception
                XtraMessageBox.Show($"Message was sent, but could not be saved, {ex.Message}", "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        Catch ex As Exception
            ' A failure in the checks or the send leaves the dialog open with the recipients
            ' intact.
            XtraMessageBox.Show($"Message was not sent, {ex.Message}", "Notification Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        DialogResult = DialogResult.OK
    End Sub

    Private Sub DeleteSelectedRecipient()
        ' Selected items are copied out first so that removing them from RecipientList does not
        ' alter the selection collection while it is being walked.
        Dim SelectedRecipients As New List(Of Communication.EmailAddress)
        For Each Recepient As Communication.EmailAddress In lstRecipient.SelectedItems
            SelectedRecipients.Add(Recepient)
        Next

        ' The selection is cleared before the entries are removed, so no removed item stays
        ' selected.
        lstRecipient.UnSelectAll()

        For Each Recepient In SelectedRecipients
            RecipientList.Remove(Recepient)
        Next

        SelectedRecipients.Clear()

        lstRecipient.Refresh()
    End Sub

    Private Sub lstRecipient_KeyDown(sender As Object, e As KeyEventArgs) Handles lstRecipient.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteSelectedRecipient()
        End If
    End Sub

    Private Sub lstRecipient_MouseDown(sender As Object, e As MouseEventArgs) Handles lstRecipient.MouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' IndexFromPoint returns -1 over empty space, and then the selection is left
            ' unchanged. Otherwise the right-clicked item is selected, so the context menu's
            ' remove includes it.
            Dim index As Integer = lstRecipient.IndexFromPoint(New Point(e.X, e.Y))
            If index >= 0 Then
                lstRecipient.SetSelected(index, True)
            End If
        End If
    End Sub

    Private Sub miDistributionManage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles miDistributionManage.ItemClick
        Using frm As New frmNoteNotifyUserGroupAdmin(Session)

            frm.ShowDialog()

            ' After groups are managed, the bar editor is cleared and the group view is reloaded
            ' so added, renamed or deleted groups show up.
            miDistributionEdit.EditValue = Nothing

            ' The view is reloaded only when the data source is an XPView.
            Dim x As XPView = TryCast(rluDistribution.DataSource, XPView)
            If x IsNot Nothing Then
                x.Reload()
            End If
        End Using
    End Sub

    Private Sub miRemove_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles miRemove.ItemClick
        DeleteSelectedRecipient()
    End Sub

    Private Sub rluDistribution_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles luAddGroup.ButtonClick, rluDistribution.ButtonClick
        ' This handler is shared by luAddGroup and rluDistribution; button index 1 adds the
        ' selected group.
        If e.Button.Index = 1 Then
            AddDistributionGroup(sender)
        End If
    End Sub

    Private Sub rluDistribution_EditValueChanged(sender As Object, e As EventArgs) Handles luAddGroup.EditValueChanged, rluDistribution.EditValueChanged
        ' Value changes while the dropdown is open are ignored, so browsing the list adds nothing;
        ' the group is added once a value is committed with the popup closed.
        If Not DirectCast(sender, DevExpress.XtraEditors.LookUpEdit).IsPopupOpen Then
            AddDistributionGroup(sender)
        End If
    End Sub

    Private Sub rluDistribution_KeyUp(sender As Object, e As KeyEventArgs) Handles luAddGroup.KeyUp, rluDistribution.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            AddDistributionGroup(sender)
        End If
    End Sub

    Private Sub rluUser_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rluUser.ButtonClick, luAddUser.ButtonClick
        ' Button index 1 adds the selected user, the same as for groups.
        If e.Button.Index = 1 Then
            AddUser(sender)
        End If
    End Sub

    Private Sub rluUser_EditValueChanged(sender As Object, e As EventArgs) Handles rluUser.EditValueChanged, luAddUser.EditValueChanged
        ' This uses the same popup rule as groups, so only a committed selection adds a user.
        If Not DirectCast(sender, DevExpress.XtraEditors.LookUpEdit).IsPopupOpen Then
            AddUser(sender)
        End If
    End Sub

    Private Sub rluUser_KeyUp(sender As Object, e As KeyEventArgs) Handles rluUser.KeyDown, luAddUser.KeyUp
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            AddUser(sender)
        End If
    End Sub

    Private Sub rtxtEmail_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rtxtEmail.ButtonClick, ButtonEdit1.ButtonClick
        ' On the email editors, button index 0 adds the address.
        If e.Button.Index = 0 Then
            AddEmail(sender)
        End If
    End Sub

    Private Sub rtxtEmail_KeyUp(sender As Object, e As KeyEventArgs) Handles rtxtEmail.KeyDown, ButtonEdit1.KeyDown
        ' Validation runs before the key test so the typed text is posted to EditValue before
        ' AddEmail reads it.
        DirectCast(sender, DevExpress.XtraEditors.TextEdit).DoValidate()

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            AddEmail(sender)
        End If
    End Sub
    ''' <summary>
    ''' Adds each salesperson assigned to the qualification's sale. Entries are appended directly,
    ''' bypassing AddRecipient's duplicate check and list refresh. The Finally block hides the busy
    ''' overlay on the early exit and on errors.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs)
        Me.ShowBusyOverlay(False)
        Try
            Dim sale = SQ.Sale
            If sale Is Nothing Then Exit Sub
            For Each SalePersonAssignment In sale.DealerAssignments
                If SalePersonAssignment.SalePerson IsNot Nothing Then
                    RecipientList.Add(SalePersonAssignment.SalePerson.ToBelnorexEmailAddress(True))
                End If
            Next
        Finally
            Me.HideBusyOverlay()
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs)
        Dim sale = SQ.Sale

        If sale Is Nothing Then Exit Sub

        ' Only a concrete Sale exposes DealerManager; any other sale type adds nobody.
        If TypeOf sale IsNot Data.Objects.Sale Then Exit Sub
        Dim _sale As Data.Objects.Sale = sale

        If _sale.DealerManager Is Nothing Then Exit Sub

        RecipientList.Add(_sale.DealerManager.ToBelnorexEmailAddress(True))

    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs)
        Dim sale = SQ.Sale

        If sale Is Nothing Then Exit Sub

        ' Accounts officers are reached through the dealer, so the sale must implement
        ' IDealerObject.
        If TypeOf sale IsNot Data.IDealerObject Then Exit Sub

        Dim _dealer As Data.IDealerObject = sale

        ' The ?. yields Nothing when the sale has no dealer, and that case exits just below.
        Dim dealerAccountsOfficers = _dealer.Dealer?.Users.Where(Function(u) u.IsAccountsOfficer).ToList()

        If dealerAccountsOfficers Is Nothing Then Exit Sub

        For Each Accountant In dealerAccountsOfficers
            RecipientList.Add(Accountant.ToBelnorexEmailAddress(True))
        Next
    End Sub

    ''' <summary>
    ''' Gathers the same dealer accounts officers, in the same way, as SimpleButton3_Click.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs)
        Dim sale = SQ.Sale

        If sale Is Nothing Then Exit Sub

        If TypeOf sale IsNot Data.IDealerObject Then Exit Sub

        Dim _dealer As Data.IDealerObject = sale

        Dim dealerAccountsOfficers = _dealer.Dealer?.Users.Where(Function(u) u.IsAccountsOfficer).ToList()

        If dealerAccountsOfficers Is Nothing Then Exit Sub

        For Each Accountant In dealerAccountsOfficers
            RecipientList.Add(Accountant.ToBelnorexEmailAddress(True))
        Next
    End Sub
    Private Sub txtNote_EditValueChanged(sender As Object, e As EventArgs) Handles txtNote.EditValueChanged
        ' The email text is rebuilt from the note on every change, and the create-note option is
        ' visible only while the note has text.
        txtEmail.EditValue = SQ.GetNotificationText(CStr(txtNote.EditValue))
        lciCreateNote.SetVisible(Not String.IsNullOrEmpty(CStr(txtNote.EditValue)))
    End Sub
End Class
