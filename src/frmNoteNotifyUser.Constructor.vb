Imports Belnorex.Communication
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Partial Class frmNoteNotifyUser

    ''' <summary>
    ''' Sends a notification of a note: the recipients, comment and urgency given are filled in
    ''' (each may be Nothing), and the users and distribution groups load for picking more.
    ''' </summary>
    Public Sub New(note As Note, recipients As IEnumerable(Of EmailAddress), comment As String, urgent As Boolean?)
        InitializeComponent()
        Me.note = note
        If note?.ISession IsNot Nothing Then Session = note.ISession
        RecipientList = New List(Of EmailAddress)(If(recipients, Enumerable.Empty(Of EmailAddress)))
        lstRecipient.DataSource = RecipientList
        txtNote.EditValue = comment
        txtEmail.EditValue = note?.GetNotificationText(comment)
        chkPriority.Checked = urgent.GetValueOrDefault
        SetupLookupEditAsync(Of UserNotificationGroup)(luAddGroup)
        SetupLookupEditAsync(Of UserNotificationGroup)(rluDistribution)
        Dim s = Session
        ' The view holds what the user lookup shows and AddUser reads.
        Dim users = s.GetView(Of User)(Nothing, False, False, True)
        For Each field In {User.Fields.Fullname, User.Fields.DisplayName, User.Fields.Dealer.TradingName, User.Fields.EmailAddress, User.Fields.EmailAddressENS}
            users.AddProperty(field)
        Next
        Task.Run(Sub() SetupUserLookup(users)).DoNotAwait()
    End Sub

End Class
