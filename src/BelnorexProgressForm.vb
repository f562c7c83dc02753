' Disposable scope for the shared progress splash screen: the constructor shows it, the update
' methods forward to BelnorexSplashManager, and Dispose closes it, so a Using block closes it even
' when an exception is thrown.
Imports System.Windows.Forms

Public Class BelnorexProgressForm
    Implements IDisposable

    Sub New(ParentForm As Form, Title As String, Description As String, status As String, value As Integer, max As Integer)
        BelnorexSplashManager.ShowProgress(ParentForm, Title, Description, status, value, max)
    End Sub

    Public Sub UpdateValue(value As Integer)
        BelnorexSplashManager.UpdateProgress(value)
    End Sub

    Public Sub UpdateStatus(status As String)
        BelnorexSplashManager.UpdateStatus(status)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        BelnorexSplashManager.CloseProgress()
    End Sub
End Class
