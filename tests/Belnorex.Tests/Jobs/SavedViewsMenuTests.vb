Imports Belnorex.xUi

Namespace Jobs

    ''' <summary>Tools > Saved Views from the main window's menu.</summary>
    Public Class SavedViewsMenuTests
        Inherits JobTestBase

        ''' <summary>
        ''' Saved Views from the main menu opens the customisation manager. Its private Key is read
        ''' and the form is closed inside the shown handler. Key is captured outside RunUi and
        ''' asserted afterwards, so a mismatch is reported from the test thread.
        ''' </summary>
        <Fact>
        Public Sub SavedViewsOpensTheSalesMonitorsViews()
            Dim key As String = Nothing
            RunUi(Sub()
                      Using main As New frmMain
                          WhenShown(Of frmUICustomisationManage)(Sub(f)
                                                                     key = Member(Of String)(f, "Key")
                                                                     f.Close()
                                                                 End Sub)
                          Member(Of DevExpress.XtraBars.BarManager)(main, "barManager").Items.First(Function(i) i.Caption = "Saved Views").PerformClick()
                      End Using
                  End Sub)
            Assert.Equal("frmSaleMonitorgrdvMain", key)
        End Sub

    End Class

End Namespace
