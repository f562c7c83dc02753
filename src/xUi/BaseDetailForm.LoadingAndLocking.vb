' Loads the form's detail object once the form is shown, then keeps the record's lock and awaiting
' status up to date while it stays open. The Shown handler calls LoadDetailItem, which binds
' controls before assigning DetailItem. That object is reused when already available, or loaded on
' a background task. UpdateRecordStatus throttles LockObject through LastLockCheck, refreshes
' awaiting users, and turns the form read-only after an idle timeout. IsCheckingLockStatus stops
' LockObject from overlapping itself, and the awaiting button keeps its on/off state in its Tag.
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Utils
Imports DevExpress.Xpo
Imports DevExpress.XtraCharts.Localization
Imports DevExpress.XtraLayout
Imports DevExpress.XtraPivotGrid.Localization
Imports Belnorex.Communication
Imports Belnorex.Communication.CommonMessages
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi

Namespace xUi
Partial Public Class BaseDetailForm
    Inherits BaseForm
    Implements IDetailForm

#Region "Locking"

    Private Async Sub BaseDetailUIForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Skipping the load in the designer keeps the designer from trying to fetch a record.
        If Me.DesignMode Then Exit Sub
        Await LoadDetailItem()
    End Sub

    ''' <summary>
    ''' actually loads the object into the data source once the control data sources are bound.  basedetailform_Shown waits to run until the form actually loads so that the form opens visibly for subscribing user immediatly
    ''' </summary>
    Private Async Function LoadDetailItem() As Task
        Dim starttime As DateTime
        Me.ShowBusyOverlay(False)
        LastTouched = Date.Now
        Try
            starttime = Date.Now
            xInfo($"{Date.Now.ToString("HH:mm:ss")} - BaseDetailForm_Shown - Loading Object... ", NameOf(LoadDetailItem))
            ' Bindings are created first so that the controls pick up the object as soon as
            ' DetailItem is assigned.
            BindControls()

            ' There are three sources: a nested form reuses fDetailItem, a DetailKey that is
            ' already a BaseObject is used directly, and anything else goes through LoadObject.
            If Me.IsNestedForm Then
                DetailItem = fDetailItem
                LoadingRecord = False
            ElseIf DetailKey IsNot Nothing AndAlso TypeOf DetailKey Is BaseObject Then
                DetailItem = CType(DetailKey, BaseObject)
                LoadingRecord = False
            Else
                LoadingRecord = True
                ' LoadObject runs on the thread pool so the UI stays responsive. LoadingRecord is
                ' True only for this wait and is reset in every branch and in the Catch.
                DetailItem = Await Task.Run(Function() LoadObject())
                LoadingRecord = False
            End If

            xInfo($"{Date.Now.ToString("HH:mm:ss")} - BaseDetailForm_Shown - Loaded object in {Date.Now.Subtract(starttime).TotalSeconds.ToString("n3")}s",
                  NameOf(LoadDetailItem))

            If LayoutControl IsNot Nothing AndAlso LayoutControlTabGroup IsNot Nothing Then
                LayoutControlTabGroup.SelectedTabPageIndex = 0
            End If

        Catch ex As Exception
            LoadingRecord = False
            ' On failure the error is shown and the form stays open without a loaded item. Finally
            ' still removes the overlay.
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, "Could not load the record", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.HideBusyOverlay()
        End Try
    End Function

    ''' <summary>
    ''' Checks if the record is locked/awaiting and updates the display on the screen to reflect the result
    ''' </summary>
    Public Async Function UpdateRecordStatus(Optional Force As Boolean = False) As Task
        ' An unlocked form re-checks more often. For example, if the last check was 3 minutes ago,
        ' an unlocked form checks again, but a locked form waits until more than 4 minutes have
        ' passed.
        Dim CheckLockIntervalMinutes As Integer = 2

        If Me.IsLocked Then
            CheckLockIntervalMinutes = 4
        End If

        If Force Or (DateTime.Now.Subtract(LastLockCheck).TotalMinutes > CheckLockIntervalMinutes) Then
            Await LockObject()
        End If

        Await UpdateAwaitingUsers()

        If Me.IsLocked Then LastTouched = DateTime.Now

        ' The timeout applies only to editable forms. The form saves, calls SetObjectLock with
        ' False and becomes read-only. Setting fDetailFormReadOnly means this block does not run
        ' again.
        If Me.IdleTime > CurrentFileInactivityClosureTime And Not fDetailFormReadOnly Then
            Me.Save()
            CommunicationModule.CurrentBmsClient.SetObjectLock(Me.DetailItemType(), Me.GetId(), False, 0)
            fDetailFormReadOnly = True
            LockAllControls(True)
        End If
        UpdateStatusPanels()
    End Function

    Protected Async Function UpdateAwaitingUsers() As Task
        ' The awaiting-user lookup runs on a background task.
        Await Task.Run(AddressOf AddAwaitingUsersToStatusBar)
    End Function

    Private Async Sub baseBtnUnlock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles baseBtnUnlock.Click
        Me.ShowBusyOverlay(False)

        Await UpdateRecordStatus(True)

        Me.HideBusyOverlay()
    End Sub

