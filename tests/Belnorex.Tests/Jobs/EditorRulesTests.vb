Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace Jobs

    ''' <summary>Check cells go through their editor, text that does not parse is not handed on, a filtered list keeps its names.</summary>
    Public Class EditorRulesTests
        Inherits JobTestBase

        ''' <summary>
        ''' Seed client used both to add the asset and to open the form.
        ''' </summary>
        Private Const HarbourCafe = 42

        ''' <summary>A left click on a cell of the grid, as the grid's own control gets it from the mouse.</summary>
        Private Shared Sub ClickCell(grid As GridControl, rowHandle As Integer, column As String)
            ' Takes the first DataGridView inside the grid and finds its column by the Tag that
            ' holds the matching view column.
            Dim dgv = AllControls(grid).OfType(Of DataGridView).First
            Dim view = DirectCast(grid.MainView, GridView)
            Dim c = dgv.Columns.Cast(Of DataGridViewColumn).First(Function(x) x.Tag Is view.Columns(column))
            ' The cell rectangle needs the row's visible index, not its handle. The click lands in
            ' the cell's centre.
            Dim r = dgv.GetCellDisplayRectangle(c.Index, view.GetVisibleIndex(rowHandle), False)
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
            ' Down, up, then click, in the same order as a real click; they are protected, so
            ' reflection calls them.
            For Each name In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
                GetType(DataGridView).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv, {e})
            Next
            ' Lets the work the click queued run before the caller checks anything.
            Application.DoEvents()
        End Sub

        <Fact>
        Public Sub J19_TickingAPrimaryAssetInTheGridGoesThroughItsCheckEditor()
            ' A second asset, SN-2, is committed before the form opens, so the grid loads it along
            ' with the seed asset.
            Using s = DataModule.CreateSession()
                s.GetObjectByKey(Of Entity)(HarbourCafe).Assets.Add(New EntityAsset(s) With {.SerialNumber = "SN-2"})
                s.CommitChanges()
            End Using
            RunUi(Sub()
                       Dim f = OpenDetail(Of Entity)(HarbourCafe)
                       ShowPage(f, "Assets")
                       Dim grid = FindControl(Of GridControl)(f, "AssetGrid")
                       Dim view = DirectCast(grid.MainView, GridView)
                       ' Maps each serial number to its row handle; ToDictionary throws if two
                       ' assets share a serial.
                       Dim rows = Enumerable.Range(0, view.RowCount).ToDictionary(Function(h) DirectCast(view.GetRow(h), EntityAsset).SerialNumber, Function(h) h)
                       Dim primaries = Function() Enumerable.Range(0, view.RowCount).Select(Function(h) DirectCast(view.GetRow(h), EntityAsset)).Where(Function(a) a.Primary).Select(Function(a) a.SerialNumber).ToArray
                       ' The first click marks SN-2, and afterwards SN-2 is the only primary
                       ' asset.
                       ClickCell(grid, rows("SN-2"), "Primary")
                       Assert.Equal({"SN-2"}, primaries())
                       Dim seen As New List(Of String)
                       ' seen collects the text of the message box that the next click brings up,
                       ' and the box is answered OK.
                       Answer(DialogResult.OK, seen)
                       ' A second click on a primary asset is refused with a message, and SN-2
                       ' stays primary.
                       ClickCell(grid, rows("SN-2"), "Primary")
                       WaitFor(Function() seen.Count = 1)
                       Assert.Contains("You cannot unmark an Asset as primary", seen.Single)
                       Assert.Equal({"SN-2"}, primaries())
                       CloseAll()
                   End Sub)
        End Sub

        <Fact>
        Public Sub J31_J33_TextThatDoesNotParseKeepsTheValueAndTheGridCellStaysInEdit()
            RunUi(Sub()
                       Dim f = OpenDetail(Of Sale)(73)
                       Dim services = ShowServices(f)
                       Dim vs = services.VendorServiceCollection.Single
                       ' typed records the multiplier after each piece of text, and failure keeps
                       ' any exception raised inside the timer tick.
                       Dim typed As New List(Of Decimal), failure As Exception = Nothing
                       ' The commission form is shown modally, so this timer does the typing while
                       ' it is open. It disposes itself on the first tick that finds the visible
                       ' editor.
                       Dim timer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                       AddHandler timer.Tick, Sub()
                                                  Dim edit = Descendants(Of BelnorexSaleCommissionSimpleEdit).FirstOrDefault(Function(x) x.Visible)
                                                  If edit Is Nothing Then Return
                                                  timer.Dispose()
                                                  Try
                                                      ' "-" alone does not parse, so the multiplier keeps
                                                      ' 1; "-1" parses, which gives the expected {1, -1}.
                                                      For Each typing In {"-", "-1"}
                                                          Member(Of TextEdit)(edit, "txtMultiplier").MaskBox.Text = typing
                                                          typed.Add(edit.SaleCommission.Multiplier)
                                                      Next
                                                  Catch ex As Exception
                                                      ' The exception is kept rather than thrown, so the
                                                      ' dialog still gets cancelled and the Null check
                                                      ' reports it.
                                                      failure = ex
                                                  End Try
                                                  ' Cancelling closes the modal form so that the
                                                  ' Invoke call returns.
                                                  edit.FindForm.DialogResult = DialogResult.Cancel
                                              End Sub
                       ' Calls the services grid's ShowSaleCommissionForm by name with the
                       ' service, its product and the Standard type.
                       Invoke(services, "ShowSaleCommissionForm", vs, vs.Product, SaleCommissionType.Standard)
                       Assert.Null(failure)
                       Assert.Equal({1D, -1D}, typed.ToArray)

                       ShowPage(f, "Payments")
                       Dim payments = FindControl(Of BelnorexGridSalePayment)(f, "BelnorexGridSalePayment")
                       Dim view = Member(Of GridView)(payments, "gvPayment")
                       Dim paid = DirectCast(view.GetRow(0), SalePayment)
                       ' The payment's stored amount and date are kept so the end of the test can
                       ' show that neither changed.
                       Dim amount = paid.Amount, paidOn = paid.PaymentDate
                       ' Each pair is a column name and text that does not parse for that column.
                       For Each cell In {({"colAmount", "abc"}), ({"colDate", "45/13/2026"})}
                           view.FocusedColumn = Member(Of DevExpress.XtraGrid.Columns.GridColumn)(payments, cell(0))
                           view.ShowEditor()
                           DirectCast(view.ActiveEditor, TextEdit).MaskBox.Text = cell(1)
                           ' Closing the editor with bad text leaves it open with "Invalid Value"
                           ' and does not pass the text on to the payment.
                           view.CloseEditor()
                           Assert.NotNull(view.ActiveEditor)
                           Assert.Equal("Invalid Value", view.ActiveEditor.ErrorText)
                           ' HideEditor throws the bad text away before the next column is tried.
                           view.HideEditor()
                       Next
                       Assert.Equal(amount, paid.Amount)
                       Assert.Equal(paidOn, paid.PaymentDate)
                       CloseAll()
                   End Sub)
        End Sub

        <Fact>
        Public Sub J09_TheDealerListFilteredBySearchShowsTradingNames()
            RunUi(Sub()
                       Dim f As New frmNewClient
                       Handler.OpenForm(f, FormHandlerBase.OpenFormType.Normal)
                       Dim dealers = FindControl(Of CheckedListBoxControl)(f, "lstDealer")
                       ' The list holds two dealers before any search text is typed.
                       WaitFor(Function() dealers.ItemCount = 2)
                       FindControl(Of TextEdit)(f, "txtSearchDealer").EditValue = "north"
                       ' "north" leaves one dealer, listed by its trading name.
                       Assert.Equal(1, dealers.ItemCount)
                       Assert.Equal("Northside Communications", dealers.GetItemText(0))
                       CloseAll()
                   End Sub)
        End Sub

    End Class

End Namespace
