' Runs file uploads and downloads through a transfer control laid over a host control, and reports
' the outcome through callbacks or a task. The public methods build a download or upload transfer
' and pass it to TransferFile. TransferFile places a full-size FileTransferControl over the host
' and rewinds the local stream. When the transfer ends, it removes and disposes the control,
' closes the stream, and calls a callback chosen by the final state. The async path passes no
' callbacks: it forwards events to an IProgress and polls until the transfer ends.
Imports System.IO
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports Belnorex.Actions
Imports Belnorex.Communication
Imports Belnorex.Core
Imports Belnorex.Logging
Imports Belnorex.Paths

Namespace xUtils
Public Class AttachmentHelper

    ''' <summary>
    ''' Writes into a file created or truncated at the local path derived from RemoteFile. If
    ''' opening the file or starting the transfer throws, the error is reported and swallowed, so
    ''' neither callback runs.
    ''' </summary>
    Public Shared Sub DownloadFile(Server As IBmsClientIo,
                            RemoteFile As IFileInfo,
                            form As Control,
                            SuccessAction As Action(Of FileTransferBase),
                            FailureAction As Action(Of FileTransferBase))


        Try
            TransferFile(New FileTransferDownload(Server, New FileStream(DataPathsModule.GetLocalFilePath(RemoteFile), FileMode.Create), RemoteFile), form, SuccessAction, FailureAction)

        Catch ex As Exception
            BmsErrorReport.Report(ex, "DownloadFile Failed")
        End Try
    End Sub

    Public Shared Sub UploadFile(Server As IBmsClientIo,
                          LocalStream As Stream,
                          remoteFile As IFileInfo,
                          form As Control,
                          SucessAction As Action(Of FileTransferBase),
                          FailureAction As Action(Of FileTransferBase))
        TransferFile(New FileTransferUpload(Server, LocalStream, remoteFile), form, SucessAction, FailureAction)
    End Sub

    ''' <summary>
    ''' These overloads differ only in the upload source, which is either an open stream or a local
    ''' file path.
    ''' </summary>
    Public Shared Function UploadFileAsync(Server As IBmsClientIo, LocalStream As Stream, remoteFile As IFileInfo, form As Control, Optional progressHandler As IProgress(Of FileTransferBase) = Nothing) As Task(Of FileTransferBase)
        Return UploadFileAsync(New FileTransferUpload(Server, LocalStream, remoteFile), form, progressHandler)
    End Function

    Public Shared Function UploadFileAsync(Server As IBmsClientIo, LocalFile As String, remoteFile As IFileInfo, form As Control, Optional progressHandler As IProgress(Of FileTransferBase) = Nothing) As Task(Of FileTransferBase)
        Return UploadFileAsync(New FileTransferUpload(Server, LocalFile, remoteFile), form, progressHandler)
    End Function

    Private Shared Sub TransferFile(transfer As FileTransferBase,
                             form As Control,
                             SuccessAction As Action(Of FileTransferBase),
                             FailureAction As Action(Of FileTransferBase))

        Dim control As New FileTransferControl(transfer)
        form.Controls.Add(control)
        control.Location = New Point(0, 0)
        control.Size = form.Size
        control.BringToFront()
        ' Rewinds so that a stream the caller has just written to is transferred from its start.
        transfer.LocalStream.Position = 0
        AddHandler control.TransferComplete, Sub()
                                                 Dim state = control.Transfer.State
                                                 form.Controls.Remove(control)
                                                 control.Transfer.LocalStream.Close()
                                                 control.Dispose()
                                                 ' Only the Canceled and Completed states reach a
                                                 ' callback; any other final state, such as HasError,
                                                 ' invokes neither.
                                                 If state = FileTransferBase.FileTransferState.Canceled Then
                                                     FailureAction?.Invoke(transfer)
                                                 ElseIf state = FileTransferBase.FileTransferState.Completed Then
                                                     SuccessAction?.Invoke(transfer)
                                                 End If

                                             End Sub
        control.Start()
    End Sub

    Public Shared Async Function UploadFileAsync(FileTransfer As FileTransferBase, form As System.Windows.Forms.Control, progressHandler As IProgress(Of FileTransferBase)) As Task(Of FileTransferBase)

        ' Both events report the transfer object itself, so the handler reads the current state
        ' and progress from it.
        AddHandler FileTransfer.StateChanged, Sub(sender As Object, e As EventArgs) progressHandler?.Report(FileTransfer)
        AddHandler FileTransfer.TransferProgressed, Sub(sender As Object, e As EventArgs) progressHandler?.Report(FileTransfer)
        TransferFile(FileTransfer, form,Nothing, Nothing)
        ' Polls every 500 ms instead of awaiting an event, and stops only once the state is
        ' HasError, Completed or Canceled.
        Do
            Await Task.Delay(500)
        Loop Until FileTransfer.State = FileTransferBase.FileTransferState.HasError Or
        FileTransfer.State = FileTransferBase.FileTransferState.Completed Or
        FileTransfer.State = FileTransferBase.FileTransferState.Canceled
        Return FileTransfer
    End Function
End Class
End Namespace
