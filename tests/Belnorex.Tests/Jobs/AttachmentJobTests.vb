Imports System.IO
Imports DevExpress.XtraGrid
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J58 and the attachments tab's refusal of an unsaved record, on the seed data.</summary>
Public Class AttachmentJobTests
    Inherits JobTestBase

    ''' <summary>Serves the data once on a local port, with or without its length, fetches it with the download window and returns the file it was saved to.</summary>
    Private Function FetchOverHttp(data As Byte(), withLength As Boolean) As String
        ' Random.Next excludes its upper bound, so the port lies in 20000–39999.
        Dim port = New Random().Next(20000, 40000)
        Using listener As New System.Net.HttpListener
            listener.Prefixes.Add($"http://127.0.0.1:{port}/")
            listener.Start()
            ' Serves exactly one request: the callback answers the first context and closes the
            ' response.
            listener.BeginGetContext(Sub(ar)
                                         Dim ctx = listener.EndGetContext(ar)
                                         ' Without a length the response is chunked, so the
                                         ' download has no Content-Length to go by.
                                         If withLength Then ctx.Response.ContentLength64 = data.Length Else ctx.Response.SendChunked = True
                                         ctx.Response.OutputStream.Write(data, 0, data.Length)
                                         ctx.Response.Close()
                                     End Sub, Nothing)
            Dim local = Path.Combine(Folder, "update.bin")
            ' ShowDialog returns when the download window closes, while the listener is still open
            ' inside this Using.
            Using dlg As New frmDownloadFile($"http://127.0.0.1:{port}/update.bin", local)
                Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            End Using
            ' The saved file must match the served bytes exactly.
            Assert.Equal(data, File.ReadAllBytes(local))
            Return local
        End Using
    End Function

    <Fact>
    Public Sub J58_TheDownloadWindowFetchesAnHttpFileAndCopiesAFile()
        RunSta(Sub()
                   ' A VB array bound is its upper index, so this array holds 300,001 bytes. The
                   ' fixed seed makes the data the same on each run.
                   Dim data = New Byte(300000) {}
                   Call New Random(2).NextBytes(data)
                   Dim local = FetchOverHttp(data, True)
                   Dim copy = Path.Combine(Folder, "copy.bin")
                   ' The same window, given a local path instead of a URL, copies the downloaded
                   ' file.
                   Using dlg As New frmDownloadFile(local, copy)
                       Assert.Equal(DialogResult.OK, dlg.ShowDialog())
                   End Using
                   Assert.Equal(data, File.ReadAllBytes(copy))
               End Sub)
    End Sub

    <Fact>
    Public Sub J58_AnHttpFileSentWithoutItsLengthIsFetched()
        RunSta(Sub()
                   Dim data = New Byte(300000) {}
                   Call New Random(4).NextBytes(data)
                   FetchOverHttp(data, False)
               End Sub)
    End Sub

    <Fact>
    Public Sub AnUnsavedRecordRefusesAttachments()
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), host As New Form
                       Dim grid As New BelnorexGridAttachment With {.Dock = DockStyle.Fill}
                       host.Controls.Add(grid)
                       host.Show()
                       ' A sale fresh from its constructor has never been saved, so the tab shows
                       ' its new-record label and hides the grid.
                       grid.DetailItem = New Sale(s)
                       Assert.True(FindControl(Of Control)(grid, "NewRecordLabel").Visible)
                       Assert.False(FindControl(Of GridControl)(grid, "gcAttachment").Visible)
                   End Using
               End Sub)
    End Sub

End Class
