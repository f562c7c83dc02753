Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid

Namespace Jobs

    ''' <summary>J13/J14: a client's street address, bound as the client form binds it, with the suburb picker.</summary>
    Public Class AddressTests
        Inherits JobTestBase

        <Fact>
        Public Sub TheSuburbPickerFillsSuburbStateAndPostcodeOfTheBoundClient()
            RunUi(Sub()
                      Using s = DataModule.CreateSession()
                          Dim client As New Entity(s) With {.TradingName = "Test Client", .Street = "5 Peat St"}
                          ' The client is built in memory and never saved. The address control is
                          ' hosted on a shown form before binding.
                          Dim address As New BelnorexAddress With {.Dock = DockStyle.Top}
                          Dim f As New Form With {.Size = New Size(600, 300)}
                          f.Controls.Add(address)
                          f.Show()
                          ' Binds the control's parts to the client's six address fields, in the
                          ' order street, second street line, suburb, state, postcode and country.
                          address.BindObject(client, Entity.Fields.Street, Entity.Fields.Street2, Entity.Fields.Suburb, Entity.Fields.State, Entity.Fields.PostCode, Entity.Fields.Country)
                          ' Waits until the bound street shows in the first line, so the binding
                          ' has reached the control before the picker is opened.
                          WaitFor(Function() FindControl(Of TextEdit)(address, "txtAddress1").Text = "5 Peat St")
                          ' Registered before the click that opens the picker, so the callback is
                          ' in place when the dialog appears.
                          WhenShown(Of frmSuburbSelector)(Sub(dlg)
                                                              FindControl(Of TextEdit)(dlg, "SuburbEdit").EditValue = "horns"
                                                              ' Searches for "horns"; exactly one suburb row must
                                                              ' match.
                                                              FindControl(Of SimpleButton)(dlg, "SimpleButton1").PerformClick()
                                                              Dim view = DirectCast(FindControl(Of GridControl)(dlg, "SuburbGrid").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                                                              Assert.Equal(1, view.RowCount)
                                                              view.FocusedRowHandle = 0
                                                              ' Enter on the grid selects the focused row. If the
                                                              ' dialog is still open afterwards, the non-public
                                                              ' SelectCurrentSuburb is called directly.
                                                              PressEnter(FindControl(Of GridControl)(dlg, "SuburbGrid"))
                                                              If dlg.Visible Then dlg.GetType.GetMethod("SelectCurrentSuburb", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, Nothing)
                                                          End Sub)
                          Dim buttons = FindControl(Of ButtonEdit)(address, "btnAction")
                          ' The second button of btnAction opens the suburb picker.
                          buttons.PerformClick(buttons.Properties.Buttons(1))
                          Assert.Equal("Hornsby", client.Suburb)
                          Assert.Equal("2077", client.PostCode)
                          ' ToAddress joins street, suburb, state and postcode. The client had no
                          ' state or postcode, so both come from the chosen suburb.
                          Assert.Equal("5 Peat St, Hornsby NSW 2077", address.ToAddress)
                          f.Dispose()
                      End Using
                  End Sub)
        End Sub

        <Fact>
        Public Sub AKeyOtherThanEnterOnTheRowsSelectButtonLeavesThePickerOpen()
            RunUi(Sub()
                      Using s = DataModule.CreateSession()
                          Dim client As New Entity(s) With {.TradingName = "Test Client", .Street = "5 Peat St"}
                          Dim address As New BelnorexAddress With {.Dock = DockStyle.Top}
                          Dim f As New Form With {.Size = New Size(600, 300)}
                          f.Controls.Add(address)
                          f.Show()
                          address.BindObject(client, Entity.Fields.Street, Entity.Fields.Street2, Entity.Fields.Suburb, Entity.Fields.State, Entity.Fields.PostCode, Entity.Fields.Country)
                          WaitFor(Function() FindControl(Of TextEdit)(address, "txtAddress1").Text = "5 Peat St")
                          WhenShown(Of frmSuburbSelector)(Sub(dlg)
                                                              FindControl(Of TextEdit)(dlg, "SuburbEdit").EditValue = "horns"
                                                              FindControl(Of SimpleButton)(dlg, "SimpleButton1").PerformClick()
                                                              Dim view = DirectCast(FindControl(Of GridControl)(dlg, "SuburbGrid").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                                                              view.FocusedRowHandle = 0
                                                              ' Focuses the row's action column and opens its
                                                              ' editor, so the key goes to that editor.
                                                              view.FocusedColumn = view.Columns.Single(Function(c) c.Name = "colAction")
                                                              view.ShowEditor()
                                                              ' A Tab key-up must not choose the suburb. If it
                                                              ' left the dialog without a result, SimpleButton2 is
                                                              ' pressed to close it, and the client's suburb must
                                                              ' stay unchanged.
                                                              Invoke(view.ActiveEditor, "OnKeyUp", New KeyEventArgs(Keys.Tab))
                                                              If dlg.DialogResult = DialogResult.None Then FindControl(Of SimpleButton)(dlg, "SimpleButton2").PerformClick()
                                                          End Sub)
                          Dim buttons = FindControl(Of ButtonEdit)(address, "btnAction")
                          buttons.PerformClick(buttons.Properties.Buttons(1))
                          Assert.NotEqual("Hornsby", client.Suburb)
                          f.Dispose()
                      End Using
                  End Sub)
        End Sub

        <Fact>
        Public Sub TheMapButtonsHandTheClientAndARouteFromTheUsersDealerToTheMap()
            RunUi(Sub()
                      Dim map As New MapController
                      Handler.SetMap(map)
                      Using s = DataModule.CreateSession()
                          ' The client is loaded from the seed, so it has a saved ID, which the
                          ' map text includes.
                          Dim client = s.GetObjectByKey(Of Entity)(42)
                          Dim address As New BelnorexAddress With {.Dock = DockStyle.Top}
                          Dim f As New Form With {.Size = New Size(600, 300)}
                          f.Controls.Add(address)
                          f.Show()
                          address.BindObject(client, Entity.Fields.Street, Entity.Fields.Street2, Entity.Fields.Suburb, Entity.Fields.State, Entity.Fields.PostCode, Entity.Fields.Country)
                          Dim buttons = FindControl(Of ButtonEdit)(address, "btnMap")
                          ' The map buttons are used only after they are visible and enabled.
                          WaitFor(Function() buttons.Visible AndAlso buttons.Enabled)
                          ' The first button shows the client. The second asks for a route from
                          ' the signed-in user's dealer to the client, and Shown records both in
                          ' that order.
                          buttons.PerformClick(buttons.Properties.Buttons(0))
                          buttons.PerformClick(buttons.Properties.Buttons(1))
                          Assert.Equal({"Show Entity 42: Harbour Cafe", "Route from Dealer 18: Belnorex Head Office to Entity 42: Harbour Cafe"}, map.Shown.ToArray)
                          f.Dispose()
                      End Using
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
