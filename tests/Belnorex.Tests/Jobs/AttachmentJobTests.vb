Imports System.IO
Imports DevExpress.XtraGrid
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J58 and the attachments tab's refusal of an unsaved record, on the seed data.</summary>
Public Class AttachmentJobTests
    Inherits JobTestBase

    <Fact>
    Public Sub J58_TheDownloadWindowFetchesAnHttpFileAndCopiesAFile()
        RunSta(Sub()
                   Dim data = New Byte(300000) {}
                   Call New Random(2).NextBytes(data)
                   Dim port = New Random().Next(20000, 40000)
                   Using listener As New System.Net.HttpListener
                       listener.Prefixes.Add($"http://127.0.0.1:{port}/")
                       listener.Start()
                       listener.BeginGetContext(Sub(ar)
                                                    Dim ctx = listener.EndGetContext(ar)
                                                    ctx.Response.ContentLength64 = data.Length
                                                    ctx.Response.OutputStream.Write(data, 0, data.Length)
                                                    ctx.Response.Close()
                                                End Sub, Nothing)
                       Dim local = Path.Combine(Folder, "update.bin")
                       Using dlg As New frmDownloadFile($"http://127.0.0.1:{port}/update.bin", local)
                           Assert.Equal(DialogResult.OK, dlg.ShowDialog())
                       End Using
                       Assert.Equal(data, File.ReadAllBytes(local))
                       Dim copy = Path.Combine(Folder, "copy.bin")
                       Using dlg As New frmDownloadFile(local, copy)
                           Assert.Equal(DialogResult.OK, dlg.ShowDialog())
                       End Using
                       Assert.Equal(data, File.ReadAllBytes(copy))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J58_AnHttpFileSentWithoutItsLengthIsFetched()
        RunSta(Sub()
                   Dim data = New Byte(300000) {}
                   Call New Random(4).NextBytes(data)
                   Dim port = New Random().Next(20000, 40000)
                   Using listener As New System.Net.HttpListener
                       listener.Prefixes.Add($"http://127.0.0.1:{port}/")
                       listener.Start()
                       listener.BeginGetContext(Sub(ar)
                                                    Dim ctx = listener.EndGetContext(ar)
                                                    ctx.Response.SendChunked = True
                                                    ctx.Response.OutputStream.Write(data, 0, data.Length)
                                                    ctx.Response.Close()
                                                End Sub, Nothing)
                       Dim local = Path.Combine(Folder, "update.bin")
                       Using dlg As New frmDownloadFile($"http://127.0.0.1:{port}/update.bin", local)
                           Assert.Equal(DialogResult.OK, dlg.ShowDialog())
                       End Using
                       Assert.Equal(data, File.ReadAllBytes(local))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub AnUnsavedRecordRefusesAttachments()
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), host As New Form
                       Dim grid As New BelnorexGridAttachment With {.Dock = DockStyle.Fill}
                       host.Controls.Add(grid)
                       host.Show()
                       grid.DetailItem = New Sale(s)
                       Assert.True(FindControl(Of Control)(grid, "NewRecordLabel").Visible)
                       Assert.False(FindControl(Of GridControl)(grid, "gcAttachment").Visible)
                   End Using
               End Sub)
    End Sub

End Class
