Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Data.Objects

Namespace xUi
    Partial Public Class BaseDetailForm

        ' The application-server calls for the users awaiting this record, and the unlock on close.
        ' They run on pool threads and read only DetailItemType and GetId.

        Private Function GetAwaitingUsers(item As BaseObject) As AwaitingUsersResult
            If item Is Nothing OrElse item.IsNew OrElse CommunicationModule.CurrentBmsClient Is Nothing Then Return New AwaitingUsersResult
            Return CommunicationModule.CurrentBmsClient.GetAwaitingUsers(DetailItemType(), GetId())
        End Function

        ''' <summary>Adds the current user to those awaiting the record, with a note for whoever has it open.</summary>
        Private Function SetAwaitingUser(item As BaseObject, note As String) As AwaitingUsersResult
            If item Is Nothing OrElse item.IsNew OrElse CommunicationModule.CurrentBmsClient Is Nothing Then Return New AwaitingUsersResult
            Return CommunicationModule.CurrentBmsClient.SetAwaitingUser(DetailItemType(), GetId(), If(note, String.Empty))
        End Function

        ''' <summary>Removes the current user (every user when allUsers) from those awaiting the record.</summary>
        Private Function ClearAwaitingUser(item As BaseObject, allUsers As Boolean) As AwaitingUsersResult
            If item Is Nothing OrElse item.IsNew OrElse CommunicationModule.CurrentBmsClient Is Nothing Then Return New AwaitingUsersResult
            Return CommunicationModule.CurrentBmsClient.ClearAwaitingUser(DetailItemType(), GetId(), allUsers)
        End Function

        Private Sub AddAwaitingUsersToStatusBar()
            AwaitingUsers = GetAwaitingUsers(DetailItem)
        End Sub

        Private Sub SignalAwaitingStart()
            AwaitingUsers = SetAwaitingUser(DetailItem, String.Empty)
        End Sub

        Private Sub SignalAwaitingFinish()
            AwaitingUsers = ClearAwaitingUser(DetailItem, False)
        End Sub

        Private Shared Sub UnLockRecord(type As Type, id As Object)
            CommunicationModule.CurrentBmsClient?.SetObjectLock(type, id, False, 0)
        End Sub
    End Class
End Namespace
