Imports System.Text.RegularExpressions

Namespace Validation
    Public Module ValidationModule
        Private ReadOnly fEmail As New Regex("^[^@\s;,]+@[^@\s;,]+\.[^@\s;,.]+$", RegexOptions.IgnoreCase)

        ''' <summary>True for one plain address (name@domain.tld); empty text and lists are not valid.</summary>
        Public Function IsValidEmail(email As String) As Boolean
            Return Not String.IsNullOrWhiteSpace(email) AndAlso fEmail.IsMatch(email.Trim())
        End Function
    End Module
End Namespace
