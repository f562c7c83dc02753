Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Clicks, keys and view changes in the program's grids as a user makes them.</summary>
Public Class GridInputTests
    Inherits JobTestBase

    ''' <summary>
    ''' The tests drive a grid through the DataGridView found among the control's descendants; First
    ''' throws if there is none.
    ''' </summary>
    Private Shared Function InnerGrid(grid As Control) As DataGridView
        Return AllControls(grid).OfType(Of DataGridView).First()
    End Function

    ''' <summary>Holds Ctrl down (or lets it go) as Mono's X11 keyboard records it, which Control.ModifierKeys reads.</summary>
    Private Shared Sub HoldCtrl(down As Boolean)
        Dim keyboard = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        ' The high bit (&H80) marks the key as down in the table, and 0 clears it; the table is
        ' indexed by the key code of Keys.ControlKey.
        Member(Of Byte())(keyboard, "key_state_table")(Keys.ControlKey) = If(down, CByte(&H80), CByte(0))
    End Sub

    ''' <summary>A left click on the right end of a cell (where a cell's buttons sit), as Mono's grid gets it.</summary>
    Private Shared Sub ClickCell(dgv As DataGridView, column As Integer, row As Integer)
        Dim r = dgv.GetCellDisplayRectangle(column, row, False)
        ' Takes a point 6 pixels left of the cell's right edge, halfway down: a cell at x 0 to 100
        ' and y 0 to 20 gives (94, 10).
        Dim p As New Point(r.Right - 6, r.Top + r.Height \ 2)
        ' Moves the real cursor to the same point in screen coordinates, so code that reads
        ' Cursor.Position sees the click where the events put it.
        Cursor.Position = dgv.PointToScreen(p)
        ' Calls the grid's protected handlers directly, in the order down, click, up, with the
        ' same client point.
        Invoke(dgv, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Invoke(dgv, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Invoke(dgv, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
    End Sub

    ''' <summary>
    ''' Types "Bus" into the product cell of the new-item row; validating that text is expected to
    ''' open the plan picker, where the handler clicks the select button on the "Business 36" row.
    ''' The call plan grid must then hold 2 plans, the second with product 95.
    ''' </summary>
    <Fact>
    Public Sub J35_ThePlanSelectorsSelectButtonPicksItsRow()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ShowPage(f, "Call Plans")
                   Dim grid = FindControl(Of BelnorexGridCallPlan)(f, "BelnorexGridCallPlan")
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(grid, "grdvCallplan")
                   ' The handler is registered before typing, so it is already waiting when the
                   ' picker opens during validation.
                   WhenShown(Of frmSelectCallplan)(Sub(dlg)
                                                       Dim picker = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(dlg, "grdvSelectCallPlan")
                                                       WaitFor(Function() picker.DataRowCount = 2)
                                                       ' Single fails unless exactly one of the two rows
                                                       ' has that title.
                                                       Dim row = Enumerable.Range(0, 2).Single(Function(i) CStr(picker.GetRowCellValue(i, "Title")) = "Business 36")
                                                       Dim dgv = InnerGrid(Member(Of Control)(dlg, "grdSelectCallPlan"))
                                                       ' The DataGridView column is matched by reference:
                                                       ' its Tag must be the very GridColumn object held in
                                                       ' the dialog's gcSelectButton field.
                                                       ClickCell(dgv, dgv.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.Tag Is Member(dlg, "gcSelectButton")).Index, row)
                                                   End Sub)
                   ' Focusing the new-item row makes the typed product start a new plan rather
                   ' than change an existing one.
                   view.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
                   view.FocusedColumn = Member(Of DevExpress.XtraGrid.Columns.GridColumn)(grid, "colProduct")
                   view.ShowEditor()
                   ' The editor must contain exactly one TextBox, or Single throws.
                   AllControls(view.ActiveEditor).OfType(Of TextBox).Single().Text = "Bus"
                   view.ActiveEditor.DoValidate()
                   view.CloseEditor()
                   Dim plans = DirectCast(grid.Collection, DevExpress.Xpo.XPCollection(Of CallPlan))
                   Assert.Equal(2, plans.Count)
                   Assert.Equal(95, plans(1).Product?.ID)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the migrate cell of the first plan row, which opens an editor whose buttons include
    ''' one captioned "Migrate". Clicking it must leave the single plan in the collection marked as
    ''' migrated.
    ''' </summary>
    <Fact>
    Public Sub J34_AReadOnlyColumnsMigrateButtonMigratesThePlan()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ShowPage(f, "Call Plans")
                   Dim grid = FindControl(Of BelnorexGridCallPlan)(f, "BelnorexGridCallPlan")
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(grid, "grdvCallplan")
                   Dim dgv = InnerGrid(Member(Of Control)(grid, "grdCallplan"))
                   ClickCell(dgv, dgv.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.Tag Is Member(grid, "colMigrate")).Index, 0)
                   ' The button is found by its runtime type name and caption, since the test
                   ' refers to no type for it.
                   Dim migrate = AllControls(view.ActiveEditor).Single(Function(c) c.GetType.Name = "EditorButtonControl" AndAlso c.Text = "Migrate")
                   ' Calls the button's OnClick handler directly instead of sending mouse input.
                   Invoke(migrate, "OnClick", EventArgs.Empty)
                   Assert.True(DirectCast(grid.Collection, DevExpress.Xpo.XPCollection(Of CallPlan)).Single().IsMigrated)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' Scrolls the monitor's list sideways, then clicks the default view button. The grid must
    ''' become enabled again with its two rows, and sale 73 must be first.
    ''' </summary>
    <Fact>
    Public Sub J59_TheDefaultViewComesBackAfterTheListWasScrolledSideways()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso monitor.GridView.RowCount = 2)
                   ' A 600-pixel width is set so the columns can overflow and a horizontal scroll
                   ' has room to move.
                   monitor.Width = 600
                   Dim dgv = InnerGrid(monitor.GridControl)
                   ' Moves the horizontal thumb to position 400 through the grid's protected
                   ' scroll handler.
                   Invoke(dgv, "OnHScrollBarScroll", dgv, New ScrollEventArgs(ScrollEventType.ThumbPosition, 400))
                   Application.DoEvents()
                   Member(Of DevExpress.XtraBars.BarItem)(Member(monitor, "GridCustomisation"), "fDefaultViewButton").PerformClick()
                   dgv.Refresh()
                   ' The same condition as before the click: enabled with 2 rows means the reload
                   ' after the view reset has finished.
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso monitor.GridView.RowCount = 2)
                   Assert.Equal(73, monitor.GridView.GetRowCellValue(0, "ID"))
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' With Ctrl held in the X11 key table, a Ctrl+R key-down on the notes grid must add exactly
    ''' one note to the collection.
    ''' </summary>
    <Fact>
    Public Sub J49_CtrlRInTheNotesGridMakesOneReply()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ShowPage(f, "Notes")
                   Dim notes = FindControl(Of BelnorexGridNoteList)(f, "BelnorexGridNoteList")
                   ' Waits until the grid's Tag is cleared and both the collection and the bound
                   ' note are set, so the key press meets a loaded grid.
                   WaitFor(Function() FindControl(Of Control)(notes, "gcNote").Tag Is Nothing AndAlso notes.Collection IsNot Nothing AndAlso Member(notes, "CurrentBoundNote") IsNot Nothing)
                   Dim before = notes.Collection.Count
                   ' Control.ModifierKeys reads the held state and not the KeyEventArgs, so the
                   ' table must show Ctrl as down during the key-down.
                   HoldCtrl(True)
                   Try
                       Invoke(InnerGrid(FindControl(Of Control)(notes, "gcNote")), "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.R))
                   Finally
                       ' Releasing in Finally keeps Ctrl from staying down for later tests, even
                       ' when the key handler throws.
                       HoldCtrl(False)
                   End Try
                   Assert.Equal(before + 1, notes.Collection.Count)
                   CloseAll()
               End Sub)
    End Sub

End Class
