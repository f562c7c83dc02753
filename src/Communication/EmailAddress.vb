Imports System.Net.Mail

Namespace Communication
    ''' <summary>An e-mail recipient: an address with an optional display name.</summary>
    Public Class EmailAddress
        Public Sub New(emailAddress As String)
            Me.New(String.Empty, emailAddress)
        End Sub

        Public Sub New(displayName As String, emailAddress As String)
            ' Nothing becomes an empty string, so later code needs no null checks. The address is
            ' trimmed of surrounding spaces.
            Me.DisplayName = If(displayName, String.Empty)
            Me.EmailAddress = If(emailAddress, String.Empty).Trim()
        End Sub

        Public Property DisplayName As String
        Public Property EmailAddress As String

        Public ReadOnly Property IsValidEmail As Boolean
            Get
                Try
                    Return New MailAddress(EmailAddress).Address = EmailAddress AndAlso EmailAddress.Contains(".")
                Catch ex As FormatException
                    Return False
                End Try
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(DisplayName), EmailAddress, $"{DisplayName} <{EmailAddress}>")
        End Function
    End Class
End Namespace
