Imports System.IO
Imports System.Runtime.CompilerServices

Namespace Logging
    ''' <summary>
    ''' The program's log: one file a day in the Logs folder of the user's storage folder.
    ''' </summary>
    Public Module LogModule
        ''' <summary>
        ''' Serialises appends to the day's file across threads of this process. The line is built
        ''' before the lock, so the lock guards only the write.
        ''' </summary>
        Private ReadOnly fLock As New Object

        ''' <summary>
        ''' This is recomputed on every read, so a deleted Logs folder is recreated and a write
        ''' after midnight goes to the new day's file, named from today's date as yyyyMMdd.
        ''' </summary>
        Public ReadOnly Property LogFilePath As String
            Get
                Dim p = Path.Combine(Paths.GetBaseStoragePath(), "Logs")
                Directory.CreateDirectory(p)
                Return Path.Combine(p, $"bms-{Date.Today:yyyyMMdd}.log")
            End Get
        End Property

        ''' <summary>
        ''' Each line holds a millisecond timestamp, the level left-aligned in five columns and the
        ''' message. [member file:line] follows when a member is given, and (N ms) when msElapsed is
        ''' not Double.MinValue, the sentinel for no timing; 12.6 prints as (13ms).
        ''' </summary>
        Public Sub xWrite(level As String, message As String, memberName As String, file As String, lineNumber As Integer, msElapsed As Double)
            Dim line = $"{Date.Now:yyyy-MM-dd HH:mm:ss.fff} {level,-5} {message}"
            ' Backslashes become slashes so that Path.GetFileName strips the folders on Unix too,
            ' where only '/' separates them. An empty file leaves out the file:line part.
            If Not String.IsNullOrEmpty(memberName) Then line &= $" [{memberName}{If(String.IsNullOrEmpty(file), "", $" {Path.GetFileName(file.Replace("\"c, "/"c))}:{lineNumber}")}]"
            If msElapsed <> Double.MinValue Then line &= $" ({msElapsed:0}ms)"
            ' Only an IOException, such as a locked file, is caught. The line then goes to debug
            ' output and never reaches the file.
            Try
                SyncLock fLock
                    IO.File.AppendAllText(LogFilePath, line & Environment.NewLine)
                End SyncLock
            Catch ex As IOException
                Debug.WriteLine(line)
            End Try
        End Sub

        Public Sub xInfo(message As String, <CallerMemberName> Optional memberName As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional lineNumber As Integer = 0, Optional msElapsed As Double = Double.MinValue, Optional msTotal As Double = Double.MinValue)
            xWrite("INFO", message, memberName, file, lineNumber, msElapsed)
        End Sub

        ''' <summary>Logs the message with the time since <paramref name="start"/>.</summary>
        Public Sub xInfo(message As String, start As Date, <CallerMemberName> Optional memberName As String = "")
            xWrite("INFO", message, memberName, "", 0, Date.Now.Subtract(start).TotalMilliseconds)
        End Sub

        Public Sub xWarning(message As String, <CallerMemberName> Optional memberName As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional lineNumber As Integer = 0)
            xWrite("WARN", message, memberName, file, lineNumber, Double.MinValue)
        End Sub

        Public Sub xError(message As String, <CallerMemberName> Optional memberName As String = "", <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional lineNumber As Integer = 0, Optional msElapsed As Double = Double.MinValue, Optional msTotal As Double = Double.MinValue)
            xWrite("ERROR", message, memberName, file, lineNumber, msElapsed)
        End Sub

    End Module
End Namespace
