' Static helpers over the DevExpress SplashScreenManager defaults: a wait form with a title and
' description, and a progress splash screen whose values are scaled to percent against the max
' given to ShowProgress. ShowProgress must come before UpdateProgress so that the max is set, and
' CloseWait and CloseProgress end the matching screen.
Imports System.Windows.Forms
Imports DevExpress.XtraSplashScreen

Public Class BelnorexSplashManager
    Inherits SplashScreenManager

    Private Shared CurrentProgressMax As Integer = 100

    Public Shared Sub ShowWait(ParentForm As Form, Title As String, Optional Description As String = "")
        SplashScreenManager.ShowDefaultWaitForm(ParentForm, False, True, Title, Description)
    End Sub

    Public Shared Sub ShowWait(Title As String, Optional Description As String = "")
        SplashScreenManager.ShowDefaultWaitForm(Nothing, False, True, Title, Description)
    End Sub

    Public Shared Sub CloseWait()
        SplashScreenManager.CloseDefaultWaitForm()
    End Sub

    Private Shared Function GetRealProgressValue(value As Integer) As Integer
        ' The division is floating-point and CInt rounds half to even, so value 3 of max 8 gives
        ' 37.5 and then 38; a max of zero makes CInt throw OverflowException.
        Return CInt(value / CurrentProgressMax * 100)
    End Function

    Public Shared Sub ShowProgress(ParentForm As Form, Title As String, Description As String, Status As String, value As Integer, max As Integer)
        CurrentProgressMax = max
        ShowDefaultProgressSplashScreen(Status)
        SetDefaultProgressSplashScreenValue(False, GetRealProgressValue(value))
    End Sub

    Public Shared Sub UpdateProgress(value As Integer)
        SetDefaultProgressSplashScreenValue(False, GetRealProgressValue(value))
    End Sub

    Public Shared Sub UpdateStatus(status As String)
        SetDefaultSplashScreenStatus(False, status)
    End Sub

    Public Shared Sub CloseProgress()
        CloseDefaultSplashScreen()
    End Sub

End Class
