Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid

Namespace Jobs

    ''' <summary>J12: another client picked on a sale's client card, and the sale saved.</summary>
    Public Class ClientSaleBindingTests
        Inherits JobTestBase

        <Fact>
        Public Sub ChangingTheCardsClientIsTheSalesClientAndLeavesBothClientsAsTheyWere()
            RunUi(Sub()
                      Dim f = OpenDetail(Of Sale)(74)
                      ShowPage(f, "Sale")
                      Dim buttons = FindControl(Of ButtonEdit)(f, "ButtonEdit1")
                      ' The handler is registered before the button click, so it is ready for the
                      ' selection dialog that the click opens; it searches by trading name and
                      ' presses Enter on the results grid to pick the focused row.
                      WhenShown(Of frmSelectClient)(Sub(dlg)
                                                        FindControl(Of TextEdit)(dlg, "txtTradingNameToSearch").EditValue = "harbour cafe"
                                                        FindControl(Of SimpleButton)(dlg, "btnSearch").PerformClick()
                                                        PressEnter(FindControl(Of GridControl)(dlg, "grdClient"))
                                                    End Sub)
                      ' Buttons(1) is the edit's second button, the one that opens the client
                      ' selection dialog.
                      buttons.PerformClick(buttons.Properties.Buttons(1))
                      ' The card's name label already shows the picked client before anything is
                      ' saved.
                      Assert.Equal("Harbour Cafe", FindControl(Of Control)(f, "lblNameData").Text)
                      Assert.True(f.Save())
                      CloseAll()
                  End Sub)
            ' A new session reads what the save stored, not the objects still held by the closed
            ' form.
            Using s = DataModule.CreateSession()
                Dim harbour = s.GetObjectByKey(Of Entity)(42), summit = s.GetObjectByKey(Of Entity)(43)
                ' Both clients are compared field by field with their seed values, so the pick
                ' must change only which client the sale points to and write nothing into either
                ' client record.
                Assert.Equal({"Harbour Cafe", "51824753556", "38", "Chris", "Chris Cook"}, {harbour.TradingName, harbour.ABN, CStr(harbour.Industry.ID), harbour.Contact1FirstName, harbour.Contact1DisplayName})
                Assert.Equal(42, s.GetObjectByKey(Of Sale)(74).Client.ID)
                Assert.Equal({"Summit Builders", "33102417032", "39", "Dana", "Dana Stone"}, {summit.TradingName, summit.ABN, CStr(summit.Industry.ID), summit.Contact1FirstName, summit.Contact1DisplayName})
            End Using
        End Sub

    End Class

End Namespace
