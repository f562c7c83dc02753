Imports System.Runtime.CompilerServices
Imports Belnorex.Extensions

Namespace Logging
    ''' <summary>
    ''' Records an unexpected error in the log with where it happened and the full exception chain.
    ''' </summary>
    Public Class BmsErrorReport

        Public Shared Sub Report(ex As Exception, Optional message As String = "", <CallerMemberName> Optional memberName As String = "", <CallerLineNumber> Optional lineNumber As Integer = 0, <CallerFilePath> Optional file As String = "")
            If ex Is Nothing Then Return
            Dim text = If(String.IsNullOrEmpty(message), "", message & ": ") & ex.ToFullMessage() & Environment.NewLine & ex.StackTrace
            xError(text, memberName, file, lineNumber)
        End Sub

    End Class
End Namespace
