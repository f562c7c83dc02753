' A dialog that takes one file, from the browse dialog, a drop onto the selection panel or a
' stream passed to the constructor, collects a filename, title, description and category,
' optionally compresses a PDF through PDF.GsHelper, and uploads it to the file server against the
' record given by link type and ID. Every source is assigned through the FileStream property,
' which disposes the previous stream and records its length, and then CheckUI switches between the
' selection panel and the details panel. Saving runs FormValid, GetFileName and the size limit
' before handing the stream to AttachmentHelper when a parent form is known, or otherwise to the
' embedded transfer control. Both routes report to TransferComplete, which creates the Attachment
' in the caller's collection once the upload starts and then disposes the form, and with it the
' stream.
Imports Belnorex.Extensions
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.Xpo
Imports Belnorex.Communication
Imports Belnorex.xUtils

Partial Public Class frmUploadAttachment
    Inherits Belnorex.xUi.BaseForm

    ''' <summary>
    ''' fFileSize is captured whenever FileStream is assigned, so after PDF compression it holds the
    ''' compressed length. That value is the one stored on the new attachment.
    ''' </summary>
    Private fAttachments As XPCollection(Of Data.Objects.Attachment),
            fParentForm As Windows.Forms.Form, fLinkType As Data.AttachmentType, fLinkID As Integer,
            fFilename As String, fFileServer As IBmsClientIo, fFileStream As IO.Stream, fFileSize As Long
    ''' <summary>
    ''' This is the caller's collection session cast to the Belnorex type, so the new Attachment
    ''' built in TransferComplete lives in the same session as the collection it is added to. A
    ''' collection on any other session type makes the cast throw.
    ''' </summary>
    Private Session As Data.BelnorexSession

    Public Sub New(FileServer As IBmsClientIo, Attachments As DevExpress.Xpo.XPCollection(Of Data.Objects.Attachment),
                   LinkType As Data.AttachmentType, LinkID As Integer, ParentForm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        Session = CType(Attachments.Session, Data.BelnorexSession)

        fAttachments = Attachments

        SetupLookupEditAsync(Of Data.Objects.AttachmentCategory)(Me.luCategory)

        Me.fParentForm = ParentForm

        fLinkType = LinkType

        fLinkID = LinkID

        Me.fFileServer = FileServer

        CheckUI() 'hide file option and set to browse control
    End Sub

    Public Sub New(FileServer As IBmsClientIo, Attachments As XPCollection(Of Data.Objects.Attachment),
                   LinkType As Data.AttachmentType, LinkID As Integer, FileStream As Stream, Filename As String,
                   ParentForm As Form)

        ' The chained constructor already runs CheckUI with no stream, which shows the selection
        ' panel. The stream and name are assigned afterwards and CheckUI runs again to switch to
        ' the details panel.
        Me.New(FileServer, Attachments, LinkType, LinkID, ParentForm)

        Me.FileStream = FileStream
        fFilename = Filename

        ' Only this constructor preselects the session's default category; the browse and drop
        ' paths leave the lookup empty unless the user picks one.
        Dim def = Session.GetDefault(Of Data.Objects.AttachmentCategory)()
        If def IsNot Nothing Then luCategory.EditValue = def.ID

        CheckUI()
    End Sub

    Private Sub AbortButton_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        pnlPdfOptions.HidePopup()
    End Sub

    Private Sub btnImportDpt_Click(sender As Object, e As EventArgs) Handles btnImportDpt.Click
        ' The import is possible only when the attachment collection is an association collection
        ' whose related object is a Sale. CheckUI uses the same test to decide whether this button
        ' is visible.
        Dim attachmentCollection = TryCast(fAttachments, Data.IBelnorexAssociationCollection)
        If attachmentCollection Is Nothing Then Return
        Dim relatedSale = TryCast(attachmentCollection.RelatedObject, Data.Objects.Sale)
        If relatedSale Is Nothing Then Return

        ' This form is closed and pending messages are processed before the import dialog opens,
        ' owned by the parent form. It still receives this form's current stream and the trimmed
        ' filename from GetFileName.
        Me.Close()
        Application.DoEvents()

        Using frm As New frmBelnorexGridVendorServiceDPTResult(Me.FindForm, relatedSale, FileStream, GetFileName, True)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(fParentForm)
        End Using
    End Sub

    Private Sub btnPdfOptions_Click(sender As Object, e As EventArgs) Handles btnPdfOptions.Click
        pnlPdfOptions.ShowPopup()
    End Sub

    ''' <summary>
    ''' Normalises fFilename before it reaches the editors. A base name of 95 characters or more is
    ''' cut to 95; a shorter one is kept whole, so "report.tar.gz" stays "report.tar.gz".
    ''' </summary>
    Private Sub CheckUI(Optional [override] As Boolean = False)
        ' Trimming happens before the editors are filled, so the filename editor starts with the
        ' cut base name and the extension editor keeps the original extension.
        If Not String.IsNullOrEmpty(fFilename) Then
            Dim baseName As String = Path.GetFileNameWithoutExtension(fFilename)
            Dim extension As String = Path.GetExtension(fFilename)
            If (baseName.Length < 95) Then
                baseName = Path.GetFileNameWithoutExtension(fFilename)
            Else
                baseName = Path.GetFileNameWithoutExtension(fFilename).Substring(0, 95)
            End If
            fFilename = baseName & extension
        End If

        'we have a file ready to be uploaded
        If (FileStream IsNot Nothing AndAlso FileStream.Length > 0) And Not [override] Then
            txtFilename.EditValue = Path.GetFileNameWithoutExtension(fFilename)
            txtExtension.EditValue = Path.GetExtension(fFilename)
            txtTitle.EditValue = txtFilename.EditValue

            FileSizeLabel.Text = FileStream.Length.ToFileSizeDisplay()

            ' The check is case-sensitive, so "scan.pdf" shows the compress option but "SCAN.PDF"
            ' does not.
            chkCompress.Visible = fFilename.EndsWith(".pdf")

            pnlSelect.Hide()
            pnlContent.Show()
            Dim isValidSpreadsheet = True
            Dim attachmentCollection = TryCast(fAttachments, Data.IBelnorexAssociationCollection)
            If attachmentCollection Is Nothing Then isValidSpreadsheet = False
            If attachmentCollection IsNot Nothing AndAlso Not TypeOf attachmentCollection.RelatedObject Is Data.Objects.Sale Then isValidSpreadsheet = False

            ' For example, "prices.xlsx" attached under a Sale shows the import button, while
            ' "prices.xls", or any file attached to something other than a Sale, hides it.
            If isValidSpreadsheet AndAlso (txtExtension.EditValue = ".xlsx" Or txtExtension.EditValue = ".xlsb" Or txtExtension.EditValue = ".xlsm") Then
                lciImportDpt.Show()
            Else
                lciImportDpt.Hide()
            End If
            ' The window height is fitted to whichever panel is visible; the same pattern is
            ' repeated on the select path and in TransferComplete.
            Me.Height = SizeFromClientSize(pnlContent.Size).Height
        Else

            ' A zero-length stream is kept but treated as no file: the warning appears and the
            ' selection panel is shown again.
            If FileStream IsNot Nothing AndAlso FileStream.Length = 0 Then
                XtraMessageBox.Show(
                "File contains no data (0kb in size), please check the file before trying again",
                "File is invalid", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            'we don't have a file yet
            pnlContent.Hide()
            pnlSelect.Show()
            Me.Height = SizeFromClientSize(pnlSelect.Size).Height
        End If
    End Sub

    Private Sub DragDropProcess_DroppedByteArrayAvailable(ByVal sender As Object, ByVal filename As String,
                                                          ByVal dataStream As IO.Stream) _
        Handles DragDropProcess.DroppedStreamAvailable 'Process dropped objects

        ' Assigning through the property disposes any stream from an earlier browse or drop before
        ' this one replaces it.
        FileStream = dataStream

        fFilename = filename
        CheckUI()
    End Sub

    Private Sub DragDropProcess_ErrorOccurred(ByVal sender As Object, ByVal ex As Exception) _
        Handles DragDropProcess.ErrorOccurred

        ' A sharing violation is recognised by its lower-cased message prefix and gets the
        ' explanatory text. Every other drop error shows its raw message.
        If TypeOf ex Is IO.IOException AndAlso ex.Message.ToLower.StartsWith("the process cannot access the file") Then
            XtraMessageBox.Show(
                String.Format(
                    "BMS cannot access the file to upload it, this is typically caused by;{0}{1}    The file is already in the process of being uploaded in another record{2}    The file is open in another application such as Office, Acrobat etc.{3}    You don't have permission to read the file{4}{5}Please try again after you have checked for the above mentioned possible reasons",
                    Environment.NewLine, Environment.NewLine, Environment.NewLine, Environment.NewLine,
                    Environment.NewLine, Environment.NewLine), "Cannot access file", MessageBoxButtons.OK,
                MessageBoxIcon.Exclamation)
        Else
            XtraMessageBox.Show(ex.Message)
        End If
    End Sub

    Private Sub fileTransfer_Load(sender As Object, e As EventArgs) Handles fileTransfer.Load

    End Sub

    Private Sub fileTransfer_TransferComplete(sender As Object, e As EventArgs) Handles fileTransfer.TransferComplete
        TransferComplete(fileTransfer.Transfer)
    End Sub

    Private Function FormValid() As Boolean

        'validates if the form is ready to upload

        Dim result = True
        errMain.ClearErrors()
        ' Only the first failing check in this If/ElseIf chain is reported. The duplicate scan
        ' below runs regardless, so it can add a second error.
        If FileStream.Length <= 0 Then
            errMain.SetError(txtFilename, "File is zero length, meaning there isn't any data in the file please check again")
            result = False
        ElseIf txtTitle.EditValue = String.Empty Then
            result = False
            errMain.SetError(txtTitle, "You are required to have a title for your attachment")
        ElseIf txtFilename.EditValue = String.Empty Then
            result = False
            errMain.SetError(txtFilename, "You are required to have a filename for your attachment")
        ElseIf CStr(txtTitle.EditValue).Length > 100 Then
            txtTitle.EditValue = txtTitle.EditValue.ToString.Substring(0, 95)
        Else
            Dim invalidChars() As Char = Path.GetInvalidFileNameChars()

            Dim invalidFound As String = String.Empty

            ' Every character that Path.GetInvalidFileNameChars returns and that appears in the
            ' filename is added to a space-separated list, so the message names all offending
            ' characters at once.
            For i = 0 To invalidChars.Length - 1
                If txtFilename.EditValue.ToString.Contains(invalidChars(i).ToString) Then
                    invalidFound &= String.Format("{0} ", invalidChars(i))
                End If
            Next

            If invalidFound.Length > 0 Then
                errMain.SetError(txtFilename, String.Format(
                    "Filename contains invalid characters, you cannot have this character: {0}", invalidFound))
                result = False
            End If
        End If
        For Each attachment In fAttachments
            ' The comparison is case-insensitive and uses only the file-name part of the stored
            ' location. A new "Quote" + ".PDF" therefore clashes with an existing ".../quote.pdf".
            ' A matching title is checked only when the filename does not clash.
            If Path.GetFileName(attachment.FileLocation).ToLower = CStr(txtFilename.EditValue).ToLower & CStr(txtExtension.EditValue).ToLower Then
                errMain.SetError(txtFilename, "File already exists, please choose another name or delete the previous attachment first")
                result = False
                Exit For
            ElseIf attachment.Name.ToLower = CStr(txtTitle.EditValue).ToLower Then
                errMain.SetError(txtTitle, "There is already an attachment with this title, please choose another title or delete the previous attachment first")
                result = False
                Exit For
            End If
        Next
        Return result
    End Function

    Private Sub frmUploadAttachment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The drop target is the selection panel only, so once the details panel is showing, a new
        ' file must come from the select path.
        DragDropProcess = New Belnorex.xUtils.DragDropHelper.DragDropProcess(Me.pnlSelect)
        Me.SelectFileDialog.Filter =
            "Office Files|*.xls;*.xlsx;*.doc;*.docx;*.ppt;*.pptx;*.pdf;*.tif;*.jpg;*.png;*.txt;*.msg|All Files|*.*"

    End Sub

    Private Sub frmUploadAttachment_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' This releases whatever stream the form still owns, including the compressed file opened
        ' in SaveButton_Click.
        If fFileStream IsNot Nothing Then fFileStream.Dispose()
    End Sub

    Private Function GetFileName() As String
        ' The base name is capped at 95 characters, matching CheckUI. The extension comes from the
        ' current fFilename, so editing the name cannot change it. For example, an edit of
        ' "Invoice 12" with fFilename "scan.pdf" gives "Invoice 12.pdf".
        If txtFilename.EditValue.ToString.Length > 95 Then
            txtFilename.EditValue = txtFilename.EditValue.ToString.Substring(0, 95)
        End If
        fFilename = txtFilename.EditValue & Path.GetExtension(fFilename)
        Return fFilename

    End Function

    Public ReadOnly Property FileServer As IBmsClientIo
        Get
            Return fFileServer
        End Get
    End Property

    Public Property FileStream As IO.Stream
        Get
            Return fFileStream
        End Get
        Set(value As IO.Stream)

            If fFileStream IsNot Nothing Then
                fFileStream.Dispose()
            End If
            fFileStream = value
            ' fFileSize is read from the new stream at once, so a later compression or
            ' reassignment updates the size that TransferComplete stores.
            fFileSize = fFileStream.Length
        End Set
    End Property

    Private Async Sub SaveButton_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If FormValid() = False Then
            XtraMessageBox.Show("Ensure you have entered a valid file and a Title before proceeding", "Cannot upload",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Me.ShowBusyOverlay()

            ' GetFileName runs first so the temporary copy and the upload both use the user's
            ' edited name rather than the original one.
            GetFileName()
            If fFilename.EndsWith(".pdf") AndAlso chkCompress.Checked Then
                ' For example, "Invoice 12.pdf" is written to temp as "Invoice 12.pdf" and
                ' compressed to "Invoice 12_compressed.pdf". fFilename keeps the uncompressed
                ' name, so the upload is named "Invoice 12.pdf" but carries the compressed
                ' content.
                Dim newname = $"{txtFilename.EditValue}_compressed{IO.Path.GetExtension(fFilename)}"
                Dim p1 = Path.Combine(Paths.GetBaseStoragePath, "temp", fFilename)
                Dim p2 = Path.Combine(Paths.GetBaseStoragePath, "temp", newname)
                If Not Directory.Exists(Path.GetDirectoryName(p1)) Then Directory.CreateDirectory(Path.GetDirectoryName(p1))
                Using fs = IO.File.Create(p1)
                    ' The stream is rewound because CheckUI and validation may already have moved
                    ' its position. Without the rewind the temp copy could be missing its start.
                    FileStream.Seek(0, SeekOrigin.Begin)
                    FileStream.CopyTo(fs)
                End Using

                Dim quality As Integer = 1 '0=low, 1=med, 2=high
                ' The selected label is turned into the number passed to Compress. Any value other
                ' than the three labels keeps the initial 1.
                Select Case cboQuality.EditValue
                    Case "Low" : quality = 2
                    Case "Medium" : quality = 1
                    Case "High" : quality = 0
                End Select

                Await PDF.GsHelper.Compress(p1, p2, quality, chkPDFGrayscale.Checked, chkDownsampleImages.Checked, CInt(txtDPI.EditValue))
                FileStream.Close()
                FileStream = IO.File.Open(p2, FileMode.Open)
            End If

            ' The limit setting is in megabytes and the stream length is in bytes. For example, a
            ' setting of 25 allows up to 26,214,400 bytes.
            If FileStream.Length > Session.GetSetting.MaxFileSizeUploadMb * 1024 * 1024 Then
                XtraMessageBox.Show($"File is larger than {Session.GetSetting.MaxFileSizeUploadMb}mb, please reduce the file size before continuing", "File too large", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If fParentForm IsNot Nothing Then
                ' The form is hidden rather than closed, because TransferComplete still needs its
                ' editors and may show it again when the transfer completes.
                AttachmentHelper.UploadFile(FileServer, FileStream, New AttachmentFileInfo(fLinkType, fLinkID, fFilename), fParentForm, AddressOf TransferComplete, AddressOf TransferComplete)
                Me.Hide()
            Else
                ' Without a parent form the upload runs in the embedded transfer control. Its
                ' completion event is routed to the same TransferComplete handler.
                fileTransfer.Transfer = New FileTransferUpload(FileServer, FileStream, New AttachmentFileInfo(fLinkType, fLinkID, fFilename))
                fileTransfer.Show()
                pnlContent.Hide()
                Me.Height = SizeFromClientSize(fileTransfer.Size).Height
                fileTransfer.Start()
            End If
        Finally
            Me.HideBusyOverlay()
        End Try
    End Sub

    Private Sub SimpleButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click

        If SelectFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            Try
                ' The file is opened for reading only, so a read-only file, or one open read-only
                ' elsewhere, can be uploaded.
                FileStream = New IO.FileStream(SelectFileDialog.FileName, FileMode.Open, FileAccess.Read)
            Catch ex As Exception
                ' As with drops, a sharing violation gets the explanatory message. Other open
                ' failures are sent to the error report instead of being shown, and the existing
                ' stream and panels are left unchanged.
                If TypeOf ex Is IO.IOException AndAlso ex.Message.ToLower.StartsWith("the process cannot access the file") Then
                    XtraMessageBox.Show(
                        String.Format(
                            "BMS cannot access the file to upload it, this is typically caused by;{0}{1}    The file is already in the process of being uploaded in another record{2}    The file is open in another application such as Office, Acrobat etc.{3}    You don't have permission to read the file{4}{5}Please try again after you have checked for the above mentioned possible reasons",
                            Environment.NewLine, Environment.NewLine, Environment.NewLine, Environment.NewLine,
                            Environment.NewLine, Environment.NewLine), "Cannot access file", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
                Else
                    Logging.BmsErrorReport.Report(ex, "UploadAttachment Failed")
                End If
                Exit Sub
            End Try

            ' Only the name part of the chosen path is kept, and CheckUI then trims it and fills
            ' the editors.
            fFilename = IO.Path.GetFileName(SelectFileDialog.FileName)
            CheckUI()
        End If
    End Sub

    Private Sub SimpleButton1_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles SimpleButton1.Click
        ' The current stream stays assigned, so choosing a new file replaces it through the
        ' property setter.
        CheckUI([override]:=True)
    End Sub

    Private Sub TransferComplete(transfer As FileTransferBase)
        ' The upload start, the completion and the failure all arrive here. On the upload-start
        ' state the record is written and the form is disposed, so the completion state mostly
        ' matters when that state is not reported first.
        If transfer.State = FileTransferBase.FileTransferState.xComplete Then
            pnlContent.Show()
            fileTransfer.Hide()
            Me.Height = SizeFromClientSize(pnlContent.Size).Height
            Me.Show()
        ElseIf transfer.State = FileTransferBase.FileTransferState.xFailedTransfer Then
            XtraMessageBox.Show($"Transfer failed: {transfer.TransferException.Message}")
            Me.DialogResult = DialogResult.Cancel
            Me.Dispose()
        ElseIf transfer.State = FileTransferBase.FileTransferState.xuploadStarted Then
            ' The record is built when the upload starts, from the editors as they were at save
            ' time. FileLocation is the remote name reported by the transfer, not fFilename.
            Dim AddAttachment = New Data.Objects.Attachment(Session)
            AddAttachment.SetLink(fLinkType, fLinkID)
            AddAttachment.Name = txtTitle.EditValue
            AddAttachment.Description = txtDescription.EditValue
            If luCategory.EditValue IsNot Nothing Then
                AddAttachment.Category = Session.GetObjectByKey(Of Data.Objects.AttachmentCategory)(luCategory.EditValue)
            End If
            AddAttachment.FileExtension = IO.Path.GetExtension(fFilename)
            AddAttachment.FileLocation = transfer.RemoteFileInfo.RemoteFileName
            AddAttachment.FileSize = fFileSize
            fAttachments.Add(AddAttachment)
            Me.DialogResult = DialogResult.Cancel

            'remove the need to wait for event to tell form it is complete
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents is required for the Handles clauses on the drop events. The helper is created in
    ''' the Load handler, so drops are handled only after the form loads.
    ''' </summary>
    Private WithEvents DragDropProcess As Belnorex.xUtils.DragDropHelper.DragDropProcess

End Class
