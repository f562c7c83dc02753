''' <summary>J68, J69: the prompts the program asks through.</summary>
Public Class PromptTests

    <Fact>
    Public Sub CancellingTheIntegerPromptReturnsTheStartValue()
        ' Declared nullable, so if nothing is returned the comparison with 7 fails.
        Dim result As Integer?
        RunSta(Sub()
                   ' Cancel is clicked as soon as the input box opens. ShowInteger must then
                   ' return the start value 7, not the edited value or Nothing.
                   WhenShown(Of DevExpress.XtraEditors.XtraInputBoxForm)(Sub(f) f.CancelButton.PerformClick())
                   result = XtraInputBoxHelper.ShowInteger("Quantity", "How many?", 7)
               End Sub)
        Assert.Equal(7, result)
    End Sub

    <Fact>
    Public Sub TheCountdownBoxClosesItselfWithItsFirstButton()
        Dim result As DialogResult
        Dim caption As String = Nothing
        RunSta(Sub()
                   WhenShown(Of DevExpress.XtraEditors.XtraMessageBoxForm)(Sub(f)
                                          ' Only reads the box's first control once, 600 ms after
                                          ' it opens, while the box counts down. The IsDisposed
                                          ' check skips the read if the box has already closed.
                                          Dim t As New Timer With {.Interval = 600}
                                          AddHandler t.Tick, Sub()
                                                                 t.Stop()
                                                                 If Not f.IsDisposed Then caption = f.Controls(0).Text
                                                             End Sub
                                          t.Start()
                                      End Sub)
                   ' Nobody clicks the box, so the OK result must come from the box closing
                   ' itself.
                   result = XtraMessageBoxEx.Show(2, "Weather unavailable")
               End Sub)
        Assert.Equal(DialogResult.OK, result)
        ' At 600 ms the caption may still read OK (2) or already OK (1), so both are accepted.
        Assert.Matches("^OK \([12]\)$", caption)
    End Sub
End Class
