' Shows a dialog that brings a remote file to a local path and reports its progress. When the form
' is shown, an address starting with "http" is fetched through BelnorexHttpClient under a
' cancellation token, and any other path is copied by the Win32 CopyFileEx call on a background
' task, with CopyProgress as its callback. Both routes feed UpdateProgress, which moves to the UI
' thread, scales the bar and works out a per-second speed from shared counters. Cancel sets
' pbCancel and cancels the token to stop either route, and Finish sets the dialog result.
Imports Belnorex.Extensions
Imports Belnorex.Net

Namespace xUi
Public Class frmDownloadFile
    Public bCancel As Long
    Public LocalFile As String
    ''' <summary>
    ''' The token starts with a 10-second timeout, and each ProgressChanged call resets it to 5
    ''' seconds, so a download is cancelled once reports stop arriving for that long.
    ''' </summary>
    Private CancelToken As New System.Threading.CancellationTokenSource(TimeSpan.FromSeconds(10))
    ''' <summary>
    ''' Bytes counted since the last speed sample; DownloadAmountUpdate holds the transferred total
    ''' at that sample.
    ''' </summary>
    Private DownloadAmount As Long
    Private DownloadAmountUpdate As Long
    Private DownloadSpeed As Long
    Private DownloadStart As Date
    Private LastDownloadSpeed As Long
    Private LastSpeedCheck As Date = Now
    ''' <summary>
    ''' Set to 1 only by the Cancel button and read by the copy callbacks and the completion paths.
    ''' </summary>
    Private pbCancel As Integer
    Private RemoteFile As String
    Private UpdateFile As IO.FileStream

    Public Declare Ansi Function CopyFileEx Lib "kernel32.dll" Alias "CopyFileExA" (
        ByVal lpExistingFileName As String,
        ByVal lpNewFileName As String,
        ByVal lpProgressRoutine As Long,
        ByVal lpData As IntPtr,
        ByRef pbCancel As Long,
        ByVal dwCopyFlags As Long
    ) As Long

    ''' <summary>
    ''' CopyFile uses this overload, which takes the progress delegate; pbCancel is passed by value,
    ''' so the copy stops only through the callback's return value.
    ''' </summary>
    Public Declare Auto Function CopyFileEx Lib "kernel32.dll" (
        ByVal lpExistingFileName As String,
        ByVal lpNewFileName As String,
        ByVal lpProgressRoutine As CopyProgressRoutine,
        ByVal lpData As Integer,
        ByVal lpBool As Integer,
        ByVal dwCopyFlags As Integer
    ) As Integer

    ''' <summary>
    ''' Must match the native progress routine's signature, because CopyProgress is passed through
    ''' it.
    ''' </summary>
    Public Delegate Function CopyProgressRoutine(
        ByVal TotalFileSize As Long,
        ByVal TotalBytesTransferred As Long,
        ByVal StreamSize As Long,
        ByVal StreamBytesTransferred As Long,
        ByVal dwStreamNumber As Integer,
        ByVal dwCallbackReason As Integer,
        ByVal hSourceFile As Integer,
        ByVal hDestinationFile As Integer,
        ByVal lpData As Integer
    ) As Integer

    <Flags()>
    Public Enum CopyFileFlags As UInteger
        COPY_FILE_FAIL_IF_EXISTS = 1
        COPY_FILE_RESTARTABLE = 2
        COPY_FILE_OPEN_SOURCE_FOR_WRITE = 4
        COPY_FILE_ALLOW_DECRYPTED_DESTINATION = 8
    End Enum

    ''' <summary>
    ''' The callback returns one of these values to tell CopyFileEx whether to go on.
    ''' </summary>
    Public Enum CopyProgressResult As UInteger
        PROGRESS_CONTINUE = 0
        PROGRESS_CANCEL = 1
        PROGRESS_STOP = 2
        PROGRESS_QUIET = 3
    End Enum

    Public Enum CopyProgressCallbackReason As UInteger
        CALLBACK_CHUNK_FINISHED = &H0
        CALLBACK_STREAM_SWITCH = &H1
    End Enum


    Sub New(RemoteFile As String, LocalFile As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.RemoteFile = RemoteFile
        Dim Parts = RemoteFile.Split("/"c)
        Dim FileName = Parts(Parts.Length - 1)
        Me.LocalFile = LocalFile
        lblInfo.Text = String.Format("Downloading {0} to <BR>{1}", RemoteFile, LocalFile)
        ' With a total of 0 the bar is set to 0 of 100 and the label reads "initialising" until
        ' real figures arrive.
        UpdateProgress(0, 0)
    End Sub

    ''' <summary>
    ''' Setting DialogResult already closes a modal form, so only a modeless one needs the explicit
    ''' Close.
    ''' </summary>
    Sub Finish(ByVal Result As DialogResult)
        DialogResult = Result
        If Not Me.Modal Then Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The flag is set before Finish so that the callbacks and the Shown handler's Catch see a
        ' cancel instead of reporting OK or Abort.
        pbCancel = 1
        Me.CancelToken.Cancel()
        Finish(Windows.Forms.DialogResult.Cancel)
    End Sub

    Private Sub CopyFile(ByVal oldFile As String, ByVal newFile As String)
        ' LongRunning keeps the blocking native copy off the UI thread, and completion goes back
        ' to the UI thread through Invoke.
        Task.Factory.StartNew(Sub()
                                  frmDownloadFile.CopyFileEx(oldFile, newFile, AddressOf CopyProgress, 0, Me.pbCancel, 0)
                                  ' A finished copy closes the window, as CopyProgressHandler does.
                                  If pbCancel = 0 Then Me.Invoke(Sub() Finish(DialogResult.OK))
                              End Sub, TaskCreationOptions.LongRunning)
    End Sub

    ''' <summary>
    ''' Runs on the copy thread for each chunk and passes progress to UpdateProgress, which marshals
    ''' it to the UI thread.
    ''' </summary>
    Private Function CopyProgress(ByVal TotalFileSize As Long, ByVal TotalBytesTransferred As Long, ByVal StreamSize As Long, ByVal StreamBytesTransferred As Long, ByVal dwStreamNumber As Integer, ByVal dwCallbackReason As Integer, ByVal hSourceFile As Integer, ByVal hDestinationFile As Integer, ByVal lpData As Integer) As Integer
        ' PROGRESS_CANCEL is returned while Cancel's flag is set and before the closed form is touched.
        If pbCancel = 1 Then Return CopyProgressResult.PROGRESS_CANCEL
        UpdateProgress(TotalBytesTransferred, TotalFileSize)
        Return CopyProgressResult.PROGRESS_CONTINUE
    End Function

    Private Function CopyProgressHandler(ByVal total As Long,
            ByVal transferred As Long,
            ByVal streamSize As Long,
            ByVal StreamByteTrans As Long,
            ByVal dwStreamNumber As UInteger,
            ByVal reason As CopyProgressCallbackReason,
            ByVal hSourceFile As IntPtr,
            ByVal hDestinationFile As IntPtr,
            ByVal lpData As IntPtr) As Long

        ' Reports OK as soon as the transferred count reaches the total, before it checks the
        ' cancel flag.
        UpdateProgress(transferred, total)
        If transferred = total Then
            Finish(DialogResult.OK)
        End If
        If pbCancel = 1 Then
            Return CopyProgressResult.PROGRESS_CANCEL
        Else
            Return CopyProgressResult.PROGRESS_CONTINUE
        End If
    End Function

    Private Sub frmDownloadFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub ProgressChanged(ByVal totalFileSize As Long?, ByVal totalBytesDownloaded As Long, ByVal progressPercentage As Double?)
        Me.CancelToken.CancelAfter(TimeSpan.FromSeconds(5))
        ' A size the client does not know arrives as Nothing and becomes 0, which gives the
        ' "initialising" display.
        Me.UpdateProgress(totalBytesDownloaded, totalFileSize.GetValueOrDefault())
        If Now.Subtract(Me.LastSpeedCheck).TotalMilliseconds > 2000 Then
            Me.LastSpeedCheck = Now
        End If
    End Sub

    Private Sub UpdateProgress(ByVal transferred As Long, ByVal total As Long)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Long, Long)(AddressOf UpdateProgress), transferred, total)
        Else
            If total = 0 Then
                Me.ProgressBarControl1.Properties.Maximum = 100
                Me.ProgressBarControl1.EditValue = 0
            Else
                Dim myMultiplyer As Double = 1.0
                ' The bar takes Integer values, so large totals are scaled: 5,000,000,000 bytes
                ' gives a multiplier of about 0.43, a Maximum of Integer.MaxValue, and
                ' 2,500,000,000 bytes maps to about 1,073,741,823.
                If total > Integer.MaxValue Then
                    myMultiplyer = Integer.MaxValue / total
                End If
                Me.ProgressBarControl1.Properties.Maximum = CInt(total * myMultiplyer)
                Me.ProgressBarControl1.EditValue = CInt(transferred * myMultiplyer)
            End If
            Me.DownloadAmount = transferred - Me.DownloadAmountUpdate
            ' After more than a second, the bytes gathered become the shown speed and the window
            ' restarts, so 3 MB over 1.2 s shows as 3 MB/s.
            If TimeSpan.FromTicks(Now.Ticks - Me.DownloadStart.Ticks).TotalMilliseconds > 1000 Then
                Me.DownloadSpeed = Me.DownloadAmount
                Me.DownloadAmountUpdate = transferred
                Me.DownloadAmount = 0
                Me.DownloadStart = Now
            End If
            If total = 0 Then
                Me.lblProgress.Text = "initialising"
                Me.lblSpeed.Text = String.Empty
            Else
                Me.lblProgress.Text = String.Format("{0} of {1}", transferred.ToFileSizeDisplay, total.ToFileSizeDisplay)
                Me.lblSpeed.Text = String.Format("{0}/s", Me.DownloadSpeed.ToFileSizeDisplay)
            End If
            ' Forces a repaint, because updates can come quickly from a thread that is otherwise
            ' blocked.
            Me.Refresh()
        End If
    End Sub

    Private Async Sub frmDownloadFile_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.DownloadStart = Now
        Me.DownloadAmount = 0
        Me.DownloadAmountUpdate = 0
        ' The prefix check also matches "https" addresses, and every other path goes to the native
        ' copy.
        If RemoteFile.StartsWith("http") Then
            Try
                Using s As New BelnorexHttpClient(Me.RemoteFile, Me.LocalFile, Me.CancelToken.Token)
                    AddHandler s.ProgressChanged, AddressOf ProgressChanged
                    Await s.StartDownload
                End Using
                Finish(DialogResult.OK)
            Catch ex As Exception
                ' Any failure, including a token timeout, ends as Abort; after the user cancels,
                ' Finish has already run with Cancel.
                If pbCancel <> 1 Then Finish(DialogResult.Abort)
            End Try
        Else
            CopyFile(Me.RemoteFile, Me.LocalFile)
        End If
    End Sub
End Class
End Namespace
