' Shows a sale's mobile contracts in a grid bound to the base class's collection, and lets the
' user open, create, delete and migrate them. Columns are bound on Load through SetupColumn, which
' also adds dotted paths to the collection's DisplayableProperties so fields of related objects
' can be shown. A contract passed to SelectMobileContract while the grid has no data source is
' parked in ContractToMakeVisible and focused once OnCollectionChanged finds the grid bound. New
' contracts come back from a nested detail form through its Saved event.
Imports Belnorex.Data.Db
Imports Belnorex.Data.Objects
Imports Belnorex.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils.Menu

Public Class BelnorexGridSaleMobileContract
    Inherits xUi.BaseDetailCollectionControl

    ''' <summary>
    ''' Set only while the grid has no data source; cleared by SelectMobileContract once the row has
    ''' been focused.
    ''' </summary>
    Private ContractToMakeVisible As MobileContract

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub OpenFocusedRow()
        Dim row As MobileContract
        ' A pending contract wins over the focused row while the grid is unbound. It is only
        ' cleared once SelectMobileContract runs against a bound grid.
        If ContractToMakeVisible IsNot Nothing AndAlso grdMobileContract.DataSource Is Nothing Then
            row = ContractToMakeVisible
        Else
            row = TryCast(grdvMobileContract.GetFocusedRow(), MobileContract)
        End If

        If row IsNot Nothing Then
            Dim InTransaction = Session.InTransaction

            ' Opens the contract in a detail form nested under this control's parent form.
            xUi.DefaultFormHandler.Handler.OpenNestedDetailForm(row, Me.ParentForm)
        End If
    End Sub

    Sub SelectMobileContract(ByVal ID As Integer)
        SelectMobileContract(Session.GetObjectByKey(Of MobileContract)(ID))
    End Sub

    Sub SelectMobileContract(ByVal Contract As MobileContract)
        ' Row handles only exist once the grid is bound, so the contract is parked and
        ' OnCollectionChanged retries the selection.
        If grdMobileContract.DataSource Is Nothing Then
            ContractToMakeVisible = Contract
            Exit Sub
        End If

        ' Makes the grid build its view data now, so GetRowHandle returns a handle that matches
        ' the current rows.
        grdMobileContract.ForceInitialize()

        ' IndexOf gives the position in the collection; GetRowHandle turns it into the view's
        ' handle, since sorting or grouping can show rows in a different order.
        Dim RowHandle = grdvMobileContract.GetRowHandle(Me.MobileContractCollection.IndexOf(Contract))
        grdvMobileContract.MakeRowVisible(RowHandle, True)
        grdvMobileContract.FocusedRowHandle = RowHandle

        ContractToMakeVisible = Nothing
    End Sub


    ''' <summary>
    ''' The base class signals a new or changed collection here, which is the point at which a
    ''' parked contract can be selected.
    ''' </summary>
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()

        If ContractToMakeVisible IsNot Nothing AndAlso grdMobileContract.DataSource IsNot Nothing Then
            SelectMobileContract(ContractToMakeVisible)
        End If


    End Sub

    ''' <summary>
    ''' Button editor that CustomRowCellEdit puts in colMigrate cells; it upgrades the focused
    ''' contract in place.
    ''' </summary>
    Private Sub btneMigrate_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btneMigrate.ButtonClick

        ' Group rows and other non-data rows have no contract behind them.
        If grdvMobileContract.IsDataRow(grdvMobileContract.FocusedRowHandle) Then
            Dim contract = TryCast(grdvMobileContract.GetFocusedRow(), MobileContract)

            If contract IsNot Nothing Then
                Dim upgrader As ObjectUpgrader.MobileContractUpgrader = New ObjectUpgrader.MobileContractUpgrader()

                upgrader.Upgrade(contract)

                ' Reloads row values so that CustomRowCellEdit re-checks IsMigrated for this row.
                grdvMobileContract.RefreshData()

                grdvMobileContract.CloseEditor()
            End If
        End If
    End Sub

    Private Sub btnNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNew.ItemClick
        If IsReadOnly Then
            XtraMessageBox.Show("Cannot create new mobile contract as this record is read only", "Access Denied")
            Exit Sub
        End If

        ' The form creates a new MobileContract against this control's Session.
        Dim detailForm As xUi.BaseDetailForm = xUi.DefaultFormHandler.Handler.OpenNestedDetailForm(GetType(MobileContract), Session, Me.ParentForm)

        ' The new contract is saved inside a nested unit of work. GetParentObject maps it to the
        ' instance in this control's Session before it joins the collection. The cast fails if the
        ' saved object's Session is not an BelnorexNestedSession.
        AddHandler detailForm.DetailItem.Saved, Sub(obj) MobileContractCollection.Add(DirectCast(DirectCast(DirectCast(obj.Session, Belnorex.Data.BelnorexNestedSession), NestedUnitOfWork).GetParentObject(Of BaseObject)(obj), MobileContract))
    End Sub

    ''' <summary>
    ''' Attached to the Delete item built in PopupMenuShowing; the item's Tag holds the row handle
    ''' under the cursor when the menu opened.
    ''' </summary>
    Private Sub DeleteRow_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuItem = TryCast(sender, DXMenuItem)

        If (menuItem IsNot Nothing) AndAlso (menuItem.Tag IsNot Nothing And IsNumeric(menuItem.Tag)) Then
            ' Only Yes deletes; No and Cancel leave the row alone.
            If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then

                DirectCast(grdvMobileContract.GetRow(CInt(menuItem.Tag)), MobileContract).Delete(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SetupColumn reads the collection, so when it is still Nothing at Load, dotted paths are not
    ''' added to DisplayableProperties.
    ''' </summary>
    Private Sub BelnorexGridSaleMobileContract_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadColumns()
    End Sub

    ''' <summary>
    ''' Opens a contract only on a left double-click inside a row while the focused row is a data
    ''' row.
    ''' </summary>
    Private Sub grdMobileContract_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMobileContract.MouseDoubleClick
        If e.Button = MouseButtons.Left And grdvMobileContract.CalcHitInfo(e.Location).InRow _
            And grdvMobileContract.IsDataRow(grdvMobileContract.FocusedRowHandle) Then
            OpenFocusedRow()
        End If
    End Sub


    ''' <summary>
    ''' Chooses the editor for each cell: a contract that is not migrated gets btneMigrate in
    ''' colMigrate, and other rows keep the column's own editor. The ReadOnly and Editable switches
    ''' set here apply to the whole column and view, and nothing here sets them back.
    ''' </summary>
    Private Sub grdvMobileContract_CustomRowCellEdit(ByVal sender As Object, ByVal e As CustomRowCellEditEventArgs) Handles grdvMobileContract.CustomRowCellEdit
        If e.Column Is colMigrate AndAlso grdvMobileContract.IsDataRow(e.RowHandle) Then
            Dim contract As MobileContract = TryCast(grdvMobileContract.GetRow(e.RowHandle), MobileContract)

            If Not contract.IsMigrated Then
                colMigrate.OptionsColumn.ReadOnly = False
                grdvMobileContract.OptionsBehavior.Editable = True


                e.RepositoryItem = btneMigrate
            End If
        End If
    End Sub


    Private Sub grdvMobileContract_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles grdvMobileContract.PopupMenuShowing
        If Not Me.IsReadOnly AndAlso e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso grdvMobileContract.IsDataRow(e.HitInfo.RowHandle) Then
            ' Items.Add returns the new item's index, which is used to fetch the item so its Tag
            ' can be set.
            Dim DeleteRow = e.Menu.Items(e.Menu.Items.Add(New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick, Belnorex.Resources.Images.Delete16)))
            DeleteRow.Tag = e.HitInfo.RowHandle
        End If
    End Sub

    ''' <summary>
    ''' Binds each column to a field path on MobileContract; colIsMigrated is given the property
    ''' name as a literal string.
    ''' </summary>
    Private Sub LoadColumns()
        SetupColumn(colID, MobileContract.Fields.ID)

        SetupColumn(colMobileNumber, MobileContract.Fields.MobileNumber)


        SetupColumn(colContractPrice, MobileContract.Fields.PlanGrossProfit)
        SetupColumn(colGP, MobileContract.Fields.TotalGrossProfit)
        SetupColumn(colContract, MobileContract.Fields.CategoryTitle)
        SetupColumn(colPlan, MobileContract.Fields.PlanTitle)
        SetupColumn(colTerm, MobileContract.Fields.PlanTermTitle)
        SetupColumn(colCallSpend, MobileContract.Fields.PlanCallSpendTitle)
        ' A dotted path into the related Phone, so SetupColumn adds it to DisplayableProperties.
        SetupColumn(colPhone, MobileContract.Fields.Phone.Description)

        SetupColumn(colPhoneSerial, MobileContract.Fields.PhoneSerialNumber)
        SetupColumn(colClientRef, MobileContract.Fields.ClientReference)
        SetupColumn(colSIM, MobileContract.Fields.SimCard)
        SetupColumn(colOrder, MobileContract.Fields.OrderReference)
        SetupColumn(colContractDate, MobileContract.Fields.ContractDate)
        SetupColumn(colIsMigrated, New OperandProperty("IsUpgraded"))

        ' Opens a cell's editor on mouse down once the cell is focused, so the migrate button
        ' responds to a click.
        grdvMobileContract.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDownFocused
    End Sub

    ''' <summary>
    ''' Only names containing a dot are appended. The three tests look for the name as a middle,
    ''' first or last entry of the semicolon list, so an entry already found there is not added
    ''' again. Example: list "ID;Phone.Description" with field "Phone.Description" matches the
    ''' EndsWith test and is skipped, while an empty list becomes just the name, with no leading
    ''' semicolon.
    ''' </summary>
    Private Sub SetupColumn(ByVal Column As DevExpress.XtraGrid.Columns.GridColumn, ByVal Field As OperandProperty)
        If Field.PropertyName.Contains(".") And Me.MobileContractCollection IsNot Nothing AndAlso Not (Me.MobileContractCollection.DisplayableProperties.Contains(String.Format(";{0};", Field.PropertyName)) Or Me.MobileContractCollection.DisplayableProperties.StartsWith(String.Format("{0};", Field.PropertyName)) Or Me.MobileContractCollection.DisplayableProperties.EndsWith(String.Format(";{0}", Field.PropertyName))) Then
            If Not String.IsNullOrEmpty(Me.MobileContractCollection.DisplayableProperties) Then
                Me.MobileContractCollection.DisplayableProperties &= ";"
            End If

            Me.MobileContractCollection.DisplayableProperties &= Field.PropertyName
        End If

        Column.FieldName = Field.PropertyName
        ' Every column bound here is set editable, whatever its field.
        Column.OptionsColumn.AllowEdit = True
    End Sub

    ''' <summary>
    ''' Gives the base class the grid it binds the collection to.
    ''' </summary>
    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return grdMobileContract
        End Get
    End Property

    ''' <summary>
    ''' Casts the base class's collection; this throws if the collection holds a different type.
    ''' </summary>
    Private ReadOnly Property MobileContractCollection As XPCollection(Of MobileContract)
        Get
            Return DirectCast(Collection, XPCollection(Of MobileContract))
        End Get

    End Property

    Dim xpvMobileContract As XPView

End Class
