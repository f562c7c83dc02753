Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J01: a monitor opened through the program's form handler by a user without access to it.</summary>
Public Class BaseFormTests
    Inherits DataTestBase

    Private ReadOnly Handler As New FormHandler

    Private Sub SignIn(user As String)
        DataModule.SignIn(user)
        CommunicationModule.Connect(DataModule.CurrentUserId, user, user)
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    <Fact>
    Public Sub AUserWithoutAccessIsToldNoAccessAndTheMonitorCloses()
        SignIn("tom")
        Dim title As String = Nothing
        Dim shown As Boolean
        RunSta(Sub()
                   WhenShown(Of DevExpress.XtraEditors.XtraMessageBoxForm)(Sub(f)
                                          title = f.Text
                                          f.Close()
                                      End Sub)
                   Handler.OpenMonitor(Of Sale)()
                   Application.DoEvents()
                   shown = Handler.OpenForms.OfType(Of BaseMonitor).Any(Function(m) m.Visible AndAlso Not m.IsDisposed)
               End Sub)
        CommunicationModule.CurrentBmsClient.Disconnect()
        Assert.Equal("No Access", title)
        Assert.False(shown)
    End Sub
End Class
