' A grid for a collection of site notes: the constructor binds three columns to each note's
' creator name, creation time and comment, and each collection change asks the collection to make
' the creator's name displayable. The read-only state hides the new-item row and turns off editing
' together. Right-clicking a data row adds a Delete item tagged with that row's handle, and
' clicking it asks for confirmation before deleting the object at that handle.
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources
Imports Belnorex.xUi
Imports Belnorex.xUtils

Public Class BelnorexGridClientSiteNote
    Inherits BaseDetailCollectionControl

    Public Sub New()
        InitializeComponent()
        colCreatedBy.Bind(EntitySiteNote.Fields.CreatedBy.Fullname, BindType.Normal)
        colCreatedOn.Bind(EntitySiteNote.Fields.CreatedOn, BindType.Normal)
        colNote.Bind(EntitySiteNote.Fields.Comment, BindType.Normal)
    End Sub

    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        ' The collection can be Nothing when no data is set, and the property passes Nothing
        ' through unchanged.
        If SiteNoteCollection Is Nothing Then Exit Sub
        SiteNoteCollection.EnsureDisplayable(EntitySiteNote.Fields.CreatedBy.Fullname)
    End Sub

    Private Sub DeleteSiteNoteRow_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        If IsReadOnly Then Exit Sub
        Dim menuItem = TryCast(sender, DXMenuItem)

        ' The tag must be numeric because it is converted with CInt into the grid row handle
        ' below.
        If menuItem Is Nothing OrElse (menuItem.Tag Is Nothing Or Not IsNumeric(menuItem.Tag)) Then Exit Sub

        ' Only Yes deletes; No and Cancel both leave the row as it is.
        If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim gv = TryCast(grdvSiteSpecific.GetRow(CInt(menuItem.Tag)), BaseObject)
            gv.Delete(False)
        End If
    End Sub

    Private Sub BelnorexGridClientSiteNote_ReadOnlyChanged() Handles MyBase.ReadOnlyChanged
        ' With no new-item row, no notes can be added while read-only.
        grdvSiteSpecific.OptionsView.NewItemRowPosition = If(IsReadOnly, NewItemRowPosition.None, NewItemRowPosition.Bottom)
        grdvSiteSpecific.OptionsBehavior.Editable = Not IsReadOnly
    End Sub

    Private Sub grdvSiteNote_PopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles grdvSiteSpecific.PopupMenuShowing
        If e.MenuType = GridMenuType.Row Then
            If e.HitInfo.InRow AndAlso grdvSiteSpecific.IsDataRow(e.HitInfo.RowHandle) Then
                Dim item As New DXMenuItem("Delete", AddressOf DeleteSiteNoteRow_ItemClick, Images.Delete16)
                ' Add returns the new item's index, which is used to store the row handle that the
                ' click handler later reads back.
                e.Menu.Items(e.Menu.Items.Add(item)).Tag = e.HitInfo.RowHandle
            End If
        End If
    End Sub

    Public ReadOnly Property SiteNoteCollection As XPCollection(Of EntitySiteNote)
        Get
            ' CType throws if the base collection holds some other type.
            Return CType(Me.Collection, XPCollection(Of EntitySiteNote))
        End Get
    End Property

    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return grdSiteSpecific
        End Get
    End Property
End Class
