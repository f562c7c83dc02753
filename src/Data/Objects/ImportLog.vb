Imports System.ComponentModel

Namespace Data.Objects
    ''' <summary>The log of one thread of an import run: its title, progress, status and messages.</summary>
    Public Class ImportLog
        Public Sub New(thread As Integer, title As String, isMain As Boolean, parent As ImportLog)
            Me.Thread = thread
            Me.Title = title
            Me.IsMain = isMain
            Me.Parent = parent
        End Sub

        Public ReadOnly Property Thread As Integer
        Public ReadOnly Property Title As String
        Public ReadOnly Property IsMain As Boolean
        Public ReadOnly Property Parent As ImportLog
        Public Property Progress As Integer
        Public Property Status As String
        Public ReadOnly Property Messages As New BindingList(Of String)

        ''' <summary>Adds a time-stamped message; asStatus also makes it the log's status.</summary>
        Public Sub AddMessage(message As String, Optional asStatus As Boolean = False)
            Messages.Add($"{Date.Now:HH:mm:ss} {message}")
            If asStatus Then Status = message
            Parent?.AddMessage($"[{Title}] {message}")
        End Sub
    End Class
End Namespace
