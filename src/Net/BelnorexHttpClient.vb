Imports System.Net.Http
Imports System.Threading

Namespace Net
    ''' <summary>Downloads one http(s) address to a local file, reporting progress as it goes.</summary>
    Public Class BelnorexHttpClient
        Implements IDisposable

        ''' <summary>
        ''' totalFileSize is Nothing when the server sends no Content-Length. progressPercentage is
        ''' Nothing then too, and also when the length is zero.
        ''' </summary>
        Public Delegate Sub ProgressChangedHandler(totalFileSize As Long?, totalBytesDownloaded As Long, progressPercentage As Double?)
        Public Event ProgressChanged As ProgressChangedHandler

        ''' <summary>
        ''' This instance owns the client, and Dispose releases it.
        ''' </summary>
        Private ReadOnly Client As New HttpClient()
        Private ReadOnly Url As String
        Private ReadOnly LocalFile As String
        Private ReadOnly Token As CancellationToken

        Public Sub New(url As String, localFile As String, token As CancellationToken)
            Me.Url = url
            Me.LocalFile = localFile
            Me.Token = token
        End Sub

        ''' <summary>
        ''' ResponseHeadersRead lets the body stream to the file in chunks of up to 81,920 bytes
        ''' instead of being buffered first. A non-success status throws before the file is created
        ''' or truncated, and Token cancels the request, the reads and the writes.
        ''' </summary>
        Public Async Function StartDownload() As Task
            Using response = Await Client.GetAsync(Url, HttpCompletionOption.ResponseHeadersRead, Token)
                response.EnsureSuccessStatusCode()
                Dim total = response.Content.Headers.ContentLength
                Using source = Await response.Content.ReadAsStreamAsync(), target = IO.File.Create(LocalFile)
                    Dim buffer(81919) As Byte
                    Dim done As Long = 0
                    Do
                        Dim n = Await source.ReadAsync(buffer, 0, buffer.Length, Token)
                        If n = 0 Then Exit Do
                        Await target.WriteAsync(buffer, 0, n, Token)
                        done += n
                        ' Raised after each chunk is written. With a Content-Length of 200000, a
                        ' first read of 81920 bytes reports 40.96%.
                        RaiseEvent ProgressChanged(total, done, If(total.HasValue AndAlso total.Value > 0, done * 100.0 / total.Value, CType(Nothing, Double?)))
                    Loop
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Client.Dispose()
        End Sub
    End Class
End Namespace
