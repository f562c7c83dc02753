Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J02: Show Audit Trail on a detail form lists the saves of its record.</summary>
Public Class AuditTrailTests
    Inherits JobTestBase

    <Fact>
    Public Sub ASavedChangeIsListedInTheRecordsAuditTrail()
        ' Stays Nothing unless the audit window's callback runs, so the Single on its rows then
        ' fails with a NullReferenceException rather than passing.
        Dim shown As DataTable = Nothing
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   FindControl(Of TextEdit)(f, "txtClientReference").EditValue = "HC-AUDITED"
                   ' Looks a bar item up by its Name; Single throws if the form's bar manager has
                   ' no item or more than one item with that name.
                   Dim item = Function(name As String) f.BarManager.Items.Cast(Of BarItem).Single(Function(i) i.Name = name)
                   item("basemnuSave").PerformClick()
                   WhenShown(Of frmViewAudit)(Sub(a)
                                                  shown = DirectCast(a.Controls.OfType(Of GridControl).Single.DataSource, DataTable)
                                                  a.Close()
                                              End Sub)
                   item("basemnuAudit").PerformClick()
                   CloseAll()
               End Sub)
        Dim row = shown.Rows.Cast(Of DataRow).Single
        ' Assert.Equal takes Object here, so the ID cell must hold the string "73"; an integer 73
        ' would not count as equal.
        Assert.Equal("73", row("ID"))
        Assert.Equal("HC-AUDITED", row("ClientReference"))
    End Sub
End Class
