Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Namespace Jobs

    ''' <summary>The sale's site flyout over the status tick, and note threads expanded lower first.</summary>
    Public Class FlyoutAndThreadTests
        Inherits JobTestBase

        ''' <summary>
        ''' Opens sale 73's Services page, puts the first band row's site cell into edit mode and
        ''' clicks that editor's second button (Buttons is zero-based) to show the client flyout. It
        ''' then runs one status panel update and checks that the flyout is still at child index 0
        ''' of its parent, which in WinForms is the front of the z-order.
        ''' </summary>
        <Fact>
        Public Sub J11_TheSiteFlyoutStaysOnTopThroughTheStatusTick()
            RunUi(Sub()
                      Dim f = OpenDetail(Of Sale)(73)
                      Dim view = Member(Of GridView)(ShowServices(f), "gvServiceBand")
                      view.FocusedRowHandle = 0
                      view.FocusedColumn = view.Columns.ColumnByName("colBandSite")
                      view.ShowEditor()
                      Dim site = DirectCast(view.ActiveEditor, ButtonEdit)
                      ' Index 1 is the editor's second button, the one that opens the flyout.
                      site.PerformClick(site.Properties.Buttons(1))
                      Dim flyout As DevExpress.Utils.FlyoutPanel = Nothing
                      WaitFor(Function()
                                  ' The match needs both Visible and the name "pnlClient", so a
                                  ' hidden panel of the same type is not taken; the closure keeps
                                  ' the found panel for the checks below.
                                  flyout = Descendants(Of DevExpress.Utils.FlyoutPanel).FirstOrDefault(Function(p) p.Visible AndAlso p.Name = "pnlClient")
                                  Return flyout IsNot Nothing
                              End Function)
                      ' The status update runs once here, directly, instead of the test waiting
                      ' for a tick.
                      f.UpdateStatusPanels()
                      Assert.Equal(0, flyout.Parent.Controls.GetChildIndex(flyout))
                      ' Dismisses the flyout through the panel button whose Tag is "cancel"; First
                      ' throws if no button carries that tag.
                      flyout.PerformButtonClick(flyout.OptionsButtonPanel.Buttons.Cast(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton).First(Function(b) CStr(b.Tag) = "cancel"))
                      CloseAll()
                  End Sub)
        End Sub

        ''' <summary>
        ''' After one note's reply thread and then note 124's thread are expanded, each master row
        ''' must have a visible detail view whose client area starts at or below the bottom of the
        ''' row's own bounds.
        ''' </summary>
        <Fact>
        Public Sub J49_ThreadsExpandedLowerFirstEachShowTheirHeadAboveTheirReplies()
            RunUi(Sub()
                      Dim f = OpenDetail(Of Sale)(73)
                      ShowPage(f, "Notes")
                      Dim grid = FindControl(Of BelnorexGridNoteList)(f, "BelnorexGridNoteList")
                      WaitFor(Function() grid.Collection IsNot Nothing)
                      Dim view = Member(Of GridView)(grid, "gvNote")
                      ' A reply heads a new thread below note 124's and is expanded; then 124's thread is expanded.
                      grid.CreateNewNote(grid.CreateNewNote())
                      ' LocateByValue gives the row handle of the note whose ID is 124, not its
                      ' position in the collection.
                      Dim upper = view.LocateByValue("ID", 124)
                      view.SetMasterRowExpanded(upper, True)
                      ' Lets the expansion be laid out before row and detail bounds are read.
                      Application.DoEvents()
                      ' Every row is checked, so every row must be expanded: a collapsed row has
                      ' no visible detail view and fails the NotNull check.
                      For h = 0 To view.RowCount - 1
                          Dim detail = view.GetVisibleDetailView(h)
                          Assert.NotNull(detail)
                          Dim head = DirectCast(view.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo).GetGridRowInfo(h).Bounds
                          ' Equality is allowed: a head ending exactly where its replies begin
                          ' passes.
                          Assert.True(head.Bottom <= DirectCast(detail.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo).ViewRects.Client.Top, $"row {h}'s head lies under its replies")
                      Next
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
