Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

Namespace Jobs

    ''' <summary>J22: "Create new lead sale" on a client's interest level.</summary>
    Public Class InterestLeadTests
        Inherits JobTestBase

        ''' <summary>
        ''' Compares captions with every "&amp;" removed, so a mnemonic caption such as "&amp;OK"
        ''' matches "OK"; First throws if no button matches.
        ''' </summary>
        Private Shared Function ButtonOf(f As Form, text As String) As IButtonControl
            Return AllControls(f).OfType(Of IButtonControl).First(Function(b) DirectCast(b, Control).Text.Replace("&", "") = text)
        End Function

        ''' <summary>
        ''' Hosts the interest-level grid for client 42 on a bare form, clicks its create-lead
        ''' button and answers each modal dialog from a timer. A saved sale must follow, in category
        ''' "New business", whose proposed solution contains the typed description, and the interest
        ''' level's comment must name the new sale's ID.
        ''' </summary>
        <Fact>
        Public Sub ALeadSaleIsCreatedAndSavedForTheClient()
            RunUi(Sub()
                      Using s = DataModule.CreateSession()
                          Dim client = s.GetObjectByKey(Of Entity)(42)
                          Dim grid As New BelnorexGridInterestLevels With {.Dock = DockStyle.Fill}
                          Dim host As New Form With {.Size = New Size(900, 600)}
                          host.Controls.Add(grid)
                          host.Show()
                          grid.Collection = client.InterestLevels
                          Dim view = DirectCast(FindControl(Of DevExpress.XtraGrid.GridControl)(grid, "grdInterest").MainView, DevExpress.XtraGrid.Views.Base.ColumnView)
                          ' The client must have exactly one interest level row, which is then
                          ' focused for the lead button to act on.
                          WaitFor(Function() view.RowCount = 1)
                          view.FocusedRowHandle = 0
                          Dim answers As New List(Of String)
                          ' PerformClick below does not return while the dialogs are open, but
                          ' their modal loops still run WinForms timers, so the answers come from
                          ' ticks every 100 ms.
                          Dim timer As New Timer With {.Interval = 100}
                          AddHandler timer.Tick, Sub()
                                                     ' Takes the last visible modal form; with none open
                                                     ' the tick does nothing.
                                                     Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                                     ' A title already answered is skipped, so a dialog
                                                     ' that is still closing is not answered again on the
                                                     ' next tick.
                                                     If f Is Nothing OrElse answers.Contains(f.Text) Then Return
                                                     If TypeOf f Is XtraInputBoxForm Then
                                                         Dim edit = DirectCast(f, XtraInputBoxForm).Editor
                                                         If f.Text = "Sale Category" Then
                                                             ' The category dialog is left alone until its lookup
                                                             ' has a data source; the title is not recorded yet,
                                                             ' so a later tick tries again.
                                                             If TryCast(edit, LookUpEdit)?.Properties.DataSource Is Nothing Then Return
                                                             ' Category 68 is the one the test later expects to
                                                             ' be titled "New business".
                                                             edit.EditValue = 68
                                                         Else
                                                             edit.EditValue = "Call back"
                                                         End If
                                                         ' The title is recorded before OK is clicked, so the
                                                         ' order of answers matches the order in which the
                                                         ' dialogs appeared.
                                                         answers.Add(f.Text)
                                                         ButtonOf(f, "OK").PerformClick()
                                                     Else
                                                         ' Any other modal is answered with Yes, except "Sale
                                                         ' Created", which gets No.
                                                         answers.Add(f.Text)
                                                         ' The sale form is not opened here: closing it fails in BelnorexGridVendorService.Dispose (reported).
                                                         ButtonOf(f, If(f.Text = "Sale Created", "No", "Yes")).PerformClick()
                                                     End If
                                                 End Sub
                          timer.Start()
                          Dim lead = FindControl(Of ButtonEdit)(grid, "btnCreateNewLead")
                          lead.PerformClick(lead.Properties.Buttons(0))
                          timer.Stop()
                          ' The dialogs must appear in exactly this order and no others, each
                          ' answered once.
                          Assert.Equal({"Create new lead sale", "Lead Description", "Sale Category", "Sale Created"}, answers.ToArray)
                          ' Finds the sale by the text typed into the "Lead Description" box;
                          ' Single fails unless exactly one of the client's sales has it.
                          Dim sale = client.Sales.Cast(Of Sale).Single(Function(x) x.SolutionProposed IsNot Nothing AndAlso x.SolutionProposed.Contains("Call back"))
                          Assert.Equal("New business", sale.Category.Title)
                          ' IsNew being False shows the sale was saved and not only created.
                          Assert.False(sale.IsNew)
                          Assert.Contains($"Sale created: {sale.ID}", client.InterestLevels.Cast(Of EntityInterestLevel).Single.Comment)
                          host.Dispose()
                      End Using
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
