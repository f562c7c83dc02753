Imports System.IO
Imports System.Reflection
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects

''' <summary>J56/J57: the upload dialog as the attachments grid opens it for sale 73 (a dropped file), and its refusals.</summary>
Public Class UploadTests
    Inherits DataTestBase

    ''' <summary>
    ''' The file server is rooted in the test folder's "files" directory and shared with
    ''' CommunicationModule, so the dialog writes to it and assertions read from it.
    ''' </summary>
    Private ReadOnly Server As BmsClientIo

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each one signs in, connects and gets a fresh
    ''' file server.
    ''' </summary>
    Public Sub New()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        Server = New BmsClientIo(Path.Combine(Folder, "files"))
        CommunicationModule.FileServer = Server
    End Sub

    ''' <summary>Drops data named name on the dialog, sets the title (and what prepare sets), saves; returns the sale's attachments afterwards and the message shown, if any.</summary>
    Private Function Upload(name As String, data As Byte(), title As String, Optional prepare As Action(Of frmUploadAttachment) = Nothing, Optional ByRef message As String = Nothing) As List(Of Attachment)
        ' Results are kept in locals because a ByRef parameter cannot be used inside a lambda;
        ' message is copied out after RunSta returns.
        Dim shown As String = Nothing, result As List(Of Attachment) = Nothing
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), host As New Form
                       host.Show()
                       ' Sale 73 has one seeded attachment, so a count above 1 shows the upload
                       ' was added.
                       Dim col As New XPCollection(Of Attachment)(s, Attachment.Fields.LinkType = AttachmentType.Sale And Attachment.Fields.LinkID = 73)
                       ' The handler runs when the dialog shows and sets the title and any extra
                       ' options before pressing Save.
                       WhenShown(Of frmUploadAttachment)(Sub(dlg)
                                                             FindControl(Of BaseEdit)(dlg, "txtTitle").EditValue = title
                                                             prepare?.Invoke(dlg)
                                                             ' The message box handler is set before Save; it
                                                             ' keeps the text, confirms the box and closes the
                                                             ' dialog through BeginInvoke, so the close runs
                                                             ' after the box returns.
                                                             WhenShown(Of XtraMessageBoxForm)(Sub(m)
                                                                                                  shown = m.Message.Text
                                                                                                  m.DialogResult = DialogResult.OK
                                                                                                  dlg.BeginInvoke(Sub() dlg.Close())
                                                                                              End Sub)
                                                             FindControl(Of SimpleButton)(dlg, "btnSave").PerformClick()
                                                         End Sub)
                       ' Giving the dialog a stream and a file name stands for a file dropped on
                       ' it.
                       Dim d As New frmUploadAttachment(Server, col, AttachmentType.Sale, 73, New MemoryStream(data), name, host)
                       d.ShowDialog(host)
                       ' A shown message means the upload was refused, so the deadline is now and
                       ' the loop does not wait; otherwise it waits up to 20 seconds for the
                       ' attachment to appear.
                       Dim until = Date.Now.AddSeconds(If(shown Is Nothing, 20, 0))
                       Do While Date.Now < until AndAlso col.Count = 1
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                       result = col.ToList
                   End Using
               End Sub)
        message = shown
        Return result
    End Function

    <Fact>
    Public Sub J56_ADroppedFileIsUploadedAndAddedToTheRecord()
        ' New Byte(200000) has an upper bound of 200000, so the file is 200001 bytes, and both the
        ' stored size and the server size must equal that.
        Dim data = New Byte(200000) {}
        ' Category 122 is chosen in the dialog, and the saved attachment's category title must be
        ' "Signed contract".
        Dim list = Upload("site-survey.txt", data, "Site survey", Sub(dlg) FindControl(Of BaseEdit)(dlg, "luCategory").EditValue = 122)
        Dim added = list.Single(Function(a) a.Name = "Site survey")
        Assert.Equal("Signed contract", added.Category.Title)
        Assert.Equal(data.Length, CInt(added.FileSize))
        ' The stored location is built as the link type, the sale ID and the file name.
        Assert.Equal("Sale/73/site-survey.txt", added.FileLocation)
        Assert.Equal(data.Length, Server.GetFileSize(added.FileLocation))
    End Sub

    <Fact>
    Public Sub J57_ACompressedPdfIsUploadedSmaller()
        Dim original = Path.Combine(Folder, "scan.pdf")
        MakeImagePdf(original)
        ' The helper loads Ghostscript from the program's folder; under the test runner that is the runner's, so its processor is set here.
        GetType(PDF.GsHelper).GetField("fGsProcessor", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, New Ghostscript.NET.Processor.GhostscriptProcessor(Nothing))
        Dim list = Upload("scan.pdf", File.ReadAllBytes(original), "Scan",
                          Sub(dlg)
                              ' These options ask for high-quality compression with grayscale
                              ' output and downsampled images, and the saved file must come out
                              ' smaller than the original.
                              FindControl(Of BaseEdit)(dlg, "chkCompress").EditValue = True
                              FindControl(Of BaseEdit)(dlg, "cboQuality").EditValue = "High"
                              FindControl(Of BaseEdit)(dlg, "chkPDFGrayscale").EditValue = True
                              FindControl(Of BaseEdit)(dlg, "chkDownsampleImages").EditValue = True
                          End Sub)
        Dim added = list.Single(Function(a) a.Name = "Scan")
        Assert.True(added.FileSize < New FileInfo(original).Length)
        ' The size recorded on the attachment must match the size of the file on the server.
        Assert.Equal(added.FileSize, Server.GetFileSize(added.FileLocation))
    End Sub

    ''' <summary>A one-page PDF holding a 288 dpi colour image, written by Ghostscript.</summary>
    Private Sub MakeImagePdf(target As String)
        Dim ps = Path.Combine(Folder, "scan.ps")
        ' 800 x 800 pixels at 3 bytes each gives 1,920,000 bytes of RGB data.
        Dim pixels(800 * 800 * 3 - 1) As Byte
        ' A fixed seed gives the same image on every run.
        Call New Random(1).NextBytes(pixels)
        Using w As New StreamWriter(ps)
            w.WriteLine("%!PS")
            ' The image fills a 200-point square; 800 pixels over 200 points is 4 pixels per
            ' point, and 4 x 72 gives 288 dpi.
            w.WriteLine("100 400 translate 200 200 scale /DeviceRGB setcolorspace")
            ' The negative height in the ImageMatrix puts the first data row at the top, and the
            ' pixels are read inline as hexadecimal after this line.
            w.WriteLine("<< /ImageType 1 /Width 800 /Height 800 /BitsPerComponent 8 /Decode [0 1 0 1 0 1] /ImageMatrix [800 0 0 -800 0 800] /DataSource currentfile /ASCIIHexDecode filter >> image")
            ' The dashes are removed from BitConverter's output, and the closing ">" ends the
            ' ASCIIHex data.
            w.WriteLine(BitConverter.ToString(pixels).Replace("-", "") & ">")
            w.WriteLine("showpage")
        End Using
        ' Ghostscript is run without a shell in batch mode with no pauses, so it exits after
        ' writing the PDF, and the test waits for that.
        Using p = Process.Start(New ProcessStartInfo("gs", $"-q -dBATCH -dNOPAUSE -sDEVICE=pdfwrite -sOutputFile=""{target}"" ""{ps}""") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    <Fact>
    Public Sub AnUploadWithATitleAlreadyUsedIsRefused()
        Dim message As String = Nothing
        ' The title "quote 1001" is already used on sale 73, so Save must be refused with a
        ' message and the collection must keep its single seeded attachment.
        Dim list = Upload("other.txt", New Byte(10) {}, "quote 1001", message:=message)
        Assert.StartsWith("Ensure you have entered a valid file", message)
        Assert.Single(list)
    End Sub

    <Fact>
    Public Sub AFileNameKeepsItsInnerDotsAndALongOneIsCutTo95()
        Dim dotted = Upload("site.survey.v2.txt", New Byte(10) {}, "Survey v2")
        Assert.Contains(dotted, Function(a) a.FileLocation = "Sale/73/site.survey.v2.txt")
        ' longName is 3 + 97 = 100 characters; the stored name keeps its first 95 characters,
        ' inner dot included, and then adds ".txt".
        Dim longName = "a.b" & New String("c"c, 97)
        Dim cut = Upload(longName & ".txt", New Byte(10) {}, "Long name")
        Assert.Contains(cut, Function(a) a.FileLocation = $"Sale/73/{longName.Substring(0, 95)}.txt")
    End Sub

    <Fact>
    Public Sub AFileOpenReadOnlyElsewhereCanBeBrowsedTo()
        Dim file = Path.Combine(Folder, "minutes.txt")
        IO.File.WriteAllBytes(file, New Byte(10) {})
        RunSta(Sub()
                   ' The file is held open for reading with read sharing, so the dialog can still
                   ' read it while this stream is open.
                   Using other As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read), s = DataModule.CreateSession(), host As New Form
                       host.Show()
                       ' This constructor is given no stream or file name, so a file has to be
                       ' chosen by browsing.
                       Dim d As New frmUploadAttachment(Server, New XPCollection(Of Attachment)(s), AttachmentType.Sale, 73, host)
                       d.Show(host)
                       ' Mono's open-file dialog: the file name is typed into its name box and Open is pressed.
                       Dim browse = Member(Of OpenFileDialog)(d, "SelectFileDialog")
                       ' The timer polls every 50 ms until the open-file dialog's form is visible,
                       ' then disposes itself, so it fills in the name only once.
                       Dim timer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                       AddHandler timer.Tick, Sub()
                                                  If Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType.Name = "DialogForm" AndAlso f.Visible) Then Return
                                                  timer.Dispose()
                                                  Member(Of ComboBox)(browse, "fileNameComboBox").Text = file
                                                  Member(Of Button)(browse, "openSaveButton").PerformClick()
                                              End Sub
                       ' Browse blocks in the modal file dialog until the timer presses Open.
                       FindControl(Of SimpleButton)(d, "btnBrowse").PerformClick()
                       ' The file name box shows the chosen file's name without its extension.
                       Assert.Equal("minutes", FindControl(Of BaseEdit)(d, "txtFilename").EditValue)
                       d.Dispose()
                   End Using
               End Sub)
    End Sub
End Class
