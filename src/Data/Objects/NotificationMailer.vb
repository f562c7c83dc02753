Imports System.IO
Imports System.Net.Mail

Namespace Data.Objects
    ''' <summary>Sends notification mail through the pickup folder the settings name.</summary>
    Friend Module NotificationMailer
        ''' <summary>
        ''' Builds one HTML message addressed to all recipients together and writes it into the
        ''' pickup folder. No server is contacted here, so delivery depends on whatever reads that
        ''' folder.
        ''' </summary>
        Sub Send(session As IBelnorexSession, recipients As List(Of Communication.EmailAddress), subject As String, htmlBody As String, urgent As Boolean, attachments As IEnumerable(Of String))
            ' A null or empty list fails before any folder or message is touched.
            If recipients Is Nothing OrElse recipients.Count = 0 Then Throw New InvalidOperationException("There are no recipients")
            Dim setting = session.GetSetting()
            Dim sender = session.GetCurrentUser()
            Dim folder = setting.MailFolder
            ' Creates the folder if it is absent and does nothing if it exists, so the pickup
            ' write below does not fail for a missing directory.
            Directory.CreateDirectory(folder)
            Using msg As New MailMessage()
                ' Falls back to the settings address when there is no current user or the user has
                ' no address. In that case the display name may be Nothing.
                msg.From = New MailAddress(If(String.IsNullOrEmpty(sender?.EmailAddress), setting.MailFromAddress, sender.EmailAddress), sender?.Fullname)
                For Each r In recipients
                    msg.To.Add(New MailAddress(r.EmailAddress))
                Next
                msg.Subject = subject
                msg.Body = htmlBody
                msg.IsBodyHtml = True
                msg.Priority = If(urgent, MailPriority.High, MailPriority.Normal)
                If attachments IsNot Nothing Then
                    For Each f In attachments
                        ' Each attachment opens the file at the given path. Disposing the message
                        ' at the end of the Using releases those files.
                        msg.Attachments.Add(New System.Net.Mail.Attachment(f))
                    Next
                End If
                ' Pickup-directory delivery writes the message as a file into folder instead of
                ' sending it over the network.
                Using client As New SmtpClient() With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = folder}
                    client.Send(msg)
                End Using
            End Using
        End Sub
    End Module
End Namespace
