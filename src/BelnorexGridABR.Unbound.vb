Partial Class BelnorexGridABR

    ''' <summary>Fills the search results' unbound columns from each ABRSearchResult row.</summary>
    Private Sub grdvABR_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs)
        ' Set-data calls and rows that are not ABRSearchResult objects are ignored, so edits in
        ' these columns are never stored back.
        Dim result = TryCast(e.Row, ABR.ABRSearchResult)
        If Not e.IsGetData OrElse result Is Nothing Then Return
        ' Columns are matched by reference, and any other column keeps the value the grid
        ' supplies.
        If e.Column Is colABN Then
            e.Value = result.ABN
        ElseIf e.Column Is colName Then
            e.Value = result.Name
        ElseIf e.Column Is colPostCode Then
            e.Value = result.Postcode
        ElseIf e.Column Is colState Then
            e.Value = result.State
        End If
    End Sub
End Class
