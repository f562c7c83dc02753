' Stands in for Ghostscript.NET's GhostscriptStdIO: receives the standard output and error of a Ghostscript run.
Namespace Ghostscript.NET
    Public MustInherit Class GhostscriptStdIO
        Public Sub New(handleStdIn As Boolean, handleStdOut As Boolean, handleStdErr As Boolean)
        End Sub
        Public MustOverride Sub StdIn(ByRef input As String, count As Integer)
        Public MustOverride Sub StdOut(output As String)
        Public MustOverride Sub StdError([error] As String)
    End Class
End Namespace
