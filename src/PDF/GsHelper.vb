' Compresses PDF files by running Ghostscript's pdfwrite device in-process on a background task.
' The native Ghostscript DLL matching the process bitness is read from the application folder once
' and wrapped in a single shared GhostscriptProcessor. Compress builds a command-line style
' argument list from its options. It then runs the processor under the shared lock and polls until
' the processor stops or a minute passes, so only one compression runs at a time.
' BelnorexGhostScriptIO forwards Ghostscript's standard output and error text to optional caller
' callbacks.
Imports System.Threading.Tasks
Imports Ghostscript.NET.Processor
Imports System.IO
Imports System.Threading

Namespace PDF
<CLSCompliant(False)>
Public Class GsHelper

    Private Shared fGsProcessor As GhostscriptProcessor
    Private Shared ReadOnly fGsLock As New Object

#Region "Public Methods"

    ''' <summary>
    ''' A 64-bit process gets gsdll64.dll and a 32-bit one gets gsdll32.dll, because the native
    ''' library must match the process bitness.
    ''' </summary>
    Public Shared ReadOnly Property GsDllPath As String
        Get
            Dim libName As String = "gsdll32.dll"
            If Environment.Is64BitProcess Then libName = "gsdll64.dll"
            Return Path.Combine(Application.StartupPath, libName)
        End Get
    End Property
    ''' <summary>
    ''' Only checks that the file exists; it does not load or validate the library.
    ''' </summary>
    Public Shared Function IsGsAvailable() As Boolean
        Return File.Exists(GsDllPath)
    End Function

#End Region

#Region "Ghostscript properties"

    ''' <summary>
    ''' Created lazily on first access under fGsLock, so concurrent callers share one instance. If
    ''' reading the DLL throws, the field stays Nothing and the next access tries again.
    ''' </summary>
    Public Shared ReadOnly Property GsProcessor As GhostscriptProcessor
        Get
            SyncLock fGsLock
                If fGsProcessor Is Nothing Then
                    fGsProcessor = New GhostscriptProcessor(File.ReadAllBytes(GsDllPath))
                End If
            End SyncLock
            Return fGsProcessor
        End Get
    End Property

    ''' <summary>
    ''' Each access goes through GsProcessor, so it creates the processor if none exists yet.
    ''' </summary>
    Public Shared ReadOnly Property IsStopped() As Boolean
        Get
            Return Not GsProcessor.IsRunning
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The Task result is True when Ghostscript stopped within the wait and False when it was still
    ''' running after about a minute. Exceptions from the processor surface through the Task.
    ''' </summary>
    Public Shared Function Compress(
                                    inputPath As String,
                                    outputPath As String,
                                    Quality As Integer,
                                    Optional Grayscale As Boolean = True,
                                    Optional Downsample As Boolean = False,
                                    Optional DPI As Integer = 144,
                                    Optional stdOutput As Action(Of String) = Nothing,
                                    Optional errorOutput As Action(Of String) = Nothing
                                   ) As Task(Of Boolean)
        Return Task.Run(Function()

                            ' Quality 0 maps to screen, 1 to ebook and 3 to printer. Any other
                            ' value, such as 2, keeps the ebook default.
                            Dim gsquality As String = "ebook"

                            If Quality = 0 Then
                                gsquality = "screen"
                            ElseIf Quality = 1 Then
                                gsquality = "ebook"
                            ElseIf Quality = 3 Then
                                gsquality = "printer"
                            End If

                            ' The first element fills the program-name position that Ghostscript
                            ' skips when it parses arguments, so the real options start with the
                            ' second element.
                            Dim arguments As New List(Of String) From {"giveitacrack", "-sDEVICE=pdfwrite", "-dCompatibilityLevel=1.4",
                                String.Format("-dPDFSETTINGS=/{0}", gsquality)}

                            ' These three options convert all colour content to gray.
                            If Grayscale Then
                                arguments.Add("-dProcessColorModel=/DeviceGray")
                                arguments.Add("-sColorConversionStrategy=Gray")
                                arguments.Add("-dPDFUseOldCMS=false")
                            End If

                            ' With the default DPI of 144, colour, gray and mono images are all
                            ' resampled to 144 dpi with bicubic filtering. A threshold of 1.0
                            ' means any image above that resolution is downsampled.
                            If Downsample Then
                                arguments.Add("-dDownsampleColorImages=true")
                                arguments.Add("-dColorImageResolution=" & DPI)
                                arguments.Add("-dColorImageDownsampleThreshold=1.0")
                                arguments.Add("-dColorImageDownsampleType=/Bicubic")

                                arguments.Add("-dDownsampleGrayImages=true")
                                arguments.Add("-dGrayImageResolution=" & DPI)
                                arguments.Add("-dGrayImageDownsampleThreshold=1.0")
                                arguments.Add("-dGrayImageDownsampleType=/Bicubic")

                                arguments.Add("-dDownsampleMonoImages=true")
                                arguments.Add("-dMonoImageResolution=" & DPI)
                                arguments.Add("-dMonoImageDownsampleThreshold=1.0")
                                arguments.Add("-dMonoImageDownsampleType=/Bicubic")
                            End If

                            ' These batch flags make Ghostscript exit after the last file without
                            ' pausing or prompting between pages.
                            arguments.Add("-dNOPAUSE")
                            arguments.Add("-dNOPROMPT")
                            arguments.Add("-dBATCH")
                            arguments.Add(String.Format("-sOutputFile={0}", outputPath))
                            ' The -f switch marks the following argument as the input file name.
                            arguments.Add("-f")
                            arguments.Add(inputPath)

                            ' Holding fGsLock for the whole run serializes compressions on the
                            ' shared processor. The nested GsProcessor and IsStopped accesses take
                            ' the same lock again, which Monitor allows on the thread that already
                            ' holds it.
                            SyncLock fGsLock
                                Dim waitUpTo As Date = Date.Now

                                GsProcessor.Process(arguments.ToArray, New BelnorexGhostScriptIO(stdOutput, errorOutput))

                                ' Polls every 500 ms. The one-minute deadline is counted from
                                ' before Process is called, so time spent inside Process counts
                                ' toward it.
                                Do Until IsStopped = True Or waitUpTo.AddMinutes(1) < Date.Now
                                    Thread.Sleep(500)
                                Loop

                                ' A processor still running after the deadline yields False, and
                                ' leaving the SyncLock releases the lock for the next caller.
                                If Not IsStopped Then
                                    Return False
                                End If
                            End SyncLock

                            Return True
                        End Function)
    End Function

#End Region
End Class
<CLSCompliant(False)>
Public Class BelnorexGhostScriptIO
    Inherits Ghostscript.NET.GhostscriptStdIO
    Private onStdOut As Action(Of String)

    Private onError As Action(Of String)

    ''' <summary>
    ''' Either callback may be Nothing, in which case that stream's text is dropped.
    ''' </summary>
    Public Sub New(Optional stdOutput As Action(Of String) = Nothing, Optional errorOutput As Action(Of String) = Nothing)
        ' These arguments tell the base class which streams to handle: input off, output and error
        ' on.
        MyBase.New(False, True, True)
        onStdOut = stdOutput
        onError = errorOutput
    End Sub

    Public Overrides Sub StdError(ByVal [error] As String)
        If onError IsNot Nothing Then
            onError.Invoke([error])
        End If
    End Sub

    Public Overrides Sub StdIn(ByRef input As String, ByVal count As Integer)
        Throw New NotImplementedException()
    End Sub

    Public Overrides Sub StdOut(ByVal output As String)
        If onStdOut IsNot Nothing Then
            onStdOut.Invoke(output)
        End If
    End Sub
End Class
End Namespace
