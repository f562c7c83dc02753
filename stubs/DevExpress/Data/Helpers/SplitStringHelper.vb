' Stand-in for DevExpress.Data.Helpers.SplitStringHelper: splits PascalCase names into words for captions.
Imports System.Text

Namespace DevExpress.Data.Helpers

    Public NotInheritable Class SplitStringHelper

        Private Sub New()
        End Sub

        ''' <summary>"SalePersonID" becomes "Sale Person ID".</summary>
        Public Shared Function SplitPascalCaseString(value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Dim sb As New StringBuilder
            For i = 0 To value.Length - 1
                Dim c = value(i)
                If i > 0 AndAlso c <> " "c AndAlso value(i - 1) <> " "c Then
                    Dim prev = value(i - 1)
                    Dim nextLower = i + 1 < value.Length AndAlso Char.IsLower(value(i + 1))
                    If (Char.IsUpper(c) AndAlso (Char.IsLower(prev) OrElse Char.IsDigit(prev) OrElse (Char.IsUpper(prev) AndAlso nextLower))) OrElse
                       (Char.IsDigit(c) AndAlso Char.IsLetter(prev)) Then sb.Append(" "c)
                End If
                sb.Append(If(c = "_"c, " "c, c))
            Next
            Return sb.ToString()
        End Function

    End Class

End Namespace
