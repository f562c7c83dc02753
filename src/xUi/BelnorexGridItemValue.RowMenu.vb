Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid

Namespace xUi
    Partial Class BelnorexGridItemValue

        ''' <summary>
        ''' While editable: Load Template anywhere, Delete on a value row, and Delete All when
        ''' there are values.
        ''' </summary>
        Private Sub grdvTask_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
            ' Nothing is added while the control is read-only or for menus other than the row
            ' menu, so those menus stay as the grid builds them.
            If IsReadOnly OrElse e.MenuType <> GridMenuType.Row Then Return
            e.Menu.Items.Add(New DXMenuItem("Load Template", AddressOf LoadTemplate_ItemClick))
            If e.HitInfo.InRow AndAlso gvTask.IsDataRow(e.HitInfo.RowHandle) Then
                ' Items.Add returns the new item's index, which is used to set that item's Tag to
                ' the clicked row handle for DeleteTaskRow_ItemClick.
                e.Menu.Items(e.Menu.Items.Add(New DXMenuItem("Delete", AddressOf DeleteTaskRow_ItemClick, Resources.Images.Delete16) With {.BeginGroup = True})).Tag = e.HitInfo.RowHandle
            End If
            If Collection IsNot Nothing AndAlso Collection.Count > 0 Then
                ' Delete All shares the handler with Delete and is told apart by the Tag "all" in
                ' place of a row handle.
                e.Menu.Items(e.Menu.Items.Add(New DXMenuItem("Delete All", AddressOf DeleteTaskRow_ItemClick))).Tag = "all"
            End If
        End Sub

    End Class
End Namespace
