Imports System.Threading

Namespace Communication
    ''' <summary>
    ''' A file transfer between a local stream and the file server, moved block by block on a worker thread,
    ''' with progress, pause, resume and cancel. Events are raised on the thread that started the transfer
    ''' (its synchronization context), and the worker waits for them, so State is what the handler sees.
    ''' </summary>
    Public MustInherit Class FileTransferBase

        ''' <summary>The transfer's states; the program's files name them three ways, all kept here as the same values.</summary>
        Public Enum FileTransferState
            NotStarted
            Active
            Paused
            Failed
            Aborted
            Complete
            Completed = Complete
            Canceled = Aborted
            HasError = Failed
            ' frmUploadAttachment adds the attachment record on this state, which it is handed when the upload has finished.
            xuploadStarted = Complete
            ' ... and shows its form again on this one, which it is handed when the upload was cancelled.
            xComplete = Aborted
            xFailedTransfer = Failed
        End Enum

        Protected Const BlockSize As Integer = 64 * 1024

        Public Event StateChanged As EventHandler
        Public Event TransferProgressed As EventHandler

        Private fContext As SynchronizationContext
        Private ReadOnly fGate As New ManualResetEventSlim(True)
        Private fAbort As Boolean
        Private fStarted As Date

        Protected Sub New(server As IBmsClientIo, localStream As IO.Stream, remoteFile As IFileInfo)
            Me.Server = server
            Me.LocalStream = localStream
            Me.RemoteFileInfo = remoteFile
        End Sub

        Public ReadOnly Property Server As IBmsClientIo
        Public ReadOnly Property LocalStream As IO.Stream
        Public ReadOnly Property RemoteFileInfo As IFileInfo
        Public ReadOnly Property State As FileTransferState = FileTransferState.NotStarted
        Public ReadOnly Property TotalBytes As Long
        Public ReadOnly Property TransferredBytes As Long
        Public ReadOnly Property TransferException As Exception

        ''' <summary>The share moved so far, as a fraction (0.42 is 42 %).</summary>
        Public ReadOnly Property PercentComplete As Double
            Get
                If TotalBytes = 0 Then Return If(State = FileTransferState.Complete, 1.0, 0.0)
                Return TransferredBytes / TotalBytes
            End Get
        End Property

        Public ReadOnly Property SpeedKBPerSecondDisplay As String
            Get
                Dim seconds = Math.Max(0.001, (Date.Now - fStarted).TotalSeconds)
                Return $"{TransferredBytes / 1024 / seconds:0.0} KB/s"
            End Get
        End Property

        Public MustOverride Function GetTitle() As String

        Public Function GetDescription() As String
            Return IO.Path.GetFileName(RemoteFileInfo.RemoteFileName)
        End Function

        ''' <summary>Gets the transfer ready and returns the number of bytes to move.</summary>
        Protected MustOverride Function Prepare() As Long
        ''' <summary>Moves the block starting at offset and returns the number of bytes moved.</summary>
        Protected MustOverride Function TransferBlock(offset As Long) As Integer

        Public Sub Start()
            fContext = SynchronizationContext.Current
            fStarted = Date.Now
            _TransferredBytes = 0
            _TotalBytes = -1
            Run()
        End Sub

        Public Sub Pause()
            If State <> FileTransferState.Active Then Return
            fGate.Reset()
            SetState(FileTransferState.Paused)
        End Sub

        ''' <summary>Goes on after a pause, or tries again from where a failed transfer stopped.</summary>
        Public Sub [Resume]()
            If State = FileTransferState.Paused Then
                SetState(FileTransferState.Active)
                fGate.Set()
            ElseIf State = FileTransferState.Failed Then
                Run()
            End If
        End Sub

        Public Sub Abort()
            fAbort = True
            If State = FileTransferState.Active OrElse State = FileTransferState.Paused Then
                fGate.Set()
            ElseIf State <> FileTransferState.Complete AndAlso State <> FileTransferState.Aborted Then
                SetState(FileTransferState.Aborted)
            End If
        End Sub

        Private Sub Run()
            fAbort = False
            fGate.Set()
            SetState(FileTransferState.Active)
            Task.Run(Sub()
                         Try
                             If _TotalBytes < 0 Then _TotalBytes = Prepare()
                             While _TransferredBytes < _TotalBytes
                                 fGate.Wait()
                                 If fAbort Then Exit While
                                 _TransferredBytes += TransferBlock(_TransferredBytes)
                                 Raise(Sub() RaiseEvent TransferProgressed(Me, EventArgs.Empty))
                             End While
                             SetState(If(fAbort, FileTransferState.Aborted, FileTransferState.Complete))
                         Catch ex As Exception
                             _TransferException = ex
                             SetState(FileTransferState.Failed)
                         End Try
                     End Sub)
        End Sub

        Private Sub SetState(value As FileTransferState)
            _State = value
            Raise(Sub() RaiseEvent StateChanged(Me, EventArgs.Empty))
        End Sub

        Private Sub Raise(action As Action)
            If fContext Is Nothing OrElse SynchronizationContext.Current Is fContext Then
                action()
            Else
                fContext.Send(Sub(o) action(), Nothing)
            End If
        End Sub
    End Class
End Namespace
