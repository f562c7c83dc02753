Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Partial Class BelnorexGridVendorService

    ''' <summary>Adds columns for fields the user picks from the services' fields.</summary>
    Private Sub AddException(sender As Object, e As EventArgs)
        ' The picker lists the fields of VendorService, and the Using block disposes the dialog
        ' once it closes.
        Using f As New frmFieldSelector(GetType(VendorService))
            If f.ShowDialog(FindForm) = DialogResult.OK Then
                For Each field In f.SelectedFields
                    ' Each chosen field becomes one column whose data comes from that field's
                    ' name.
                    GridCustomisation.AddColumn(New OperandProperty(field.FieldName))
                Next
            End If
        End Using
    End Sub

    ''' <summary>Adds a column calculated from an expression the user writes.</summary>
    Private Sub AddCalculated(sender As Object, e As EventArgs)
        Dim caption = XtraInputBox.Show(FindForm, "Please enter the Caption for this column", "Add Calculated Field", String.Empty)
        ' A blank caption, or a cancelled input box, adds no column.
        If String.IsNullOrEmpty(caption) Then Return
        ' The column starts with no expression. The expression editor then lets the user write
        ' one, and it opens only if a column was created.
        Dim column = GridCustomisation.AddColumnExpression(caption, Nothing)
        If column IsNot Nothing Then gvServiceBand.ShowUnboundExpressionEditor(column)
    End Sub

End Class
