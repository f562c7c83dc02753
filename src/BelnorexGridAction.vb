' A DevExpress grid lists a collection of Action objects, one column per bound field. The
' constructor binds the columns and hooks grid events, and Load attaches the lookup editors for
' category and technician. Assigning a collection or changing read-only state refreshes the
' secured UI. Cells are greyed when they don't apply to a row's category, and Enter in the date
' editor commits the value and moves focus along the row.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Extensions
Imports Belnorex.Data.Objects

Public Class BelnorexGridAction
    Inherits xUi.BaseDetailCollectionControl

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        colActionType.Bind(Action.Fields.Category, xUtils.BindType.Key)
        colDate.Bind(Action.Fields.DateOfAction, xUtils.BindType.Normal)
        colEnd.Bind(Action.Fields.EndTime, xUtils.BindType.Normal)
        colQuantity.Bind(Action.Fields.Quantity, xUtils.BindType.Normal)
        colCharge.Bind(Action.Fields.UnitSellPrice, xUtils.BindType.Normal)
        colCost.Bind(Action.Fields.UnitCostPrice, xUtils.BindType.Normal)
        colDescription.Bind(Action.Fields.Description, xUtils.BindType.Normal)
        colReference.Bind(Action.Fields.Reference, xUtils.BindType.Normal)
        ' This is a nested path through the creating user, so OnCollectionChanged asks the
        ' collection to make it displayable.
        colCreatedBy.Bind(Action.Fields.CreatedBy.Fullname, xUtils.BindType.Normal)
        colCreatedOn.Bind(Action.Fields.CreatedOn, xUtils.BindType.Normal)
        colTotalCharge.Bind(Action.Fields.TotalSellPrice, xUtils.BindType.Normal)
        colTechnician.Bind(Action.Fields.Technician, xUtils.BindType.Key)
        AddHandler grdvAction.ShowingEditor, AddressOf grdvAction_ShowingEditor
        AddHandler grdvAction.PopupMenuShowing, AddressOf grdvGridAction_PopupMenuShowing
    End Sub

    Private ReadOnly Property ActionCollection() As DevExpress.Xpo.XPCollection(Of Action)
        Get
            ' The cast throws if the base Collection holds anything other than an XPCollection of
            ' Action.
            Return DirectCast(Me.Collection, DevExpress.Xpo.XPCollection(Of Action))
        End Get
    End Property

    Protected Overrides ReadOnly Property DatasourceControl() As DevExpress.XtraGrid.GridControl
        Get
            Return Me.grdAction
        End Get
    End Property
    Protected Overrides Sub OnCollectionChanged()
        ' Base handling runs first, so the new Collection is in place before it is checked.
        MyBase.OnCollectionChanged()
        If Collection IsNot Nothing Then
            ' This runs on every non-null assignment, so each new collection can show the
            ' creator's name column.
            ActionCollection.EnsureDisplayable(Action.Fields.CreatedBy.Fullname)
            UpdateSecuredUI()
        End If
    End Sub

    Private Sub DeleteActionRow_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        ' The menu item's Tag carries the grid row handle; a missing or non-numeric Tag does
        ' nothing.
        If DxMenuItem IsNot Nothing AndAlso (DxMenuItem.Tag IsNot Nothing And IsNumeric(DxMenuItem.Tag)) Then
            ' Only Yes deletes; No and Cancel both leave the row.
            If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim obj As BaseObject = TryCast(grdvAction.GetRow(CInt(DxMenuItem.Tag)), BaseObject)
                obj.Delete(False)
            End If
        End If
    End Sub

    Private Sub BelnorexGridAction_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The technician lookup offers only users whose IsTechnician equals True; the category
        ' lookup gets no criteria, so it lists all categories.
        SetupLookupEdit(Of User)(luTechnician, New BinaryOperator(User.Fields.IsTechnician, New OperandValue(True), BinaryOperatorType.Equal), False, False)
        MyBase.SetupLookupEdit(Of ActionCategory)(Me.luCategory, Nothing, False, False)
        colActionType.ColumnEdit = luCategory
        colTechnician.ColumnEdit = luTechnician
    End Sub

    Private Sub BelnorexGridAction_ReadOnlyChanged() Handles Me.ReadOnlyChanged
        UpdateSecuredUI()
    End Sub

    Private Sub grdvAction_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles grdvAction.InitNewRow
        Dim action As Action = TryCast(grdvAction.GetRow(e.RowHandle), Action)
        ' A new row starts with the job's assigned technician, but only when it already belongs to
        ' a job.
        If action.Job IsNot Nothing Then
            action.Technician = action.Job.TechnicianAssigned
        End If
    End Sub

    Private Sub grdvAction_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles grdvAction.RowCellStyle
        ' Grey cells need no input. With no category, every cell except the category column is
        ' greyed. A timed category greys Quantity, and an untimed one greys End.
        Dim action As Action = TryCast(grdvAction.GetRow(e.RowHandle), Action)
        If action IsNot Nothing Then
            If action.Category Is Nothing Then
                If e.Column IsNot colActionType Then
                    e.Appearance.BackColor = Helpers.ColorHelper.GetSkinColor(System.Drawing.SystemColors.ControlDark)
                End If
            Else
                If e.Column Is colEnd Then
                    If Not action.Category.IsTimed Then
                        e.Appearance.BackColor = Helpers.ColorHelper.GetSkinColor(System.Drawing.SystemColors.ControlDark)
                    End If
                ElseIf e.Column Is colQuantity Then
                    If action.Category.IsTimed Then
                        e.Appearance.BackColor = Helpers.ColorHelper.GetSkinColor(System.Drawing.SystemColors.ControlDark)
                    End If
                End If
            End If
        Else
            ' GetRow yields no Action for the new item row, so it is styled like a row without a
            ' category.
            If (grdvAction.IsNewItemRow(e.RowHandle)) Then
                If e.Column IsNot colActionType Then
                   e.Appearance.BackColor = Helpers.ColorHelper.GetSkinColor(System.Drawing.SystemColors.ControlDark)
                End If
            End If
        End If
    End Sub

    Private Sub rdteEdit_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles rdteEdit.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            ' PostEditor commits the typed value before focus moves.
            grdvAction.PostEditor()
            ' Enter moves Date to End, then End to Technician; in any other column focus stays
            ' put.
            If grdvAction.FocusedColumn Is colDate Then
                grdvAction.FocusedColumn = colEnd
            ElseIf grdvAction.FocusedColumn Is colEnd Then
                grdvAction.FocusedColumn = colTechnician
            End If
            ' Marking the key handled stops the grid's own Enter handling.
            e.Handled = True
        End If
    End Sub
End Class
