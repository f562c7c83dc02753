Namespace Splash
    ''' <summary>The start-up splash: the program's name and what the start is loading (run on its own thread by SplashManager).</summary>
    Public Class frmSplash
        Inherits Form
        Implements ISplashStatusDisplay

        Private ReadOnly lblStatus As New Label With {.Dock = DockStyle.Bottom, .Height = 30, .TextAlign = ContentAlignment.MiddleCenter, .Text = "Starting..."}

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            Size = New Size(420, 200)
            BackColor = Color.White
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = "Belnorex", .Font = New Font(Font.FontFamily, 24, FontStyle.Bold)})
            Controls.Add(lblStatus)
        End Sub

        Public ReadOnly Property Status As String
            Get
                Return lblStatus.Text
            End Get
        End Property

        Public Sub UpdateLabel(Message As String) Implements ISplashStatusDisplay.UpdateLabel
            If IsHandleCreated Then ' Mono can answer InvokeRequired False while the splash thread still builds its label
                BeginInvoke(Sub() lblStatus.Text = Message)
            Else
                lblStatus.Text = Message
            End If
        End Sub
    End Class
End Namespace
