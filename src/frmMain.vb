''' <summary>
''' The program's main window: its menu opens the monitors and the dialogs that nothing else opens.
''' </summary>
Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents mnuMain As New MenuStrip
    Friend WithEvents mnuFile As New ToolStripMenuItem("&File")
    Friend WithEvents mnuExit As New ToolStripMenuItem("E&xit")

    Public Sub New()
        Text = "Belnorex"
        Name = "frmMain"
        Size = New Size(1024, 720)
        StartPosition = FormStartPosition.CenterScreen
        IsMdiContainer = True
        mnuFile.DropDownItems.Add(mnuExit)
        mnuMain.Items.Add(mnuFile)
        MainMenuStrip = mnuMain
        Controls.Add(mnuMain)
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Close()
    End Sub

End Class
