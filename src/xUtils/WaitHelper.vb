' Shows the wait cursor while any instance is alive, counting nested instances so the default
' cursor returns only when the last one is disposed.
Namespace xUtils
Public Class WaitHelper
    Implements IDisposable
    Public Shared WaitCount As Integer = 0
    Public Sub New()
        Cursor.Current = Cursors.WaitCursor
        WaitCount += 1
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        WaitCount -= 1
        If WaitCount = 0 Then
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
End Namespace
