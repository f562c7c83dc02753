Imports Belnorex.xUi
Imports DevExpress.XtraEditors

Namespace Jobs

    ''' <summary>J09: a broken rule of the new client shows its message beside the field it names.</summary>
    Public Class RuleMessageTests
        Inherits JobTestBase

        <Fact>
        Public Sub J09_ABrokenRuleShowsItsMessageBesideItsField()
            RunUi(Sub()
                      Dim f As New frmNewClient
                      Handler.OpenForm(f, FormHandlerBase.OpenFormType.Normal)
                      Dim dealers = FindControl(Of CheckedListBoxControl)(f, "lstDealer")
                      ' Waits until the dealer list has loaded its two items before the second one
                      ' is checked.
                      WaitFor(Function() dealers.ItemCount = 2)
                      dealers.SetItemChecked(1, True)
                      FindButton(f, "Next >").PerformClick()
                      FindControl(Of TextEdit)(f, "txtTradingNameToSearch").EditValue = "Coastal Plumbing"
                      ' Searching for a trading name and then choosing New Client brings up the
                      ' client edit control whose rules are tested below.
                      FindControl(Of SimpleButton)(f, "btnNewClient").PerformClick()
                      Dim edit = FindControl(Of BelnorexClientSimpleEdit)(f, "BelnorexClientSimpleEdit1")
                      Dim provider = Member(Of DXErrorProvider.DXErrorProvider)(edit, "errProvider")
                      Dim tradingName = Member(Of TextEdit)(edit, "txtTradingName")
                      Dim abn = Member(Of TextEdit)(edit, "txtABN")
                      ' An empty trading name breaks the name rule. A 4-digit ABN breaks the
                      ' 11-digit rule. Each message is read from the error provider for its own
                      ' editor.
                      tradingName.EditValue = ""
                      abn.EditValue = "1234"
                      Assert.Equal("Trading name or legal name is required", provider.GetError(tradingName))
                      Assert.Equal("ABN must have 11 digits", provider.GetError(abn))
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
