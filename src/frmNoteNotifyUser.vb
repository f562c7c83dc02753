' Collects email recipients for a note notification and then sends it. Recipients gather in one
' shared list. They can come from a typed address, a user lookup, a distribution group, or
' handlers that read people from the note's linked sale or dealer. Typed, user and group entries
' pass through AddRecipient, which removes duplicates and checks validity. Editing the note text
' rebuilds the email preview. Sending checks that recipients exist, may downgrade an urgent note
' against a daily limit, then sends before saving.
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports Belnorex.Data
Imports Belnorex.Extensions
Imports Belnorex.Validation

Public Class frmNoteNotifyUser
    ''' <summary>
    ''' The note supplies the linked object for automatic recipients, builds the preview text, and
    ''' sends and saves. It is used without null checks in every handler, so it must be set before
    ''' any of them runs.
    ''' </summary>
    Private note As Belnorex.Data.Objects.Note

    ''' <summary>
    ''' The shared recipient store that btnSend_Click reads. The link-object handlers add to it
    ''' directly, without AddRecipient's duplicate and validity checks and without refreshing the
    ''' list control.
    ''' </summary>
    Private RecipientList As List(Of Belnorex.Communication.EmailAddress)

    ''' <summary>
    ''' Adds the sale's dealer manager only when the linked object is a Sale and that manager is not
    ''' Nothing.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs)
        Dim sldCal As Belnorex.Data.Objects.BaseObject

        sldCal = note.GetLinkObject

        If TypeOf sldCal Is Belnorex.Data.Objects.Sale AndAlso Not CType(sldCal, Belnorex.Data.Objects.Sale).DealerManager Is Nothing Then
            RecipientList.Add(CType(sldCal, Belnorex.Data.Objects.Sale).DealerManager.ToBelnorexEmailAddress(True))
        End If
    End Sub

    ''' <summary>
    ''' Acts only for notes linked as SaleSale that have a Sale. It adds the salesperson of each
    ''' dealer assignment and skips assignments without one.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs)
        Me.ShowBusyOverlay(False)
        If note.LinkType = Objects.NotePageType.SaleSale Then
            Dim sldSale As Belnorex.Data.Objects.Sale
            sldSale = note.Sale
            If Not sldSale Is Nothing Then
                For Each dacSales As Belnorex.Data.Objects.SaleDealerAssignment In sldSale.DealerAssignments
                    If Not dacSales.SalePerson Is Nothing Then
                        RecipientList.Add(dacSales.SalePerson.ToBelnorexEmailAddress(True))
                    End If
                Next
                Me.HideBusyOverlay()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the linked object carries a dealer, adds every accounts officer of that dealer. The ?.
    ''' operator makes the whole chain Nothing when Dealer is Nothing, and the following check
    ''' covers that case.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs)
        Dim sldMainDealerUsers As Belnorex.Data.Objects.BaseObject
        sldMainDealerUsers = note.GetLinkObject
        If TypeOf sldMainDealerUsers Is Belnorex.Data.IDealerObject Then
            Dim l_Return As List(Of Belnorex.Data.Objects.User)
            l_Return = CType(sldMainDealerUsers, Belnorex.Data.IDealerObject).Dealer?.Users.Where(Function(u) u.IsAccountsOfficer).ToList
            If Not l_Return Is Nothing Then
                For Each userAccount As Belnorex.Data.Objects.User In l_Return
                    RecipientList.Add(userAccount.ToBelnorexEmailAddress(True))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same accounts-officer lookup as SimpleButton3_Click.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs)
        Dim sldMainDealerUsers As Belnorex.Data.Objects.BaseObject
        sldMainDealerUsers = note.GetLinkObject
        If TypeOf sldMainDealerUsers Is Belnorex.Data.IDealerObject Then
            Dim l_Return As List(Of Belnorex.Data.Objects.User)
            l_Return = CType(sldMainDealerUsers, Belnorex.Data.IDealerObject).Dealer?.Users.Where(Function(u) u.IsAccountsOfficer).ToList
            If Not l_Return Is Nothing Then
                For Each userAccount As Belnorex.Data.Objects.User In l_Return
                    RecipientList.Add(userAccount.ToBelnorexEmailAddress(True))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the email preview from the note on every edit, so the preview always reflects the
    ''' current text.
    ''' </summary>
    Private Sub txtNote_EditValueChanged(sender As Object, e As EventArgs) Handles txtNote.EditValueChanged
        txtEmail.EditValue = note.GetNotificationText(CStr(txtNote.EditValue))
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Only Yes sets the result. No and Cancel both leave the dialog open.
        If XtraMessageBox.Show("Are you sure you wish to cancel?", "Confirm Cancel", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Validates recipients, applies the urgent limit, sends, saves, and closes with OK. An
    ''' exception before or during the send keeps the dialog open.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Try
            ' With no recipients, a user still waiting in the lookup is offered for confirmation.
            ' If the lookup is empty, the send is refused.
            If RecipientList.Count = 0 Then
                If Not luAddUser.EditValue Is Nothing Then
                    Dim l_ADUser As ViewRecord = TryCast(luAddUser.EditValue, ViewRecord)
                    If l_ADUser Is Nothing Then
                        Exit Sub
                    Else
                        ' Builds the prompt from Fullname and EmailAddress. AddUser prefers
                        ' EmailAddressENS when it is present, so the address it adds can differ
                        ' from the one shown here.
                        Dim l_User As String = $"""{l_ADUser(Objects.User.Fields.Fullname)}"" <{l_ADUser(Objects.User.Fields.EmailAddress)}>"
                        ' Any answer other than Yes abandons the send. Yes adds the pending user
                        ' through AddUser.
                        If Not XtraMessageBox.Show($"You have not added a recipient, however you have one ready to be added, do you wish to make the recipient {l_User}", "Confirm Recipient", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then Exit Sub
                        AddUser(luAddUser)
                    End If
                Else
                    XtraMessageBox.Show("You have not added any recipients please add a recipient before sending")
                    Exit Sub
                End If
            End If

            ' Counts urgent notifications created by the current user between local midnight today
            ' and local midnight tomorrow. Both bounds are converted to UTC to match the stored
            ' CreatedOn values.
            If chkPriority.Checked Then 'Limit the total "urgent" notification per day
                Dim l_UrgentNotCount As Object
                l_UrgentNotCount = Session.GetObjectCount(Of Objects.NoteNotification)(New GroupOperator(GroupOperatorType.And, New CriteriaOperator() {
                                                      New BinaryOperator(Objects.NoteNotification.Fields.CreatedOn, Date.Now.Date.ToUniversalTime, BinaryOperatorType.GreaterOrEqual),
                                                      New BinaryOperator(Objects.NoteNotification.Fields.CreatedOn, Date.Now.AddDays(1).Date.ToUniversalTime, BinaryOperatorType.Less),
                                                      New BinaryOperator(Objects.NoteNotification.Fields.Urgent, New OperandValue(True), BinaryOperatorType.Equal),
                                                      New BinaryOperator(Objects.NoteNotification.Fields.CreatedBy, New OperandValue(Session.UserId), BinaryOperatorType.Equal)
                                                      }), False, False)
                ' A missing session, a missing setting, or a setting of 0 all fall back to 3. For
                ' example, with the default of 3, the send is downgraded when 3 or more
                ' urgent notifications already exist today.
                Dim l_MaxCount As Integer = If(Session?.GetSetting.UrgentNoteRestrictionDailyLimit, 0)
                If l_MaxCount = 0 Then l_MaxCount = 3
                ' Reaching the limit downgrades this send to normal priority rather than blocking
                ' it. Clearing the checkbox is what makes SendNotification receive False.
                If l_UrgentNotCount >= l_MaxCount Then
                    Dim n As String = Environment.NewLine
                    XtraMessageBox.Show($"To help maintain the relevance of Urgent notes, users are limited to {l_MaxCount} a day.{n}{n}This note will be sent with normal priority.")
                    chkPriority.Checked = False
                End If
            End If

            ' Sending comes before saving the note. If the send throws, the catch keeps the
            ' dialog open and DialogResult stays unset; a failed save after a send is only reported.
            note.SendNotification(RecipientList, CStr(txtNote.EditValue), String.Empty, False, chkPriority.Checked, Nothing)
            ' The save has its own handler, so a save failure is kept apart from send failures and
            ' does not hide a send that succeeded.
            Try
                note.Save(True, False, False)
            Catch ex As Exception
                XtraMessageBox.Show($"Message was sent, but could not be saved, {ex.Message}", "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Catch ex As Exception
            XtraMessageBox.Show($"Message was not sent, {ex.Message}", "Notification Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub
        End Try

        ' The dialog closes with OK once the send succeeds, even if the save failed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Empty editors are ignored. An invalid address shows a warning and keeps the text for
    ''' correction. A valid one goes to AddRecipient, and the editor is cleared even when
    ''' AddRecipient drops it as a duplicate.
    ''' </summary>
    Private Sub AddEmail(TextEdit As TextEdit)
        If Not TextEdit.EditValue Is Nothing Then
            If ValidationModule.IsValidEmail(CStr(TextEdit.EditValue)) Then
                AddRecipient(New Communication.EmailAddress(CStr(TextEdit.EditValue)))
            Else
                XtraMessageBox.Show("Not a valid email address, please check and try again", "Invalid Email Address", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Exit Sub
            End If


            TextEdit.EditValue = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Compares EmailAddress strings with = and silently ignores a duplicate. Validity is checked
    ''' only after the duplicate test, so a repeated invalid address gives no warning.
    ''' </summary>
    Private Sub AddRecipient(Email As Communication.EmailAddress)
        For Each existingRecipient As Communication.EmailAddress In RecipientList
            If existingRecipient.EmailAddress = Email.EmailAddress Then Exit Sub
        Next

        If Not Email.IsValidEmail Then
            XtraMessageBox.Show("Invalid email address, please check the email address before adding.", "Invalid Email", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        RecipientList.Add(Email)

        lstRecipient.Refresh()
    End Sub

    ''' <summary>
    ''' Looks up the group by the lookup's key and adds each member through AddRecipient. Duplicates
    ''' are skipped, and each invalid member raises its own warning. The lookup is cleared even when
    ''' no group matches the key.
    ''' </summary>
    Private Sub AddDistributionGroup(LookupEdit As LookUpEdit)
        If Not LookupEdit.EditValue Is Nothing Then
            Dim l_UserNotificationGroup As Belnorex.Data.Objects.UserNotificationGroup = Session.GetObjectByKey(Of Belnorex.Data.Objects.UserNotificationGroup)(LookupEdit.EditValue)
            If Not l_UserNotificationGroup Is Nothing Then
                For Each objUser As Belnorex.Data.Objects.User In l_UserNotificationGroup.Users
                    AddRecipient(objUser.ToBelnorexEmailAddress(False))
                Next
            End If

            LookupEdit.EditValue = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Takes the ENS address when it is non-empty and otherwise falls back to EmailAddress. A row
    ''' with neither address is ignored and stays selected. The full name becomes the display name
    ''' only when it is non-empty.
    ''' </summary>
    Private Sub AddUser(LookupEdit As LookUpEdit)
        If Not LookupEdit.EditValue Is Nothing Then
            Dim l_ADUser As ViewRecord = TryCast(LookupEdit.EditValue, ViewRecord)
            If l_ADUser Is Nothing Then
                Exit Sub
            Else
                Dim l_EmailAddress As String = String.Empty
                If Not String.IsNullOrEmpty(CStr(l_ADUser(Objects.User.Fields.EmailAddressENS))) Then
                    l_EmailAddress = CStr(l_ADUser(Objects.User.Fields.EmailAddressENS))
                Else
                    l_EmailAddress = CStr(l_ADUser(Objects.User.Fields.EmailAddress))
                End If

                If Not String.IsNullOrEmpty(l_EmailAddress) Then
                    Dim l_DisplayName As String = String.Empty

                    l_DisplayName = CStr(l_ADUser(Objects.User.Fields.Fullname))

                    Dim l_Email As Communication.EmailAddress = Nothing

                    If String.IsNullOrEmpty(l_DisplayName) Then
                        l_Email = New Communication.EmailAddress(l_EmailAddress)
                    Else
                        l_Email = New Communication.EmailAddress(l_DisplayName, l_EmailAddress)
                    End If

                    AddRecipient(l_Email)

                    LookupEdit.EditValue = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Button index 1 on the user lookups triggers an add. The sender is passed on as the
    ''' LookUpEdit that AddUser expects.
    ''' </summary>
    Private Sub rluUser_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rluUser.ButtonClick, luAddUser.ButtonClick

        If e.Button.Index = 1 Then
            AddUser(sender)
        End If
    End Sub

    ''' <summary>
    ''' Button index 1 on the group lookups adds the whole selected group.
    ''' </summary>
    Private Sub rluDistribution_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rluDistribution.ButtonClick, luAddGroup.ButtonClick

        If e.Button.Index = 1 Then
            AddDistributionGroup(sender)
        End If

    End Sub

    ''' <summary>
    ''' Button index 0 on the email editors adds the typed address.
    ''' </summary>
    Private Sub rtxtEmail_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rtxtEmail.ButtonClick, ButtonEdit1.ButtonClick
        If e.Button.Index = 0 Then
            AddEmail(sender)
        End If
    End Sub

    ''' <summary>
    ''' Validates first, so the typed text is committed to EditValue before Enter reads it through
    ''' AddEmail.
    ''' </summary>
    Private Sub rtxtEmail_KeyUp(sender As Object, e As KeyEventArgs) Handles rtxtEmail.KeyDown, ButtonEdit1.KeyDown
        CType(sender, TextEdit).DoValidate()

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Return Then
            AddEmail(sender)
        End If
    End Sub

    ''' <summary>
    ''' Adds only when the popup is closed, so browsing rows inside the popup adds nothing. AddUser
    ''' then clears EditValue, which raises this event again with Nothing, and that call returns at
    ''' once.
    ''' </summary>
    Private Sub rluUser_EditValueChanged(sender As Object, e As EventArgs) Handles rluUser.EditValueChanged, luAddUser.EditValueChanged
        If Not CType(sender, LookUpEdit).IsPopupOpen Then AddUser(sender)
    End Sub

    ''' <summary>
    ''' Same popup rule as the user lookup. Clearing the value after a group add re-enters here with
    ''' Nothing and does nothing.
    ''' </summary>
    Private Sub rluDistribution_EditValueChanged(sender As Object, e As EventArgs) Handles rluDistribution.EditValueChanged, luAddGroup.EditValueChanged
        If Not CType(sender, LookUpEdit).IsPopupOpen Then AddDistributionGroup(sender)
    End Sub

    ''' <summary>
    ''' Enter adds the currently selected group.
    ''' </summary>
    Private Sub rluDistribution_KeyUp(sender As Object, e As KeyEventArgs) Handles rluDistribution.KeyDown, luAddGroup.KeyUp
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Return Then
            AddDistributionGroup(sender)
        End If
    End Sub

    ''' <summary>
    ''' Enter adds the currently selected user.
    ''' </summary>
    Private Sub rluUser_KeyUp(sender As Object, e As KeyEventArgs) Handles rluUser.KeyDown, luAddUser.KeyUp
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Return Then
            AddUser(sender)
        End If
    End Sub

    ''' <summary>
    ''' After the group admin dialog closes, reloads the distribution view so that added, renamed or
    ''' removed groups appear in the lookup.
    ''' </summary>
    Private Sub miDistributionManage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles miDistributionManage.ItemClick
        Using frmAdmin As New frmNoteNotifyUserGroupAdmin(Session)
            frmAdmin.ShowDialog()
            miDistributionEdit.EditValue = Nothing
            Dim l_View As XPView = TryCast(rluDistribution.DataSource, XPView)
            If Not l_View Is Nothing Then
                l_View.Reload()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Builds the user lookup's columns (name sorted ascending, dealer trading name, email) and
    ''' binds the view. It runs through UIThreadInvoke so the work stays on the UI thread even when
    ''' the caller is not.
    ''' </summary>
    Private Sub SetupUserLookup(users As XPView)
        Dim l_UserCount As Integer = users.Count
        Me.UIThreadInvoke(
            Sub()
                Dim l_Col0 As New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                l_Col0.FieldName = Objects.User.Fields.Fullname.PropertyName
                l_Col0.Caption = "Name"
                l_Col0.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                l_Col0.Width = 150
                Dim l_Col00 As New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                l_Col00.FieldName = "Dealer.TradingName"
                l_Col00.Width = 150
                Dim l_Col1 As New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                l_Col1.FieldName = Objects.User.Fields.EmailAddress.PropertyName
                l_Col1.Caption = "Email"
                l_Col1.Width = 400
                Me.luAddUser.Properties.PopupWidth = 600
                Me.luAddUser.Properties.Columns.Add(l_Col0)
                Me.luAddUser.Properties.Columns.Add(l_Col00)
                Me.luAddUser.Properties.Columns.Add(l_Col1)

                ' The rows come from the XPView, but the edit box shows DisplayName, which is not
                ' among the popup columns.
                Me.luAddUser.Properties.DataSource = users
                Me.luAddUser.Properties.DisplayMember = Objects.User.Fields.DisplayName.PropertyName

                ' Casts to the base repository types so that both the empty-state prompt and the
                ' null text read "<select user>".
                DirectCast(Me.luAddUser.Properties, RepositoryItemTextEdit).NullValuePrompt = "<select user>"
                DirectCast(Me.luAddUser.Properties, RepositoryItem).NullText = "<select user>"
            End Sub)
    End Sub

    ''' <summary>
    ''' The Delete key removes every selected recipient.
    ''' </summary>
    Private Sub lstRecipient_KeyDown(sender As Object, e As KeyEventArgs) Handles lstRecipient.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteSelectedRecipient()
        End If
    End Sub

    ''' <summary>
    ''' Copies the selection first and clears it before removing items. This keeps the removals from
    ''' changing the selection collection while it is being read.
    ''' </summary>
    Private Sub DeleteSelectedRecipient()
        Dim l_RecipientToRemove As New List(Of Belnorex.Communication.EmailAddress)

        For Each fieldToDelete As Communication.EmailAddress In lstRecipient.SelectedItems
            l_RecipientToRemove.Add(fieldToDelete)
        Next

        lstRecipient.UnSelectAll()

        For Each toRemove As Belnorex.Communication.EmailAddress In l_RecipientToRemove
            RecipientList.Remove(toRemove)
        Next

        l_RecipientToRemove.Clear()

        lstRecipient.Refresh()
    End Sub

    ''' <summary>
    ''' A right-click selects the item under the cursor so the context-menu remove acts on it.
    ''' IndexFromPoint is negative when no item is there, and then the selection is left unchanged.
    ''' </summary>
    Private Sub lstRecipient_MouseDown(sender As Object, e As MouseEventArgs) Handles lstRecipient.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim selectIndex As Integer

            selectIndex = lstRecipient.IndexFromPoint(New Point(e.X, e.Y))
            If selectIndex >= 0 Then
                lstRecipient.SetSelected(selectIndex, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Menu removal uses the same path as the Delete key.
    ''' </summary>
    Private Sub miRemove_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles miRemove.ItemClick
        DeleteSelectedRecipient()
    End Sub
End Class
