Imports Belnorex.Communication
Imports Belnorex.Data.Objects

Partial Class frmSQNotifyUser

    ''' <summary>
    ''' Sends a notification of a service qualification: the recipients, comment and urgency
    ''' given are filled in (each may be Nothing), and the user and group lookups load.
    ''' </summary>
    Public Sub New(qualification As VendorServiceQualification, recipients As IEnumerable(Of EmailAddress), comment As String, urgent As Boolean?)
        InitializeComponent()
        SQ = qualification
        If qualification?.ISession IsNot Nothing Then Session = qualification.ISession
        RecipientList = New List(Of EmailAddress)(If(recipients, Enumerable.Empty(Of EmailAddress)))
        lstRecipient.DataSource = RecipientList
        txtNote.EditValue = comment
        txtEmail.EditValue = qualification?.GetNotificationText(comment)
        chkPriority.Checked = urgent.GetValueOrDefault
        SetupLookupEditAsync(Of User)(luAddUser)
        SetupLookupEditAsync(Of User)(rluUser)
        SetupLookupEditAsync(Of UserNotificationGroup)(luAddGroup)
        SetupLookupEditAsync(Of UserNotificationGroup)(rluDistribution)
    End Sub

End Class
