' Shows one client's assets in an editable grid and adds new ones through a side panel. The client
' is read from the filter criteria of the inherited Collection, and OnCollectionChanged uses it to
' set up the product and sale lookups. A new asset is tied either to a sale or to a product,
' depending on TypeEdit. The Validating handlers record errors that SaveButton_Click checks before
' it creates the asset. Grid edits, new assets and changes to the primary flag are saved straight
' away, and the code keeps at most one asset marked primary.
#Region "Imports"

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DevExpress.Data.Extensions
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.xUtils

#End Region

Public Class BelnorexGridAsset

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Typed view of the inherited Collection; the DirectCast throws if that collection holds some
    ''' other object type.
    ''' </summary>
    Public ReadOnly Property AssetCollection As XPCollection(Of EntityAsset)
        Get
            Return DirectCast(Collection, XPCollection(Of EntityAsset))
        End Get
    End Property

    ''' <summary>
    ''' Treats the collection criteria as a single BinaryOperator whose right operand holds the
    ''' client value. Any other criteria shape makes a cast throw, and the getter then returns
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property Client As Entity
        Get
            If AssetCollection IsNot Nothing Then
                Try
                    Return CType(DirectCast(AssetCollection.Criteria, BinaryOperator).RightOperand, OperandValue).Value

                Catch ex As Exception
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If
        End Get
    End Property

    Protected Overrides ReadOnly Property DatasourceControl As GridControl
        Get
            Return AssetGrid
        End Get
    End Property

#End Region

#Region "Methods"

    Protected Overrides Sub OnCollectionChanged()

        MyBase.OnCollectionChanged()

        ' The lookups depend on the client, so they are built only once both the collection and
        ' its client can be read.
        If Not AssetCollection Is Nothing And Not Client Is Nothing Then

            'Set Up Combos
            SetupLookupEdit(Of Product)(ProductEdit, Nothing, False, False)
            ' Each column gets a clone of the editor's properties, so the grid cell editor and the
            ' add panel editor can be set separately.
            colProduct.ColumnEdit = CType(ProductEdit.Properties.Clone, DevExpress.XtraEditors.Repository.RepositoryItem)

            ' The sale lookup is filtered to the current client's ID, so only that client's sales
            ' can be picked.
            SetupLookupEdit(Of Sale)(SaleEdit, New BinaryOperator(Sale.Fields.Client.ID, New OperandValue(Client.ID), BinaryOperatorType.Equal), False, False)
            colSale.ColumnEdit = CType(SaleEdit.Properties.Clone, DevExpress.XtraEditors.Repository.RepositoryItem)

        End If

    End Sub

    Private Sub AbortButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbortButton.Click
        AddButton.Down = False
    End Sub

    ''' <summary>
    ''' Toggling the Add button opens or closes the panel; both paths reset it first, so it never
    ''' reopens with old values.
    ''' </summary>
    Private Sub AddButton_DownChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AddButton.DownChanged

        If AddButton.Down Then

            ClearAdd()
            AddPanel.Show()

        Else

            ClearAdd()
            AddPanel.Hide()

        End If
    End Sub

    Private Sub AddPanel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles AddPanel.Paint

    End Sub

    Private Sub AssetGridView_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles AssetGridView.CellValueChanging

    End Sub

    Private Sub AssetGridView_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles AssetGridView.CustomColumnDisplayText

        If e.Column Is colProduct Then

            Dim anAsset As EntityAsset = Nothing
            ' ListSourceRowIndex can fall outside the collection, and such rows then show blank
            ' product text.
            If AssetCollection.IsValidIndex(e.ListSourceRowIndex) Then anAsset = AssetCollection(e.ListSourceRowIndex)

            If anAsset IsNot Nothing AndAlso anAsset.Product IsNot Nothing Then
                e.DisplayText = anAsset.Product.Title
            Else
                e.DisplayText = String.Empty
            End If

        End If

    End Sub

    Private Sub AssetGridView_RowUpdated(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles AssetGridView.RowUpdated
        ' Each row is saved as soon as the grid commits its edit.
        DirectCast(e.Row, EntityAsset).Save(False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the add panel to its first step, with only the type chooser visible;
    ''' TypeEdit_SelectedIndexChanged brings back the other fields.
    ''' </summary>
    Private Sub ClearAdd()
        SalePanel.Hide()
        ProductPanel.Hide()
        SerialNumberPanel.Hide()
        TypeEdit.EditValue = Nothing
        ProductEdit.EditValue = Nothing
        SaleEdit.EditValue = Nothing
        SerialNumberEdit.EditValue = Nothing
        InstallDateEdit.EditValue = Nothing
        InstallDatePanel.Hide()
        PrimaryEdit.Hide()
        SaveButton.Hide()
    End Sub

    Private Sub GridAsset_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Columns are bound only at run time, not inside the designer.
        If Not Me.DesignMode Then

            SetupColumns()


        End If

    End Sub

    Private Sub ProductEdit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ProductEdit.Validating

        ' A product is required only for type 2, the product-based asset.
        If ProductEdit.EditValue Is Nothing And TypeEdit.EditValue = 2 Then
            DataError.SetError(ProductEdit, "You must enter a valid product")
        Else
            DataError.SetError(ProductEdit, String.Empty)
        End If

    End Sub

    Private Sub ReadOnly_Changed() Handles Me.ReadOnlyChanged

        ' When read-only, editing is off and the Add button is hidden.
        AssetGridView.OptionsBehavior.Editable = Not IsReadOnly

        If IsReadOnly Then
            AddButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            AddButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If

    End Sub

    Private Sub RepositoryItemButtonEdit1_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick

        If Not IsReadOnly AndAlso AssetGridView.IsValidRowHandle(AssetGridView.FocusedRowHandle) AndAlso AssetGridView.GetFocusedRow IsNot Nothing Then

            Dim anAsset As EntityAsset = CType(AssetGridView.GetFocusedRow, EntityAsset)
            ' A primary asset can't be deleted while other assets exist; when it is the only
            ' asset, it can be deleted.
            If anAsset.Primary And AssetCollection.Count > 1 Then
                XtraMessageBox.Show("This is the primary asset, please mark another asset as primary before deleting", "Cannot Delete Primary Asset", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If XtraMessageBox.Show("Are you sure you wish to delete this Asset?", "Delete Asset", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                anAsset.Delete(False)
            End If

        End If

    End Sub

    Private Sub RepositoryItemCheckEdit1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemCheckEdit1.CheckedChanged

        ' Posts the checkbox value to the row at once rather than waiting for the cell to lose
        ' focus.
        AssetGridView.PostEditor()

    End Sub

    Private Sub RepositoryItemCheckEdit1_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles RepositoryItemCheckEdit1.EditValueChanging

        ' Unchecking is cancelled, so the primary flag can only move to another asset, never be
        ' cleared.
        If e.NewValue = False Then
            e.Cancel = True
            XtraMessageBox.Show("You cannot unmark an Asset as primary, instead mark another Asset as primary.")
            Exit Sub
        End If

        ' Before the focused row becomes primary, every other primary row is cleared and saved, so
        ' at most one stays marked.
        For Each aRow As EntityAsset In AssetGridView.DataSource

            If aRow IsNot AssetGridView.GetFocusedRow AndAlso aRow.Primary Then
                aRow.Primary = False
                aRow.Save(False, False, False)
            End If

        Next

        DirectCast(AssetGridView.GetFocusedRow, EntityAsset).Save(False, False, False)

    End Sub

    Private Sub SaleEdit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaleEdit.Validating

        ' A sale is required only for type 1, the sale-based asset.
        If SaleEdit.EditValue Is Nothing And TypeEdit.EditValue = 1 Then
            DataError.SetError(SaleEdit, "You must enter a valid sale", DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical)
        Else
            DataError.SetError(SaleEdit, String.Empty)
        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' PostValues runs first so the editors commit their values and the Validating handlers
        ' have filled DataError before it is checked.
        PostValues()

        If DataError.HasErrors Then

            XtraMessageBox.Show("There are errors with your new asset, please check before trying again", "Cannot save", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub

        End If

        Try

            Dim newAsset As New EntityAsset(Session)
            ' The selected key is resolved to an object in the same Session as the new asset; for
            ' example, type 1 with a sale key sets only Sale and leaves Product empty.
            If TypeEdit.EditValue = 1 Then
                newAsset.Sale = Session.GetObjectByKey(Of Sale)(SaleEdit.EditValue)
            ElseIf TypeEdit.EditValue = 2 Then
                newAsset.Product = Session.GetObjectByKey(Of Product)(ProductEdit.EditValue)
            End If

            newAsset.InstallDate = CDate(InstallDateEdit.EditValue)
            newAsset.SerialNumber = SerialNumberEdit.EditValue

            ' Checking Primary on a new asset clears and saves every existing primary first, the
            ' same way the grid checkbox does.
            If PrimaryEdit.EditValue Then
                For Each existingPrimary As EntityAsset In AssetCollection
                    If existingPrimary.Primary Then
                        existingPrimary.Primary = False
                        existingPrimary.Save(False, False, False)
                    End If
                Next
                newAsset.Primary = True
            End If

            ' The asset is added to the collection before it is saved, so the grid shows it at
            ' once.
            AssetCollection.Add(newAsset)
            newAsset.Save(False, False, False)

            ' Releasing the Add button runs AddButton_DownChanged, which resets and hides the
            ' panel after a successful save.
            AddButton.Down = False

        Catch ex As Exception

            ' Any exception while building or saving is shown to the user, and the panel stays
            ' open with its values.
            XtraMessageBox.Show(String.Format("Error Message: {0}", ex.Message), "Error Occurred", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub SetupColumns()

        colPrimary.Bind(EntityAsset.Fields.Primary, BindType.Normal)
        colProduct.Bind(EntityAsset.Fields.Product, BindType.Key)

        colMake.FieldName = EntityAsset.Fields.Make.PropertyName
        colModel.FieldName = EntityAsset.Fields.Model.PropertyName
        ' The sale column is bound to the key of the referenced Sale, the "!Key" path, which the
        ' sale lookup editor matches against.
        colSale.FieldName = String.Format("{0}!Key", CType(EntityAsset.Fields.Sale, OperandProperty).PropertyName)
        colInstallDate.FieldName = EntityAsset.Fields.InstallDate.PropertyName
        colSerialNumber.FieldName = EntityAsset.Fields.SerialNumber.PropertyName

    End Sub

    Private Sub TypeEdit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeEdit.SelectedIndexChanged

        ' Errors are cleared on each type switch, so a required-field error from the other type
        ' does not block saving.
        DataError.ClearErrors()

        If TypeEdit.EditValue = 1 Then
            ProductPanel.Hide()
            SalePanel.Show()
        ElseIf TypeEdit.EditValue = 2 Then
            SalePanel.Hide()
            ProductPanel.Show()
        End If

        ' Any positive numeric type shows the common fields and the Save button; when nothing is
        ' selected, they stay hidden.
        If IsNumeric(TypeEdit.EditValue) AndAlso TypeEdit.EditValue > 0 Then
            InstallDatePanel.Show()
            SerialNumberPanel.Show()
            PrimaryEdit.Show()
            SaveButton.Show()
        End If

    End Sub

#End Region

End Class
