Imports System.Reflection
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

''' <summary>Jobs J43-J48: materials, parts, purchase orders, actions, expenses and custom values, through the program's own forms.</summary>
Public Class MaterialsAndCostsTests
    Inherits JobTestBase

    ''' <summary>Answers each message box that shows, in turn, with the next of the given buttons, and keeps their texts.</summary>
    Private Shared Function AnswerEach(ParamArray results As DialogResult()) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Only a visible message box whose DialogResult is still None
                                   ' is taken; once a result is set, later ticks skip that box.
                                   Dim f = Application.OpenForms.OfType(Of XtraMessageBoxForm)().FirstOrDefault(Function(x) x.Visible AndAlso x.DialogResult = DialogResult.None)
                                   If f Is Nothing Then Return
                                   ' Keeps the texts of the box's direct child controls, joined
                                   ' with spaces, so the tests can look for phrases in them.
                                   seen.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                   ' The index is min(count, length) - 1: for (Yes, OK) the first
                                   ' box gets Yes (index 0) and the second gets OK (index 1).
                                   f.DialogResult = results(Math.Min(seen.Count, results.Length) - 1)
                                   ' Stops the timer after one box for each result, so later boxes
                                   ' are left for the test.
                                   If seen.Count >= results.Length Then timer.Stop()
                               End Sub
        timer.Start()
        ' The list is returned at once and filled by later ticks, so it only holds texts after the
        ' boxes have shown.
        Return seen
    End Function

    Private Shared Sub Raise(target As Control, method As String, e As EventArgs)
        ' Looks up the method by the runtime type of e, so a KeyEventArgs finds the handler
        ' overload that takes a KeyEventArgs; both public and non-public methods are found.
        target.GetType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>Types text into an editor's box and presses Enter, as a user does.</summary>
    Private Shared Sub TypeAndEnter(edit As Control, text As String)
        edit.Controls.OfType(Of TextBox).First().Text = text
        ' Calls the handler through Control's OnKeyDown, so the editor's own override runs.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(edit, {New KeyEventArgs(Keys.Enter)})
    End Sub
    ''' <summary>
    ''' Each job test here opens job 116.
    ''' </summary>
    Private Function OpenJob() As BaseDetailForm
        Return OpenDetail(Of Job)(116)
    End Function

    ''' <summary>
    ''' With the add section opened, typing "CAB" and Enter must select part CAB-CAT6 and show a
    ''' message containing "Orders after 2pm". Saving 3 units must add a second material row with a
    ''' total sell price of 36, that is 12 each.
    ''' </summary>
    <Fact>
    Public Sub J43_AddAPartByCodeToAJobsMaterials()
        RunSta(Sub()
                   Dim f = OpenJob()
                   Dim grid = FindControl(Of BelnorexGridMaterial)(f, "BelnorexGridMaterial")
                   Dim view = DirectCast(Member(grid, "grdvMaterial"), ColumnView)
                   Assert.Equal(1, view.DataRowCount)
                   ' Setting Down on the add button opens the material entry fields.
                   DirectCast(Member(grid, "btnAdd"), DevExpress.XtraBars.BarButtonItem).Down = True
                   Dim partEdit = FindControl(Of PartEdit)(grid, "btnePart")
                   Dim seen As New List(Of String)
                   Answer(DialogResult.OK, seen)
                   TypeAndEnter(partEdit, "CAB")
                   Dim part = DirectCast(partEdit.EditValue, Part)
                   Assert.Equal("CAB-CAT6", part.Code)
                   Assert.Contains(seen, Function(s) s.Contains("Orders after 2pm"))
                   FindControl(Of TextEdit)(grid, "txtQuantity").EditValue = 3D
                   FindControl(Of SimpleButton)(grid, "btnSave").PerformClick()
                   Assert.Equal(2, view.DataRowCount)
                   Dim added = grid.MaterialCollection.Single(Function(m) m.Part IsNot Nothing AndAlso m.Part.Code = "CAB-CAT6")
                   Assert.Equal(36D, added.TotalSellPrice)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' Typing "PH" opens the part picker, which lists one part, then two once obsolete parts are
    ''' shown. Picking PH-DESK-OLD must end with PH-DESK selected after a supersede question
    ''' answered Yes, and the next box must hold both part notes.
    ''' </summary>
    <Fact>
    Public Sub J44_SearchFindsAnObsoletePartAndOffersTheOneThatSupersedesIt()
        RunSta(Sub()
                   Dim f = OpenJob()
                   Dim grid = FindControl(Of BelnorexGridMaterial)(f, "BelnorexGridMaterial")
                   DirectCast(Member(grid, "btnAdd"), DevExpress.XtraBars.BarButtonItem).Down = True
                   Dim partEdit = FindControl(Of PartEdit)(grid, "btnePart")
                   Dim listed As New List(Of Integer)
                   WhenShown(Of frmSelectPart)(Sub(dlg)
                                                   Dim view = DirectCast(Member(dlg, "grdvPart"), ColumnView)
                                                   listed.Add(view.DataRowCount)
                                                   DirectCast(Member(dlg, "chkObsolete"), CheckEdit).Checked = True
                                                   listed.Add(view.DataRowCount)
                                                   ' First throws if the obsolete part is not among the
                                                   ' listed rows.
                                                   view.FocusedRowHandle = Enumerable.Range(0, view.DataRowCount).First(Function(i) CStr(view.GetRowCellValue(i, "Code")) = "PH-DESK-OLD")
                                                   ' Enter is raised as a key-up on the picker's grid,
                                                   ' the event the picker takes as a choice.
                                                   Raise(DirectCast(Member(dlg, "grdPart"), Control), "OnKeyUp", New KeyEventArgs(Keys.Enter))
                                               End Sub)
                   ' Registered before typing, so the boxes that come from choosing the part are
                   ' answered Yes, then OK.
                   Dim seen = AnswerEach(DialogResult.Yes, DialogResult.OK)
                   TypeAndEnter(partEdit, "PH")
                   Assert.Equal({1, 2}, listed)
                   Assert.Equal("PH-DESK", DirectCast(partEdit.EditValue, Part).Code)
                   Assert.Contains("superceded by PH-DESK", seen(0))
                   Assert.Contains("Needs PoE switch port", seen(1))
                   Assert.Contains("Orders after 2pm", seen(1))
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' The purchase order picker must list no orders at first and one after Show Sent is clicked,
    ''' and a double click on the first cell must return PO-5001.
    ''' </summary>
    <Fact>
    Public Sub J45_PurchaseOrderPickerListsOrderedOrdersOnlyWhenAsked()
        RunSta(Sub()
                   Dim counts As New List(Of Integer)
                   WhenShown(Of frmSelectPurchaseOrder)(Sub(dlg)
                                                            Dim view = DirectCast(Member(dlg, "grdvPO"), ColumnView)
                                                            counts.Add(view.DataRowCount)
                                                            DirectCast(Member(dlg, "btnShowSent"), DevExpress.XtraBars.BarButtonItem).PerformClick()
                                                            counts.Add(view.DataRowCount)
                                                            ' Searches the grid's children and their children
                                                            ' for the DataGridView that gets the double click.
                                                            Dim dgv = DirectCast(Member(dlg, "grdPO"), Control).Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of DataGridView).First()
                                                            Dim cell = dgv.GetCellDisplayRectangle(0, 0, False)
                                                            Raise(dgv, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, cell.X + 3, cell.Y + 3, 0))
                                                        End Sub)
                   Dim po As PurchaseOrder = Nothing
                   Using s = DataModule.CreateSession()
                       ' SelectPurchaseOrder returns True when an order is chosen and passes it
                       ' back through po.
                       Assert.True(frmSelectPurchaseOrder.SelectPurchaseOrder(s, po))
                       Assert.Equal({0, 1}, counts)
                       Assert.Equal("PO-5001", po.Reference)
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Adds an action in category 114 from 13:00 to 14:30 at 90 each, which must give a quantity of
    ''' 1.5 hours and a total of 1.5 × 90 = 135.
    ''' </summary>
    <Fact>
    Public Sub J46_ATimedActionLoggedOnAJobTotalsItsHours()
        RunSta(Sub()
                   Dim f = OpenJob()
                   f.LayoutControlTabGroup.SelectedTabPageIndex = 1
                   Dim grid = FindControl(Of BelnorexGridAction)(f, "BelnorexGridAction")
                   Dim view = DirectCast(Member(grid, "grdvAction"), ColumnView)
                   Assert.Equal(1, view.DataRowCount)
                   ' Waits until the existing row shows its category and technician text, so the
                   ' new row is added to a loaded grid.
                   WaitFor(Function() view.GetRowCellDisplayText(0, "Category!Key") = "Labour" AndAlso view.GetRowCellDisplayText(0, "Technician!Key") = "Tom Tech")
                   view.AddNewRow()
                   Dim job = DirectCast(DirectCast(f, IDetailForm).DetailItem, Job)
                   view.SetFocusedRowCellValue("Category!Key", 114)
                   view.SetFocusedRowCellValue("DateOfAction", #2026-12-01 13:00#)
                   view.SetFocusedRowCellValue("EndTime", #2026-12-01 14:30#)
                   view.SetFocusedRowCellValue("UnitSellPrice", 90D)
                   ' UpdateCurrentRow returns True only when the new row is accepted and
                   ' committed.
                   Assert.True(view.UpdateCurrentRow())
                   Dim added = job.Actions.Single(Function(a) a.DateOfAction = #2026-12-01 13:00#)
                   Assert.Equal(1.5D, added.Quantity)
                   Assert.Equal(135D, added.TotalSellPrice)
                   Assert.Equal("Tom Tech", added.Technician.Fullname)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' On the expenses tab, which holds one row, a new "Tolls" expense at 7.5 must bring the grid
    ''' to 2 rows and appear in the job's Expenses.
    ''' </summary>
    <Fact>
    Public Sub J47_AnExpenseRecordedOnAJobIsListed()
        RunSta(Sub()
                   Dim f = OpenJob()
                   f.LayoutControlTabGroup.SelectedTabPageIndex = 2
                   Dim grid = FindControl(Of BelnorexGridExpense)(f, "BelnorexGridExpense")
                   Dim view = DirectCast(Member(grid, "grdvExpense"), ColumnView)
                   Assert.Equal(1, view.DataRowCount)
                   view.AddNewRow()
                   view.SetFocusedRowCellValue("Description", "Tolls")
                   view.SetFocusedRowCellValue("UnitCostPrice", 7.5D)
                   Assert.True(view.UpdateCurrentRow())
                   Assert.Equal(2, view.DataRowCount)
                   Dim job = DirectCast(DirectCast(f, IDetailForm).DetailItem, Job)
                   Assert.Contains(job.Expenses, Function(x) x.Description = "Tolls")
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' On sale 73's item values tab, template 162 must add 2 rows to the existing one. Setting the
    ''' survey field to True must store it with link 73, and Delete All from the grid's context
    ''' menu, once confirmed, must leave no rows.
    ''' </summary>
    <Fact>
    Public Sub J48_ASalesCustomValuesLoadFromATemplateTakeTypedValuesAndAreDeleted()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ' Tab index 8 is selected by position, so the tab order decides which page
                   ' opens.
                   f.LayoutControlTabGroup.SelectedTabPageIndex = 8
                   Dim grid = FindControl(Of BelnorexGridItemValue)(f, "xUi.BelnorexGridItemValue")
                   Dim view = DirectCast(Member(grid, "gvTask"), DevExpress.XtraGrid.Views.Grid.GridView)
                   Assert.Equal(1, view.DataRowCount)
                   Dim template = DirectCast(Member(grid, "luTemplate"), LookUpEdit)
                   WaitFor(Function() template.Properties.DataSource IsNot Nothing)
                   template.EditValue = 162
                   DirectCast(Member(grid, "btnLoadTemplate"), SimpleButton).PerformClick()
                   Assert.Equal(3, view.DataRowCount)
                   Dim sale = DirectCast(DirectCast(f, IDetailForm).DetailItem, Sale)
                   Dim survey = sale.ItemValues.Single(Function(v) v.ItemField.ID = 160)
                   ' The row handle comes from the item's index in sale.ItemValues, so this relies
                   ' on the view listing rows in the collection's order.
                   view.SetRowCellValue(view.GetRowHandle(sale.ItemValues.IndexOf(survey)), "colValue", True)
                   Assert.Equal(True, survey.ValueBoolean)
                   ' LinkID must match the sale's ID, 73.
                   Assert.Equal(73, survey.LinkID)
                   Dim menu As DevExpress.Utils.Menu.DXPopupMenu = Nothing
                   ' The handler keeps the menu the grid builds, so its items can be clicked
                   ' below.
                   AddHandler view.PopupMenuShowing, Sub(s, e) menu = e.Menu
                   Dim dgv = view.GridControl.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of DataGridView).First()
                   Dim cell = dgv.GetCellDisplayRectangle(0, 0, False)
                   ' A right mouse-up on the first cell makes the grid show its context menu.
                   Raise(dgv, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, cell.X + 3, cell.Y + 3, 0))
                   ' Registered before Delete All is clicked, so the confirmation box is answered
                   ' Yes.
                   AnswerEach(DialogResult.Yes)
                   menu.Items.Cast(Of DevExpress.Utils.Menu.DXMenuItem).Single(Function(i) i.Caption = "Delete All").GenerateClickEvent()
                   Assert.Equal(0, view.DataRowCount)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' Sell price is cost × (1 + markup): 8 × 1.25 = 10. Setting sell to 12 gives markup (12 − 8) /
    ''' 8 = 0.5.
    ''' </summary>
    <Fact>
    Public Sub MarkupAndSellPriceFollowEachOther()
        Using s = DataModule.CreateSession()
            Dim m As New Material(s) With {.UnitCostPrice = 8D, .Markup = 0.25D}
            Assert.Equal(10D, m.UnitSellPrice)
            m.UnitSellPrice = 12D
            Assert.Equal(0.5D, m.Markup)
        End Using
    End Sub

    ''' <summary>
    ''' Answering No to the replacement question must return the same obsolete part object from
    ''' ProcessSuperceded.
    ''' </summary>
    <Fact>
    Public Sub AnObsoletePartIsKeptWhenItsReplacementIsDeclined()
        RunSta(Sub()
                   Using s = DataModule.CreateSession()
                       Dim old = s.FindObject(Of Part)(Part.Fields.Code = "PH-DESK-OLD")
                       AnswerEach(DialogResult.No)
                       Assert.Same(old, frmSelectPart.ProcessSuperceded(old))
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' A 13-digit barcode typed into the part box must resolve to CAB-CAT6; the message box that
    ''' follows is answered OK.
    ''' </summary>
    <Fact>
    Public Sub AScannedBarcodeFindsItsPart()
        RunSta(Sub()
                   Dim f = OpenJob()
                   Dim grid = FindControl(Of BelnorexGridMaterial)(f, "BelnorexGridMaterial")
                   DirectCast(Member(grid, "btnAdd"), DevExpress.XtraBars.BarButtonItem).Down = True
                   Dim partEdit = FindControl(Of PartEdit)(grid, "btnePart")
                   AnswerEach(DialogResult.OK)
                   TypeAndEnter(partEdit, "9300000000011")
                   Assert.Equal("CAB-CAT6", DirectCast(partEdit.EditValue, Part).Code)
                   CloseAll()
               End Sub)
    End Sub

End Class
