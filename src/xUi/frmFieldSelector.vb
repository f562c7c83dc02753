Namespace xUi
    ''' <summary>A dialog for picking fields of a record type (and of the records it refers to).</summary>
    Public Class frmFieldSelector
        Inherits DevExpress.XtraEditors.XtraForm

        ''' <summary>
        ''' Fills the whole form; its two events below close the dialog with OK or Cancel.
        ''' </summary>
        Private WithEvents selector As New BelnorexFieldSelector With {.Dock = DockStyle.Fill}

        Public Sub New(dataType As Type)
            ' A Nothing dataType leaves the title as "Select Field - " with no type name.
            Text = $"Select Field - {dataType?.Name}"
            Size = New Size(420, 560)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(selector)
            selector.DataType = dataType
        End Sub

        ''' <summary>The fields chosen, once the dialog has closed with OK.</summary>
        Public ReadOnly Property SelectedFields As New List(Of BelnorexFieldItem)

        Public Property AllowMultipleFields As Boolean
            Get
                Return selector.AllowMultipleFields
            End Get
            Set(value As Boolean)
                selector.AllowMultipleFields = value
            End Set
        End Property

        Private Sub selector_SelectionCompleted(sender As Object, e As FieldSelectedEventArgs) Handles selector.SelectionCompleted
            ' Clearing first means that if the selection completes more than once, only the last
            ' choice is kept.
            SelectedFields.Clear()
            SelectedFields.AddRange(e.Fields)
            ' Setting DialogResult closes a dialog that was opened with ShowDialog.
            DialogResult = DialogResult.OK
        End Sub

        Private Sub selector_SelectionCancelled(sender As Object, e As EventArgs) Handles selector.SelectionCancelled
            ' SelectedFields is left as it was, so callers should check the DialogResult before
            ' reading it.
            DialogResult = DialogResult.Cancel
        End Sub
    End Class
End Namespace
