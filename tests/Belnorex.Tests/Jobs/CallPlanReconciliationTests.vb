Imports System.Reflection
Imports Belnorex.Data.Objects
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>A call-plan reconciliation started, finished and paid from the grid's row menu.</summary>
Public Class CallPlanReconciliationTests
    Inherits JobTestBase

    ''' <summary>Right-clicks the first row of the grid's current view and clicks the menu item with this caption.</summary>
    Private Shared Sub RowMenu(grid As BelnorexGridCallPlan, caption As String)
        Dim gc = Member(Of DevExpress.XtraGrid.GridControl)(grid, "grdCallplan")
        Dim view = DirectCast(gc.MainView, GridView)
        Dim menu As DXPopupMenu = Nothing
        ' Keeps the menu the view is about to show; the handler is removed right after, so later
        ' menus are not captured.
        Dim take As PopupMenuShowingEventHandler = Sub(s, e) menu = e.Menu
        AddHandler view.PopupMenuShowing, take
        ' Takes the first visible DataGridView inside the grid control; First throws if there is
        ' none.
        Dim dgv = AllControls(gc).OfType(Of DataGridView).First(Function(d) d.Visible)
        Dim cell = dgv.GetCellDisplayRectangle(0, 0, False)
        ' Calls the protected OnMouseUp directly with a right click 3 pixels into cell (0, 0). If
        ' no menu event follows, menu stays Nothing and the click below fails.
        GetType(DataGridView).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New MouseEventArgs(MouseButtons.Right, 1, cell.X + 3, cell.Y + 3, 0)})
        RemoveHandler view.PopupMenuShowing, take
        menu.Items.Cast(Of DXMenuItem).Single(Function(i) i.Caption = caption).GenerateClickEvent()
    End Sub

    <Fact>
    Public Sub J34_AReconciliationOfTwoPlansEndsInTheDealerPayment()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ShowPage(f, "Call Plans")
                   Dim grid = Member(Of BelnorexGridCallPlan)(f, "GridCallPlan")
                   Dim s = grid.CallPlanCollection.Session
                   ' The new plan in the figures below: product 95 with 300 upfront.
                   grid.CallPlanCollection.Add(New CallPlan(s) With {.Product = s.GetObjectByKey(Of CallPlanProduct)(95), .UpfrontAmount = 300})
                   RowMenu(grid, "Reconcile")
                   Dim view = DirectCast(Member(Of DevExpress.XtraGrid.GridControl)(grid, "grdCallplan").MainView, GridView)
                   Assert.Equal("gvReconcilliation", view.Name)
                   ' Plan 96: 200 GP on 240 upfront, paid 120 gives 100; the new plan: 260 on 300, paid 150 gives 130.
                   For Each row In {New With {.Handle = 0, .Paid = 120D}, New With {.Handle = 1, .Paid = 150D}}
                       ' Handle 0 takes the 120 paid on plan 96 and handle 1 takes the 150 paid on
                       ' the new plan, as in the figures above.
                       view.SetRowCellValue(row.Handle, "colReconcile", True)
                       view.SetRowCellValue(row.Handle, "colPayment", row.Paid)
                   Next
                   ' The Yes answer is set up before the click that is expected to ask for it.
                   Answer(DialogResult.Yes)
                   RowMenu(grid, "Finish Reconciliation")
                   Assert.False(grid.ReconciliationMode)
                   Dim sale = DirectCast(f.DetailItem, Sale)
                   ' The single new sale payment is the two reconciled amounts added together: 100
                   ' + 130 = 230.
                   Assert.Equal(230D, sale.Payments.Single(Function(p) p.IsNew).Amount)
                   ' Each plan, the new one included, gets exactly one new payment of its own.
                   Assert.All(grid.CallPlanCollection, Sub(p) Assert.Single(p.Payments, Function(x) x.IsNew))
                   CloseAll()
               End Sub)
    End Sub
End Class
