Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraWizard

Namespace Jobs

    ''' <summary>J09: the new client wizard, opened as the main window's "New Client" opens it.</summary>
    Public Class NewClientTests
        Inherits JobTestBase

        ''' <summary>
        ''' The wizard is opened through the handler as a normal form, so the detail form it opens
        ''' on Finish is created through the same handler.
        ''' </summary>
        Private Function OpenWizard() As frmNewClient
            Dim f As New frmNewClient
            Handler.OpenForm(f, FormHandlerBase.OpenFormType.Normal)
            Return f
        End Function

        Private Shared Function Wizard(f As Form) As WizardControl
            Return FindControl(Of WizardControl)(f, "BelnorexWizardControl1")
        End Function

        <Fact>
        Public Sub TheWizardSavesANewClientOfTheChosenDealerAndOpensIt()
            RunUi(Sub()
                       Dim f = OpenWizard()
                       Dim dealers = FindControl(Of CheckedListBoxControl)(f, "lstDealer")
                       ' Dealers load in the background; the two-dealer list must be filled before
                       ' one is ticked.
                       WaitFor(Function() dealers.ItemCount = 2)
                       dealers.SetItemChecked(1, True)
                       FindButton(f, "Next >").PerformClick()
                       ' With a dealer ticked, Next moves to the search page.
                       Assert.Equal("pageSearch", Wizard(f).SelectedPage.Name)
                       FindControl(Of TextEdit)(f, "txtTradingNameToSearch").EditValue = "Coastal Plumbing"
                       ' btnNewClient builds a client from the typed trading name under the ticked
                       ' dealer, which the edit control below exposes.
                       FindControl(Of SimpleButton)(f, "btnNewClient").PerformClick()
                       Dim client = FindControl(Of BelnorexClientSimpleEdit)(f, "BelnorexClientSimpleEdit1").Client
                       Assert.Equal("Northside Communications", client.Dealer.TradingName)
                       Assert.Equal("Coastal Plumbing", client.TradingName)
                       FindButton(f, "Finish").PerformClick()
                       ' Finish saves the client and opens a detail form for it; Single checks
                       ' that exactly one such form is open and that its key is the new client's.
                       Dim opened = Application.OpenForms.OfType(Of BaseDetailForm).Single
                       Assert.Equal(client.ID, opened.DetailKey)
                       ' A fresh session proves the dealer was written to the database, not just
                       ' set on the wizard's object.
                       Using s = DataModule.CreateSession()
                           Assert.Equal("Northside Communications", s.GetObjectByKey(Of Entity)(client.ID).Dealer.TradingName)
                       End Using
                       CloseAll()
                   End Sub)
        End Sub

        <Fact>
        Public Sub WithOneDealerTheWizardSkipsToTheSearchPage()
            ' Dealer 19 is deleted and the delete committed before the wizard opens, so its dealer
            ' list loads with a single dealer.
            Using s = DataModule.CreateSession()
                s.GetObjectByKey(Of Dealer)(19).Delete()
                s.CommitChanges()
            End Using
            RunUi(Sub()
                       Dim f = OpenWizard()
                       ' With one dealer the wizard ticks it and moves to the search page without
                       ' a Next click.
                       WaitFor(Function() Wizard(f).SelectedPage.Name = "pageSearch")
                       Assert.Equal(1, FindControl(Of CheckedListBoxControl)(f, "lstDealer").CheckedItemsCount)
                       CloseAll()
                   End Sub)
        End Sub

        ''' <summary>
        ''' HarbourCafe is the key of the seeded client the search below is expected to open.
        ''' </summary>
        Private Const HarbourCafe = 42

        <Fact>
        Public Sub TheSearchPageFindsAnExistingClientAndOpensItInsteadOfANewOne()
            RunUi(Sub()
                       Dim f = OpenWizard()
                       WaitFor(Function() FindControl(Of CheckedListBoxControl)(f, "lstDealer").ItemCount = 2)
                       FindButton(f, "Next >").PerformClick()
                       ' The search text is lower case and only part of the name, yet it finds
                       ' exactly one client.
                       FindControl(Of TextEdit)(f, "txtTradingNameToSearch").EditValue = "harbour"
                       FindControl(Of SimpleButton)(f, "btnSearch").PerformClick()
                       Dim grid = FindControl(Of DevExpress.XtraGrid.GridControl)(f, "grdClient")
                       WaitFor(Function() DirectCast(grid.MainView, DevExpress.XtraGrid.Views.Grid.GridView).RowCount = 1)
                       ' Enter on the found row opens that existing client's detail form instead
                       ' of creating a new client.
                       PressEnter(grid)
                       Dim opened = Application.OpenForms.OfType(Of BaseDetailForm).Single
                       Assert.Equal(HarbourCafe, opened.DetailKey)
                       CloseAll()
                   End Sub)
        End Sub

    End Class

End Namespace
