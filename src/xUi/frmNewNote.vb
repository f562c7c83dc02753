' Shows a form whose label displays the title passed to its constructor and whose luReminderFor
' lookup is set up for User objects when the form loads.
Namespace xUi
Public Class frmNewNote
    Public Sub New(Title As String)
        InitializeComponent()
        Me.LabelControl1.Text = Title
    End Sub

    Private Sub frmNewNote_Load(sender As Object, e As EventArgs) Handles Me.Load
        Belnorex.xUtils.LookupEditSetupProvider.SetupLookupEditAsync(Of Belnorex.Data.Objects.User)(luReminderFor, Nothing, False, True, False, False)
    End Sub


    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

    End Sub
End Class
End Namespace
