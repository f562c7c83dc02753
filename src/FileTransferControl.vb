' Displays and controls one file transfer. Setting Transfer hooks its progress and state events,
' and those handlers update the progress bar, the labels and which of the pause, resume and cancel
' buttons are visible. Start, Abort and the buttons pass commands to the transfer, and
' OnStateChanged responds to the resulting state. Handlers are detached when the transfer is
' replaced or the control is disposed. Transfer must be set before Start, Abort, Pause or Resume
' is called.
Imports Belnorex.Communication
Imports Belnorex.Extensions

Public Class FileTransferControl

    ''' <summary>
    ''' Fired when the file transfer completes or is aborted
    ''' </summary>
    Public Event TransferComplete As EventHandler

    Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Gray at alpha 50 of 255; the SupportsTransparentBackColor style set just above is what
        ' allows a partly transparent background.
        BackColor = Color.FromArgb(50, Color.Gray)
    End Sub

    Sub New(ByRef TransferInfo As FileTransferBase)
        Me.New()
        ' Assigns through the property rather than the field, so the handlers are attached and the
        ' labels are filled.
        Transfer = TransferInfo
    End Sub

    ''' <summary>
    ''' Gets or Sets the FileTransferInfo object containing information about the file transfer we're monitoring
    ''' </summary>
    Public Overloads Property Transfer() As FileTransferBase
        Get
            Return fTransfer
        End Get
        Set(ByVal value As FileTransferBase)
            ' Detaching first stops a replaced transfer from still updating this control.
            If fTransfer IsNot Nothing Then
                'Release any event handlers we've registered with the previous fTransfer object
                RemoveHandler fTransfer.TransferProgressed, AddressOf OnTransferProgressed
                RemoveHandler fTransfer.StateChanged, AddressOf OnStateChanged
            End If

            fTransfer = value

            ' A newly assigned transfer shows neither button until Start or a state change picks
            ' one.
            btnResume.Hide()
            btnPause.Hide()

            If fTransfer IsNot Nothing Then
                TitleLabel.Text = fTransfer.GetTitle
                TransferFileLabel.Text = fTransfer.GetDescription

                'Register event handlers to monitor the progress of the file transfer and update our UI accordingly
                AddHandler fTransfer.TransferProgressed, AddressOf OnTransferProgressed
                AddHandler fTransfer.StateChanged, AddressOf OnStateChanged
            End If
        End Set
    End Property
    Private fTransfer As FileTransferBase

    Public Sub Abort()
        fTransfer.Abort()
    End Sub

    Public Sub Start()
        fTransfer.Start()
        ' Shows Pause right away instead of waiting for StateChanged to report Active.
        ShowPauseButton()
    End Sub

    Private Sub btnCancelTransfer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Abort()
    End Sub

    Private Sub btnPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPause.Click
        fTransfer.Pause()
    End Sub

    Private Sub btnResume_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResume.Click
        fTransfer.Resume()
    End Sub

    Private Sub OnStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Reads the field rather than sender, so the display follows only the current transfer.
        Select Case fTransfer.State
            Case FileTransferBase.FileTransferState.Aborted, FileTransferBase.FileTransferState.Complete
                btnResume.Hide()
                btnPause.Hide()
                btnCancel.Hide()
                lblError.Hide()

                ' Aborted and Complete raise the same event with empty args; listeners must read
                ' Transfer.State to tell them apart.
                RaiseEvent TransferComplete(Me, New EventArgs)

            Case FileTransferBase.FileTransferState.Paused
                ShowResumeButton()
                lblError.Hide()

            ' Resume stays available after a failure. TransferException is read without a null
            ' check, so the transfer must set it before reporting Failed.
            Case FileTransferBase.FileTransferState.Failed
                ShowResumeButton()
                ProgressLabel.Text = "<color=red>Transfer failed</color>"
                lblError.Text = String.Format("<color=red><b>Error Details</b></color><br>{0}", Transfer.TransferException.Message)
                lblError.Show()

            Case FileTransferBase.FileTransferState.Active
                ShowPauseButton()
                lblError.Hide()
        End Select
    End Sub

    Private Sub OnTransferProgressed(ByVal sender As Object, ByVal e As EventArgs)
        ' PercentComplete is scaled as a fraction, so 0.25 becomes 25.
        UploadProgress.EditValue = fTransfer.PercentComplete * 100
        ProgressLabel.Text = String.Format("{0} of {1} transferred<br>{2}", fTransfer.TransferredBytes.ToFileSizeDisplay, fTransfer.TotalBytes.ToFileSizeDisplay, fTransfer.SpeedKBPerSecondDisplay)
    End Sub

    Private Sub ShowPauseButton()
        btnResume.Hide()
        btnPause.Show()
    End Sub

    Private Sub ShowResumeButton()
        btnPause.Hide()
        btnResume.Show()
    End Sub

    ''' <summary>
    ''' Mirrors the detachment in the Transfer setter.
    ''' </summary>
    Private Sub FileTransferControl_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Disposed
        If fTransfer IsNot Nothing Then
            RemoveHandler fTransfer.TransferProgressed, AddressOf OnTransferProgressed
            RemoveHandler fTransfer.StateChanged, AddressOf OnStateChanged
        End If
    End Sub

    Private Sub TableLayoutPanel1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub

End Class
