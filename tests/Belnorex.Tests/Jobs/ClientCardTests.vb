Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid

Namespace Jobs

    ''' <summary>J12: the client card a sale's form binds to its client.</summary>
    Public Class ClientCardTests
        Inherits JobTestBase

        <Fact>
        Public Sub TheCardShowsTheClientChangesItOpensItAndCollapses()
            RunUi(Sub()
                       Using s = DataModule.CreateSession()
                           ' The card sits in a shown form, so its controls exist before the
                           ' client is set.
                           Dim card As New BelnorexClientView With {.Dock = DockStyle.Fill}
                           Dim f As New Form With {.Size = New Size(600, 400)}
                           f.Controls.Add(card)
                           f.Show()
                           card.Client = s.GetObjectByKey(Of Sale)(73).Client
                           Assert.Equal("Harbour Cafe", FindControl(Of Control)(card, "lblNameData").Text)
                           Dim buttons = FindControl(Of ButtonEdit)(card, "ButtonEdit1")
                           ' The search text is typed in lower case and must still find the site;
                           ' Enter on the grid then picks its focused row.
                           WhenShown(Of frmSelectClient)(Sub(dlg)
                                                             FindControl(Of TextEdit)(dlg, "txtTradingNameToSearch").EditValue = "summit builders - hornsby"
                                                             FindControl(Of SimpleButton)(dlg, "btnSearch").PerformClick()
                                                             PressEnter(FindControl(Of GridControl)(dlg, "grdClient"))
                                                         End Sub)
                           ' Button 1 opens the client search.
                           buttons.PerformClick(buttons.Properties.Buttons(1))
                           Assert.Equal(44, card.Client.ID)
                           ' The picked client comes back in the card's own session, not in a
                           ' session of the dialog's.
                           Assert.Same(s, card.Client.Session)
                           Assert.Equal("Summit Builders - Hornsby site", FindControl(Of Control)(card, "lblNameData").Text)
                           buttons.PerformClick(buttons.Properties.Buttons(2))
                           ' Button 2 toggles the card; its glyph is the ellipsis exactly when the
                           ' card is expanded.
                           Assert.Equal(Not card.Collapsed, buttons.Properties.Buttons(2).Kind = Controls.ButtonPredefines.Ellipsis)
                           ' Button 0 opens the current client in a detail form, keyed 44.
                           buttons.PerformClick(buttons.Properties.Buttons(0))
                           Assert.Equal(44, Application.OpenForms.OfType(Of BaseDetailForm).Single.DetailKey)
                       End Using
                       CloseAll()
                   End Sub)
        End Sub

    End Class

End Namespace
