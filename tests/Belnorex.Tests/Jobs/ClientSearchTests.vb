Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace Jobs

    ''' <summary>J10: the client search dialog as a client card's "change client" opens it.</summary>
    Public Class ClientSearchTests
        Inherits JobTestBase

        ''' <summary>
        ''' Puts text in the named box and clears the other five, so each search filters on one
        ''' field only. It then clicks Search, waits for the button to be enabled again and returns
        ''' the grid's row count.
        ''' </summary>
        Private Shared Function SearchAndCount(f As Form, box As String, text As String) As Integer
            For Each name In {"txtTradingNameToSearch", "txtphoneToSearch", "txtRef", "txtContact", "txtABNToSearch", "txtSuburbToSearch"}
                FindControl(Of TextEdit)(f, name).EditValue = If(name = box, text, Nothing)
            Next
            FindControl(Of SimpleButton)(f, "btnSearch").PerformClick()
            ' The view is taken before the wait and read after it. The wait treats the Search
            ' button being enabled again as the end of the search.
            Dim view = DirectCast(FindControl(Of GridControl)(f, "grdClient").MainView, GridView)
            WaitFor(Function() FindControl(Of SimpleButton)(f, "btnSearch").Enabled)
            Return view.RowCount
        End Function

        <Fact>
        Public Sub EachSearchBoxFindsTheClientAndEnterPicksIt()
            RunUi(Sub()
                       Dim client As Entity = Nothing
                       WhenShown(Of frmSelectClient)(Sub(f)
                                                         ' "summit" matches two clients by trading name. Each
                                                         ' of the other searches narrows the results to a
                                                         ' single row.
                                                         Assert.Equal(2, SearchAndCount(f, "txtTradingNameToSearch", "summit"))
                                                         Assert.Equal(1, SearchAndCount(f, "txtphoneToSearch", "94120000"))
                                                         Assert.Equal(1, SearchAndCount(f, "txtABNToSearch", "51824753556"))
                                                         Assert.Equal(1, SearchAndCount(f, "txtRef", "42"))
                                                         Assert.Equal(1, SearchAndCount(f, "txtContact", "Chris"))
                                                         Assert.Equal(1, SearchAndCount(f, "txtSuburbToSearch", "Chatswood"))
                                                         ' Enter picks the focused row left by the last
                                                         ' search, the single Chatswood match. The Search
                                                         ' call checks that this row is Harbour Cafe.
                                                         PressEnter(FindControl(Of GridControl)(f, "grdClient"))
                                                     End Sub)
                       Using s = DataModule.CreateSession()
                           ' Search opens the dialog, and the handler registered above drives it.
                           ' Search returns True and fills client through its ByRef argument.
                           Assert.True(BelnorexClientSelect.Search(s, client))
                           Assert.Equal("Harbour Cafe", client.TradingName)
                       End Using
                   End Sub)
        End Sub

    End Class

End Namespace
