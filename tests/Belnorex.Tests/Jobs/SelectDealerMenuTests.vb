Imports System.Reflection
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Namespace Jobs

    ''' <summary>J23: Tools > Select Dealer, the dealer double-clicked shown in the dealer display.</summary>
    Public Class SelectDealerMenuTests
        Inherits JobTestBase

        ''' <summary>
        ''' J23 registers the dealer dialog's handler before the menu click opens it. The handler
        ''' searches "north", waits for one row and double-clicks that row. The dealer display must
        ''' then show Northside Communications and its office phone.
        ''' </summary>
        <Fact>
        Public Sub J23_TheDealerDoubleClickedIsShownWithItsOfficePhone()
            RunUi(Sub()
                      WhenShown(Of frmSelectDealer)(Sub(f)
                                                        FindControl(Of TextEdit)(f, "txtTradingNameToSearch").EditValue = "north"
                                                        FindControl(Of SimpleButton)(f, "btnSearch").PerformClick()
                                                        Dim view = DirectCast(Member(f, "grdvDealer"), GridView)
                                                        WaitFor(Function() view.RowCount = 1)
                                                        ' The double-click goes to the first DataGridView
                                                        ' found under grdDealer.
                                                        Dim dgv = AllControls(Member(Of Control)(f, "grdDealer")).OfType(Of DataGridView).First()
                                                        ' The rectangle of cell (0, 0) is offset by 3
                                                        ' pixels, so the click lands inside the first cell
                                                        ' and not on its border.
                                                        Dim cell = dgv.GetCellDisplayRectangle(0, 0, False)
                                                        ' OnMouseDoubleClick is protected, so it is invoked
                                                        ' by reflection with a two-click left-button event.
                                                        dgv.GetType.GetMethod("OnMouseDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New MouseEventArgs(MouseButtons.Left, 2, cell.X + 3, cell.Y + 3, 0)})
                                                    End Sub)
                      Using main As New frmMain
                          Member(Of DevExpress.XtraBars.BarManager)(main, "barManager").Items.First(Function(i) i.Caption = "Select Dealer").PerformClick()
                      End Using
                      Dim display = Descendants(Of BelnorexDealerInfoDisplay).Single()
                      Assert.Equal("Northside Communications", Member(Of Control)(display, "lblTradingName").Text)
                      Assert.Equal("02 9411 0000", Member(Of Control)(display, "lblOfficePhone").Text)
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
