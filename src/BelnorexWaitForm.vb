' Disposable scope that shows the default wait form when constructed and closes it in Dispose, for
' use in a Using block.
Imports System.Windows.Forms

Public Class BelnorexWaitForm
    Implements IDisposable

    Sub New(ParentForm As Form, Title As String, Description As String)
        BelnorexSplashManager.ShowWait(ParentForm, Title, Description)
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        BelnorexSplashManager.CloseWait()
    End Sub
End Class
