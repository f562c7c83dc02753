Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace Jobs

    ''' <summary>J18 and J20 on the client form the program opens.</summary>
    Public Class ContactRemoteAccessTests
        Inherits JobTestBase

        ''' <summary>
        ''' Opens client 42's detail form and switches it to the named page.
        ''' </summary>
        Private Function OpenClient(page As String) As BaseDetailForm
            Dim f = OpenDetail(Of Entity)(42)
            ShowPage(f, page)
            Return f
        End Function

        <Fact>
        Public Sub J18_AContactsPhonesOpenUnderItAndANewPrimaryEmailIsItsEmail()
            RunUi(Sub()
                      Dim f = OpenClient("Contacts")
                      Dim view = DirectCast(FindControl(Of GridControl)(f, "gcContact").MainView, GridView)
                      ' Expands master row 0, so detail relation 0 shows the contact's phones with
                      ' their Number column.
                      view.BelnorexMasterRow(0)
                      Assert.Equal("0294120000", DirectCast(view.GetDetailView(0, 0), GridView).GetRowCellDisplayText(0, "Number"))
                      ' Expands relation 1, the emails, under the same contact row.
                      view.SetMasterRowExpandedEx(0, 1, True)
                      Dim emails = DirectCast(view.GetDetailView(0, 1), GridView)
                      emails.AddNewRow()
                      emails.SetRowCellValue(emails.FocusedRowHandle, "EmailAddress", "chris@cook.example")
                      emails.SetRowCellValue(emails.FocusedRowHandle, "IsPrimary", True)
                      ' UpdateCurrentRow commits the new row only after both cells have been set.
                      emails.UpdateCurrentRow()
                      ' Two rows means the seed email plus the new one.
                      Assert.Equal(2, emails.RowCount)
                      ' The master row's EmailAddress column now shows the new address, so marking
                      ' it primary made it the contact's email.
                      Assert.Equal("chris@cook.example", view.GetRowCellDisplayText(0, "EmailAddress"))
                      CloseAll()
                  End Sub)
        End Sub

        <Fact>
        Public Sub J20_ARemoteAccessRowAddedWithItsProductIsSavedWithTheClient()
            RunUi(Sub()
                      Dim f = OpenClient("Remote Access")
                      Dim view = DirectCast(FindControl(Of GridControl)(f, "grdRemoteAccess").MainView, GridView)
                      view.AddNewRow()
                      view.SetRowCellValue(view.FocusedRowHandle, "RemoteAddress", "192.168.5.9")
                      view.SetRowCellValue(view.FocusedRowHandle, "Password", "s3cret")
                      ' "Product!Key" sets the row's product by its key, 56, rather than by an
                      ' object.
                      view.SetRowCellValue(view.FocusedRowHandle, "Product!Key", 56)
                      view.UpdateCurrentRow()
                      ' The existing remote access row plus the new one.
                      Assert.Equal(2, view.RowCount)
                      Assert.True(f.Save())
                      ' A separate session reads the stored client, so the checks see only what
                      ' the form's save wrote.
                      Using s = Data.DataModule.CreateSession()
                          Dim added = s.GetObjectByKey(Of Entity)(42).RemoteAccess.Cast(Of EntityRemoteAccess).Single(Function(r) r.RemoteAddress = "192.168.5.9")
                          Assert.Equal("s3cret", added.Password)
                          Assert.Equal(56, added.Product.ID)
                      End Using
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
