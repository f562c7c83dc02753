' Edits a collection of remote access entities in a grid whose columns are bound to entity fields,
' with a product lookup editor set up on load. The read-only state switches both the new-item row
' and cell editing. Right-clicking a data row adds a Delete menu item whose Tag holds that row's
' handle, and the click handler reads it back to confirm and delete that row's object.
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources

Public Class BelnorexGridClientRemoteAccess : Inherits xUi.BaseDetailCollectionControl
    Sub New()
        InitializeComponent()

        ' Add returns the new image's index, which the column uses as its header image.
        colAttachments.ImageIndex = imgcolGrid.Images.Add(Images.Attachment16, "Attachment16")

        colAddress.Bind(EntityRemoteAccess.Fields.RemoteAddress, xUtils.BindType.Normal)
        colAttachments.Bind(EntityRemoteAccess.Fields.AttachmentCount, xUtils.BindType.Normal)
        colConnectionDetails.Bind(EntityRemoteAccess.Fields.ConnectionDetails, xUtils.BindType.Normal)
        colLastDownload.Bind(EntityRemoteAccess.Fields.LastDownload, xUtils.BindType.Normal)
        colPassword.Bind(EntityRemoteAccess.Fields.Password, xUtils.BindType.Normal)
        colProduct.Bind(EntityRemoteAccess.Fields.Product, xUtils.BindType.Key)
    End Sub
    Private Sub DeleteRemoteAccessRow_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsReadOnly Then
            Dim item As DXMenuItem = TryCast(sender, DXMenuItem)
            ' The Tag is the row handle stored by the popup handler, so any other Tag value skips
            ' the delete.
            If Not item Is Nothing AndAlso (Not item.Tag Is Nothing And IsNumeric(item.Tag)) Then
                ' Only Yes deletes; No and Cancel both leave the row untouched.
                If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    ' The handle is resolved to its row object at click time, not when the menu
                    ' was built.
                    TryCast(grdvRemoteAccess.GetRow(CType(item.Tag, Integer)), BaseObject).Delete(False)
                End If
            End If
        End If
    End Sub

    Private Sub BelnorexGridClientRemoteAccess_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetupLookupEdit(Of Product)(rluProduct, Nothing, False, True)
    End Sub
    Private Sub BelnorexGridClientRemoteAccess_ReadOnlyChanged() Handles Me.ReadOnlyChanged
        ' Read-only hides the new-item row; otherwise new rows are entered at the bottom.
        grdvRemoteAccess.OptionsView.NewItemRowPosition = If(IsReadOnly, NewItemRowPosition.None, NewItemRowPosition.Bottom)
        grdvRemoteAccess.OptionsBehavior.Editable = Not IsReadOnly
    End Sub
    Private Sub grdvGridAction_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles grdvRemoteAccess.PopupMenuShowing
        If e.MenuType = GridMenuType.Row Then
            If e.HitInfo.InRow AndAlso grdvRemoteAccess.IsDataRow(e.HitInfo.RowHandle) Then
                ' A fresh item is built on every popup, so each one carries the handle of the
                ' clicked row.
                Dim menuItem As DXMenuItem = New DXMenuItem("Delete", New EventHandler(AddressOf DeleteRemoteAccessRow_ItemClick), Images.Delete16)
                ' Add returns the item's index, used here to attach the row handle.
                e.Menu.Items(e.Menu.Items.Add(menuItem)).Tag = e.HitInfo.RowHandle
            End If
        End If
    End Sub
    Public ReadOnly Property RemoteAccessCollection As XPCollection(Of EntityRemoteAccess)
        Get
            Return Me.Collection
        End Get
    End Property

    ''' <summary>
    ''' Supplies this control's grid to the base class.
    ''' </summary>
    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return Me.grdRemoteAccess
        End Get
    End Property
End Class
