Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid

Partial Class BelnorexGridAttachment

    ''' <summary>A read-only list cannot be edited or added to.</summary>
    Private Sub ReadOnly_Changed()
        gvAttachment.OptionsBehavior.Editable = Not IsReadOnly
        AddButton.Visibility = If(IsReadOnly, BarItemVisibility.Never, BarItemVisibility.Always)
    End Sub

    ''' <summary>Attachment rows offer Delete while the list can be edited.</summary>
    Private Sub gvAttachment_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        If IsReadOnly OrElse e.MenuType <> GridMenuType.Row OrElse Not e.HitInfo.InRow OrElse Not gvAttachment.IsDataRow(e.HitInfo.RowHandle) Then Return
        Dim item As New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Resources.Images.Delete16)
        e.Menu.Items(e.Menu.Items.Add(item)).Tag = e.HitInfo.RowHandle
    End Sub

End Class
