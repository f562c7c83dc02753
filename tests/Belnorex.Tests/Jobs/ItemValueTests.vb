Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>A number typed in a sale's item values.</summary>
Public Class ItemValueTests
    Inherits JobTestBase

    ''' <summary>
    ''' Loads template 162 onto sale 74, types "6" into the value cell of the row for item field
    ''' 161, and checks that the row keeps the number as the decimal 6.
    ''' </summary>
    <Fact>
    Public Sub J48_ANumberTypedInATemplatesNumberRowIsKept()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(74)
                   ShowPage(f, "Item Values")
                   Dim grid = Member(Of BelnorexGridItemValue)(f, "GridItemValue")
                   Member(Of BaseEdit)(grid, "luTemplate").EditValue = 162
                   Member(Of SimpleButton)(grid, "btnLoadTemplate").PerformClick()
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(grid, "gvTask")
                   ' Single fails unless exactly one loaded row is for field 161.
                   Dim row = Enumerable.Range(0, view.RowCount).Single(Function(r) DirectCast(view.GetRow(r), ItemValue).ItemField.ID = 161)
                   view.FocusedRowHandle = row
                   view.FocusedColumn = Member(Of DevExpress.XtraGrid.Columns.GridColumn)(grid, "colValue")
                   view.ShowEditor()
                   view.ActiveEditor.Text = "6"
                   view.CloseEditor()
                   ' The typed text must come back as a Decimal value; 6D is compared, not the
                   ' string.
                   Assert.Equal(6D, DirectCast(view.GetRow(row), ItemValue).ValueNumber)
                   CloseAll()
               End Sub)
    End Sub
End Class
