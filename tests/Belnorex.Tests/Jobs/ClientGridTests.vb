Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

Namespace Jobs

    ''' <summary>J17-J22: the client's collections, each control given its part of client 42 as the client form gives it.</summary>
    Public Class ClientGridTests
        Inherits JobTestBase

        Private Const HarbourCafe = 42

        ''' <summary>Shows the control in a window, hands it the member as frmClient does and gives back its grid's view.</summary>
        Private Shared Function Show(control As Control, member As String, value As Object, grid As String) As ColumnView
            ' Each call opens a new window of its own. The control gets its data through the
            ' property named by member, set at run time with CallByName.
            Dim f As New Form With {.Size = New Size(900, 600)}
            control.Dock = DockStyle.Fill
            f.Controls.Add(control)
            f.Show()
            CallByName(control, member, CallType.Let, value)
            ' About 200 ms of message pumping lets the grid bind before its view is read.
            For i = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
            ' Returns the named GridControl's MainView as a ColumnView, so callers can read rows
            ' without knowing the view kind.
            Return DirectCast(FindControl(Of GridControl)(control, grid).MainView, ColumnView)
        End Function

        <Fact>
        Public Sub TheClientsContactsAssetsRemoteAccessAndInterestLevelsAreListed()
            RunUi(Sub()
                       Using s = DataModule.CreateSession()
                           Dim client = s.GetObjectByKey(Of Entity)(HarbourCafe)
                           ' The first row's displayed FullName; each later line checks one
                           ' collection's row count.
                           Assert.Equal("Chris Cook", Show(New BelnorexGridContact, "Collection", client.Contacts, "gcContact").GetRowCellDisplayText(0, "FullName"))
                           Assert.Equal(1, Show(New BelnorexGridAsset, "Collection", client.Assets, "AssetGrid").RowCount)
                           Assert.Equal(1, Show(New BelnorexGridClientRemoteAccess, "Collection", client.RemoteAccess, "grdRemoteAccess").RowCount)
                           Assert.Equal(1, Show(New BelnorexGridInterestLevels, "Collection", client.InterestLevels, "grdInterest").RowCount)
                       End Using
                       CloseAll()
                   End Sub)
        End Sub

        <Fact>
        Public Sub LoadListsThePartsOfTheClientsSoldSalesAndJobs()
            RunUi(Sub()
                       Using s = DataModule.CreateSession()
                           Dim parts As New BelnorexClientPart
                           Dim view = Show(parts, "Client", s.GetObjectByKey(Of Entity)(HarbourCafe), "grdPart")
                           ' Nothing is listed until Load is clicked; setting Client alone does
                           ' not fill the grid.
                           Assert.Equal(0, view.RowCount)
                           FindBarItem(parts, "BarButtonItem1").PerformClick()
                           ' The parts arrive later, so the test waits for both rows.
                           WaitFor(Function() view.RowCount = 2)
                           ' Sorted before comparing so the rows may come in any order: one part
                           ' comes from a job and one from a sale.
                           Assert.Equal({"job", "sale"}, Enumerable.Range(0, 2).Select(Function(r) CStr(view.GetRowCellValue(r, "LinkType"))).OrderBy(Function(x) x).ToArray)
                       End Using
                       CloseAll()
                   End Sub)
        End Sub

        <Fact>
        Public Sub ThePrimaryAssetIsNotDeletedWhileTheClientHasOthers()
            RunUi(Sub()
                       Using s = DataModule.CreateSession()
                           Dim client = s.GetObjectByKey(Of Entity)(HarbourCafe)
                           ' A second asset means the client has others, which is the case in
                           ' which the primary must not be deleted.
                           client.Assets.Add(New EntityAsset(s) With {.SerialNumber = "SECOND"})
                           Dim grid As New BelnorexGridAsset
                           Dim view = Show(grid, "Collection", client.Assets, "AssetGrid")
                           Dim primary = client.Assets.Cast(Of EntityAsset).Single(Function(a) a.Primary)
                           ' Maps the primary's list index to its row handle and focuses that row,
                           ' so the delete button acts on it.
                           view.FocusedRowHandle = view.GetRowHandle(client.Assets.IndexOf(primary))
                           Dim shown As String = Nothing
                           WhenShown(Of XtraMessageBoxForm)(Sub(m)
                                                                shown = m.Text
                                                                m.Close()
                                                            End Sub)
                           ' Takes the first column whose editor is a button edit as the delete
                           ' button.
                           Dim delete = DirectCast(view.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Select(Function(c) c.ColumnEdit).OfType(Of Repository.RepositoryItemButtonEdit).First, Repository.RepositoryItemButtonEdit)
                           ' RaiseButtonClick is not public, so it is called through reflection
                           ' with the first button, as a press without a live editor.
                           delete.GetType.GetMethod("RaiseButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                               .Invoke(delete, {New Controls.ButtonPressedEventArgs(delete.Buttons(0))})
                           Assert.Equal("Cannot Delete Primary Asset", shown)
                           ' Only a warning shows; the primary asset stays in the collection.
                           Assert.False(primary.IsDeleted)
                       End Using
                       CloseAll()
                   End Sub)
        End Sub

        <Fact>
        Public Sub ASiteNoteIsAddedInTheGridsNewRow()
            RunUi(Sub()
                      Using s = DataModule.CreateSession()
                          Dim client = s.GetObjectByKey(Of Entity)(HarbourCafe)
                          Dim view = DirectCast(Show(New BelnorexGridClientSiteNote, "Collection", client.SiteNotes, "grdSiteSpecific"), DevExpress.XtraGrid.Views.Grid.GridView)
                          ' Adds a row in the view's new-row slot; the note reaches the collection
                          ' only once UpdateCurrentRow commits it.
                          view.AddNewRow()
                          view.SetRowCellValue(view.FocusedRowHandle, view.Columns("colNote"), "Gate code 1234")
                          view.UpdateCurrentRow()
                          ' The colNote column writes to Comment, and Single also proves this is
                          ' the client's only site note.
                          Assert.Equal("Gate code 1234", client.SiteNotes.Cast(Of EntitySiteNote).Single.Comment)
                          Assert.Equal(1, view.RowCount)
                      End Using
                      CloseAll()
                  End Sub)
        End Sub

        ''' <summary>
        ''' Looks up the property on the control's actual type, public or not. A missing name gives
        ''' Nothing, and GetValue then throws.
        ''' </summary>
        Private Shared Function FindBarItem(control As Control, name As String) As DevExpress.XtraBars.BarItem
            Return DirectCast(control.GetType.GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).GetValue(control), DevExpress.XtraBars.BarItem)
        End Function

    End Class

End Namespace
