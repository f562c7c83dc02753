Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data.Objects

Partial Class BelnorexGridAction

    ''' <summary>
    ''' The shaded cells cannot be edited: without a category only Action Type, and a timed
    ''' category's quantity or an untimed category's end time.
    ''' </summary>
    Private Sub grdvAction_ShowingEditor(sender As Object, e As CancelEventArgs)
        Dim column = grdvAction.FocusedColumn
        Dim action = TryCast(grdvAction.GetFocusedRow, Action)
        If action Is Nothing OrElse action.Category Is Nothing Then
            e.Cancel = column IsNot colActionType
        ElseIf column Is colEnd Then
            e.Cancel = Not action.Category.IsTimed
        ElseIf column Is colQuantity Then
            e.Cancel = action.Category.IsTimed
        End If
    End Sub

    ''' <summary>Data rows offer Delete while the grid can be edited.</summary>
    Private Sub grdvGridAction_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        If IsReadOnly OrElse e.MenuType <> GridMenuType.Row OrElse Not e.HitInfo.InRow OrElse Not grdvAction.IsDataRow(e.HitInfo.RowHandle) Then Return
        Dim item As New DXMenuItem("Delete", AddressOf DeleteActionRow_ItemClick, Resources.Images.Delete16)
        e.Menu.Items(e.Menu.Items.Add(item)).Tag = e.HitInfo.RowHandle
    End Sub

End Class
