Imports Belnorex.Actions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Namespace Jobs

    ''' <summary>The header of the client, sale and job forms, and the title of a new sale once saved.</summary>
    Public Class DetailHeaderTests
        Inherits JobTestBase

        ''' <summary>
        ''' Title, contact name and contact phone, in that order.
        ''' </summary>
        Private Shared Function Header(f As BaseDetailForm) As String()
            Return {f.HeaderDetailTitle, f.HeaderContactName, f.HeaderContactPhone}
        End Function

        <Fact>
        Public Sub TheHeaderShowsTheRecordsClientAndContactAndANewSaleItsSavedTitle()
            RunUi(Sub()
                      Dim harbour = {"Harbour Cafe", "Chris Cook", "0294120000"}
                      Assert.Equal(harbour, Header(OpenDetail(Of Entity)(42)))
                      ' Job 116 shows the same header as its client 42.
                      Assert.Equal(harbour, Header(OpenDetail(Of Job)(116)))
                      Assert.Equal("Harbour Cafe", OpenDetail(Of Sale)(73).Text)
                      Dim f = DirectCast(Handler.OpenDetailForm(Of Sale)(New FormActionCollection(New ActionNewWithClient(43), New ActionNewWithDealer(19))), BaseDetailForm)
                      WaitFor(Function() f.DetailItem IsNot Nothing)
                      ' The category is set on the object itself rather than through an editor.
                      DirectCast(f.DetailItem, Sale).Category = f.Session.GetObjectByKey(Of SaleCategory)(69)
                      Assert.Equal({"Summit Builders", "Dana Stone", "0298900000"}, Header(f))
                      ' An unsaved new sale's title has the "(new)" prefix and a trailing "*".
                      ' After the save, both are gone.
                      Assert.Equal("(new) Summit Builders*", f.Text)
                      Assert.True(f.Save())
                      Assert.Equal("Summit Builders", f.Text)
                      ' Skips everything up to the first ")" and the one character after it. For
                      ' example, "(x) Sale 130" leaves "Sale 130", which must match the saved id.
                      Assert.Equal($"Sale {f.DetailItem.GetID}", f.HeaderID.Substring(f.HeaderID.IndexOf(")") + 2))
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
