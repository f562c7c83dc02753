Imports System.Threading
Imports Belnorex.Communication
Imports Belnorex.Data

Namespace Jobs

    ''' <summary>An exception escaping a UI event, with the program started as Sub Main starts it.</summary>
    Public Class UiErrorTests
        Inherits DataTestBase

        <Fact>
        Public Sub AnErrorInAHandlerIsReportedAndTheMainWindowStaysOpen()
            ' Storage is pointed at the test folder before Main runs, so the program starts on the
            ' test's data.
            DataModule.StorageFolder = Folder
            Dim seen As New List(Of String)
            Dim stayed = False
            Try
                RunSta(Sub()
                           ' The scenario runs once the program's main window is shown, and
                           ' Program.Main below blocks until that window closes.
                           WhenShown(Of frmMain)(Sub(main)
                                                     Answer(DialogResult.OK, seen)
                                                     Dim failing As New Form
                                                     ' The exception is thrown from the Load event, which
                                                     ' Show raises, so it escapes a UI event handler.
                                                     AddHandler failing.Load, Sub() Throw New InvalidOperationException("The column is read-only")
                                                     failing.Show()
                                                     ' DoEvents lets the exception reach the program's
                                                     ' thread exception handler, whose message is
                                                     ' answered and recorded in seen.
                                                     Application.DoEvents()
                                                     stayed = main.Visible
                                                     failing.Close()
                                                     main.Close()
                                                 End Sub)
                           Program.Main({})
                       End Sub)
            Finally
                ' Main attaches the static ReportThreadException to Application.ThreadException; a
                ' delegate made from the same static method compares equal, so RemoveHandler
                ' detaches it even if the test failed.
                Dim report = [Delegate].CreateDelegate(GetType(ThreadExceptionEventHandler), GetType(Program).GetMethod("ReportThreadException", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static))
                RemoveHandler Application.ThreadException, DirectCast(report, ThreadExceptionEventHandler)
                ' The null-conditional call allows for Main failing before a client connection was
                ' made.
                CommunicationModule.CurrentBmsClient?.Disconnect()
            End Try
            Assert.True(stayed)
            Assert.Contains(seen, Function(m) m.StartsWith("Error Occurred") AndAlso m.Contains("The column is read-only"))
        End Sub

    End Class

End Namespace