#End Region

    Private Async Sub btnAwaiting_Click(sender As Object, e As EventArgs) Handles basebtnAwaiting.Click
        basepanelReadOnly.ShowBusyOverlay(True)
        ' A Tag of Nothing counts as "not awaiting", so the first click starts the notice and the
        ' next click clears it.
        If basebtnAwaiting.Tag Is Nothing Or Not CBool(basebtnAwaiting.Tag) Then
            basebtnAwaiting.Tag = True
            Await Task.Run(AddressOf SignalAwaitingStart)
            basebtnAwaiting.Text = "Clear Awaiting Notice"
            basebtnAwaiting.ImageOptions.SvgImage = Images.ReminderSvg.AddOverlay(OverlayTypeEnum.Remove, ContentAlignment.BottomRight, 0.55)
        Else
            basebtnAwaiting.Tag = False
            Await Task.Run(AddressOf SignalAwaitingFinish)
            basebtnAwaiting.Text = "Set Awaiting Notice"
            basebtnAwaiting.ImageOptions.SvgImage = Images.ReminderSvg
        End If
        UpdateStatusPanels()
        basepanelReadOnly.HideBusyOverlay()
    End Sub

#Region "Locking"

    ''' <summary>
    ''' Attempts to acquire a lock for the objects of the specified type with the specified key, if and only if the form is not readonly.
    ''' </summary>
    Protected Async Function LockObject() As Task Implements IDetailForm.LockObject

        ' New records are skipped. The flag check returns early while another check is still
        ' running.
        If DetailItem.IsNew OrElse IsCheckingLockStatus Then Return

        Try
            IsCheckingLockStatus = True
            ' The time is stamped before the server call, so the throttle counts from this attempt
            ' even if the call fails.
            LastLockCheck = DateTime.Now

            'get the user object that currently locks the object in this form, if any
            Dim currentlockingUser As User = Nothing
            Dim myuser As User = DetailItem.LockedBy
            Dim lockResult As Services.LockObjectResult = Nothing

            Await Task.Run(Sub()
                               ' Read-only forms only ask who holds the lock, while editable forms
                               ' try to take it.
                               If Me.DetailFormReadOnly Then
                                   lockResult = CommunicationModule.CurrentBmsClient.IsObjectLocked(DetailItemType(), Me.GetId, 0)
                               Else
                                   lockResult = CommunicationModule.CurrentBmsClient.SetObjectLock(DetailItemType(), Me.GetId, True, 0)
                               End If

                               If lockResult.LockedByUserId > 0 Then

                                   ' The existing LockedBy user is reused when the IDs match, so
                                   ' the Session is queried only for a different user. A missing
                                   ' LockedBy is treated as ID 0.
                                   If If(myuser?.ID, 0) <> lockResult.LockedByUserId Then
                                       currentlockingUser = Session.GetObjectByKey(Of Belnorex.Data.Objects.User)(lockResult.LockedByUserId)
                                   Else
                                       currentlockingUser = myuser
                                   End If

                               End If
                           End Sub)

            ' When no user holds the lock, both the user and the lock time are passed as Nothing.
            Me.DetailItem?.UpdateLockFromDb(currentlockingUser, If(currentlockingUser Is Nothing, Nothing, lockResult.LockedOn))
        Catch ex As Exception
            'dont crash if either party is deleted, this is a race condition though, so possible in a multiuser environment
        Finally
            ' Clearing the flag in Finally lets later checks run even after an exception.
            IsCheckingLockStatus = False
        End Try

    End Function

#End Region

End Class
End Namespace
