Imports Belnorex
Imports DevExpress.XtraEditors

''' <summary>
''' This class has no base class and uses only the UiRunner module's helpers.
''' </summary>
Public Class PasswordBoxTests

    <Fact>
    Public Sub ShowReturnsThePasswordTypedAfterOk()
        ' The result is set on the STA thread and read here after RunSta has joined that thread.
        Dim result As PasswordBox.PasswordBoxResult = Nothing
        RunSta(Sub()
                   ' The handler must be registered before Show, because Show blocks in a modal
                   ' loop, and the timer fires inside that loop.
                   WhenShown(Of PasswordBox)(Sub(f)
                                                 FindControl(Of TextEdit)(f, "txtPass1").Text = "s3cret"
                                                 FindControl(Of SimpleButton)(f, "btnOK").PerformClick()
                                             End Sub)
                   result = PasswordBox.Show("Enter the password", "Sign in", False)
               End Sub)
        Assert.True(result.Result)
        Assert.Equal("s3cret", result.Password)
    End Sub

    <Fact>
    Public Sub CancelGivesNoPassword()
        Dim result As PasswordBox.PasswordBoxResult = Nothing
        RunSta(Sub()
                   WhenShown(Of PasswordBox)(Sub(f)
                                                 FindControl(Of TextEdit)(f, "txtPass1").Text = "typed"
                                                 ' Text is typed before Cancel so the test shows that
                                                 ' typed text is dropped.
                                                 FindControl(Of SimpleButton)(f, "btnCancel").PerformClick()
                                             End Sub)
                   result = PasswordBox.Show("Enter the password", "Sign in", True)
               End Sub)
        Assert.False(result.Result)
        ' A cancelled box returns an empty string, not Nothing.
        Assert.Equal(String.Empty, result.Password)
    End Sub

End Class
