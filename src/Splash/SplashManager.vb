Imports System.Threading
Imports System.Windows.Forms
Imports Belnorex.Core.Licensing

Namespace Splash
''' <summary>
''' Hosts a splash form of type T on its own thread. The lock keeps Start and Stop from overlapping.
''' </summary>
Public Class SplashManager(Of T As {New, System.Windows.Forms.Form})
    Friend SplashForm As T
    Private InProgress As New Object

    Public Sub [Start]()

        'Start can only be used once per App Domain 
        SyncLock InProgress
            'Ensure singleton and trivially release the lock. 
            If SplashForm IsNot Nothing Then

                Exit Sub

            End If
            ' CreateSplashForm calls Application.Run inside this task, giving the form its own
            ' message loop apart from the caller's thread.
            Task.Factory.StartNew(AddressOf CreateSplashForm)


            'Allows start method to return when splashscreen created and its handle exists 
            While SplashForm Is Nothing OrElse Not SplashForm.IsHandleCreated

                Application.DoEvents()
            End While
        End SyncLock

    End Sub

    Public Sub [Stop]()

        'Force close of the splash form from the UI thread 
        'Wait in a loop until the form thread completes (blocks the UI thread) 
        SyncLock InProgress
            Dim splash As T = SplashForm
            If splash IsNot Nothing Then
                'Wait for splash to show before closing 
                If splash.IsHandleCreated AndAlso Not splash.IsDisposed And Not splash.Disposing Then
                    ' Close must run on the splash thread that owns the handle, so the call is
                    ' marshalled there.
                    splash.Invoke(Sub() splash.Close())
                End If

                While SplashForm IsNot Nothing

                    Application.DoEvents()
                End While
            End If
        End SyncLock

    End Sub

    Private Sub CreateSplashForm()

        SplashForm = New T()

        AddHandler SplashForm.FormClosing, AddressOf OnSpalshFormClosing

        Application.Run(SplashForm)

    End Sub

    Public Sub UpdateLabel(Message As String)
        If SplashForm Is Nothing Then

            Exit Sub
        End If
        ' Forms without this interface ignore status messages.
        If TypeOf SplashForm Is ISplashStatusDisplay Then
            DirectCast(SplashForm, ISplashStatusDisplay).UpdateLabel(Message)
        End If


    End Sub
    Public Sub UpdateLicense(license As BmsLicense)
        If SplashForm Is Nothing Then

            Exit Sub

        End If

        If TypeOf SplashForm Is ISplashLicenseDisplay Then
            DirectCast(SplashForm, ISplashLicenseDisplay).UpdateLicense(license)
        End If


    End Sub

    Public ReadOnly Property Form As T
        Get
            Return SplashForm
        End Get
    End Property


    Private Sub OnSpalshFormClosing(sender As Object, e As FormClosingEventArgs)

        ' Clearing the field ends the wait loop in Stop and lets a later Start create a new form.
        SplashForm = Nothing

    End Sub

End Class
End Namespace
