Imports System.IO
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J55/J56 rules on the seed: the size limit, deleting a stored file, and a record type without attachments.</summary>
Public Class AttachmentRulesTests
    Inherits DataTestBase

    ''' <summary>
    ''' File server rooted in the files folder under the test folder; the helpers below write to it
    ''' and query it.
    ''' </summary>
    Private ReadOnly Server As BmsClientIo
    Private ReadOnly Handler As New FormHandler

    ''' <summary>
    ''' Signs in again as admin after the base class's sign-in. It then connects communication and
    ''' registers the file server and form handler that the dialogs use.
    ''' </summary>
    Public Sub New()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        Server = New BmsClientIo(Path.Combine(Folder, "files"))
        CommunicationModule.FileServer = Server
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    <Fact>
    Public Sub AFileOverTheSizeLimitIsNotUploaded()
        Dim shown As String = Nothing
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), host As New Form
                       host.Show()
                       ' Sale 73's attachments. The seed gives it one, and the collection must
                       ' still hold only that one after the refused upload.
                       Dim col As New XPCollection(Of Attachment)(s, Attachment.Fields.LinkType = AttachmentType.Sale And Attachment.Fields.LinkID = 73)
                       ' The callbacks nest. The upload dialog's callback registers the
                       ' message-box callback before pressing Save; that callback answers the
                       ' warning, keeps its text and closes the dialog.
                       WhenShown(Of frmUploadAttachment)(Sub(dlg)
                                                             FindControl(Of BaseEdit)(dlg, "txtTitle").EditValue = "Drone survey"
                                                             WhenShown(Of XtraMessageBoxForm)(Sub(m)
                                                                                                  shown = m.Message.Text
                                                                                                  m.DialogResult = DialogResult.OK
                                                                                                  ' BeginInvoke lets the dialog close after the
                                                                                                  ' message box has returned, rather than from inside
                                                                                                  ' it.
                                                                                                  dlg.BeginInvoke(Sub() dlg.Close())
                                                                                              End Sub)
                                                             FindControl(Of SimpleButton)(dlg, "btnSave").PerformClick()
                                                         End Sub)
                       ' The seed's setting allows 10 MB.
                       Using d As New frmUploadAttachment(Server, col, AttachmentType.Sale, 73, New MemoryStream(New Byte(10 * 1024 * 1024) {}), "survey.mp4", host)
                           ' The stream holds New Byte(10 * 1024 * 1024), which is 10,485,761
                           ' bytes: one more than 10 MB, the smallest size over the limit.
                           d.ShowDialog(host)
                       End Using
                       Assert.Single(col)
                   End Using
               End Sub)
        ' The message's wording is checked exactly, and no folder for the sale was made on the
        ' file server.
        Assert.Equal("File is larger than 10mb, please reduce the file size before continuing", shown)
        Assert.False(Directory.Exists(Path.Combine(Folder, "files", "Sale", "73")))
    End Sub

    ''' <summary>Attachment 123's file info, its file stored on the file server.</summary>
    Private Function StoreAttachment123() As AttachmentFileInfo
        Dim info As AttachmentFileInfo
        Using s = DataModule.CreateSession()
            ' The file info is taken in a short session; its relative path is where the server
            ' stores the file.
            info = s.GetObjectByKey(Of Attachment)(123).ToFileInfo
        End Using
        ' Writes 100 zero bytes from offset 0 with a total length of 100, so the whole file exists
        ' on the server.
        Server.WriteBlock(info.GetRelativePath, 0, New Byte(99) {}, 100)
        Return info
    End Function

    ''' <summary>Deletes the first row of sale 73's attachments through the row menu's Delete item, answering Yes.</summary>
    Private Shared Sub DeleteSale73FirstAttachment()
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), host As New Form
                       Dim grid As New BelnorexGridAttachment With {.Dock = DockStyle.Fill}
                       host.Controls.Add(grid)
                       host.Show()
                       grid.DetailItem = s.GetObjectByKey(Of Sale)(73)
                       WhenShown(Of XtraMessageBoxForm)(Sub(m) m.DialogResult = DialogResult.Yes)
                       ' The row menu's Delete item, as the grid's context menu offers it for the row.
                       Dim item As New DevExpress.Utils.Menu.DXMenuItem("Delete") With {.Tag = 0}
                       ' Calls the grid's non-public menu handler directly with the item, as a
                       ' click on the menu would; the Yes answer registered above confirms the
                       ' delete.
                       Invoke(grid, "DeleteRow_ItemClick", item, EventArgs.Empty)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletingAnOpenedAttachmentRemovesItsStoredFileAndTheRecord()
        Dim info = StoreAttachment123()
        ' Opened before on this machine: its copy is in the local cache.
        Dim local = Paths.DataPathsModule.GetLocalFilePath(info)
        ' Puts a 100-byte file where the local cache looks for this attachment.
        File.WriteAllBytes(local, New Byte(99) {})
        DeleteSale73FirstAttachment()
        ' Deleting removes the cached copy, the server's file and the record itself; once the file
        ' is gone, asking the server for its size throws FileNotFoundException.
        Assert.False(File.Exists(local))
        Assert.Throws(Of FileNotFoundException)(Function() Server.GetFileSize(info.GetRelativePath))
        Using s = DataModule.CreateSession()
            Assert.Null(s.GetObjectByKey(Of Attachment)(123))
        End Using
    End Sub

    <Fact>
    Public Sub DeletingAnAttachmentNeverOpenedHereRemovesItsStoredFile()
        Dim info = StoreAttachment123()
        ' Here no cached copy exists, yet the server's file is still removed.
        Assert.False(File.Exists(Paths.DataPathsModule.GetLocalFilePath(info)))
        DeleteSale73FirstAttachment()
        Assert.Throws(Of FileNotFoundException)(Function() Server.GetFileSize(info.GetRelativePath))
    End Sub

    <Fact>
    Public Sub AClientsAttachmentsTabSaysClientsDoNotTakeAttachments()
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), host As New Form
                       Dim grid As New BelnorexGridAttachment With {.Dock = DockStyle.Fill}
                       host.Controls.Add(grid)
                       host.Show()
                       ' For the seed's client 42, the tab shows its not-supported label instead
                       ' of the grid.
                       grid.DetailItem = s.GetObjectByKey(Of Entity)(42)
                       Assert.True(FindControl(Of Control)(grid, "NotSupportedLabel").Visible)
                       Assert.False(FindControl(Of GridControl)(grid, "gcAttachment").Visible)
                   End Using
               End Sub)
    End Sub

End Class
