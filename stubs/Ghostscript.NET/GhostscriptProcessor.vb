' Stands in for Ghostscript.NET's GhostscriptProcessor: runs /usr/bin/gs with the same arguments instead of loading the Ghostscript DLL.
Imports System.Diagnostics

Namespace Ghostscript.NET.Processor
    Public Class GhostscriptProcessor
        Public Shared GsPath As String = "/usr/bin/gs"
        Private fRunning As Integer

        ''' <summary>The library image is not loaded: Ghostscript runs as its own program.</summary>
        Public Sub New(library As Byte())
        End Sub

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return fRunning > 0
            End Get
        End Property

        ''' <summary>Runs gs with args (args(0) is the program name, as for the library) and blocks until it exits.</summary>
        Public Sub Process(args As String(), stdIO As GhostscriptStdIO)
            Dim psi As New ProcessStartInfo(GsPath) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            psi.Arguments = String.Join(" ", args.Skip(1).Select(Function(a) """" & a.Replace("""", "\""") & """"))
            Threading.Interlocked.Increment(fRunning)
            Try
                Using p As New Diagnostics.Process With {.StartInfo = psi}
                    AddHandler p.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then stdIO?.StdOut(e.Data & vbLf)
                    AddHandler p.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then stdIO?.StdError(e.Data & vbLf)
                    p.Start()
                    p.BeginOutputReadLine()
                    p.BeginErrorReadLine()
                    p.WaitForExit()
                    If p.ExitCode <> 0 Then Throw New InvalidOperationException($"Ghostscript exited with code {p.ExitCode}")
                End Using
            Finally
                Threading.Interlocked.Decrement(fRunning)
            End Try
        End Sub
    End Class
End Namespace
