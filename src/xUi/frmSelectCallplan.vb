' A modal picker for call plan products, reused as one lazily created form. Search clears the
' form's Session when the caller's user differs, calls Prepare and shows the dialog; on OK it
' looks up the product whose id SelectCurrentRow stored. Data loads only once the form is shown:
' LoadData builds an XPView from the grid's columns, loads it asynchronously and disposes the
' previous view. Enter, the select button and Escape all end the dialog through DialogResult.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.xUtils

Namespace xUi
Public Class frmSelectCallplan
#Region " Singleton "

    ''' <summary>
    ''' Every Search call reuses the same form, so its grid filters and checkbox state carry over
    ''' between searches.
    ''' </summary>
    Public Shared ReadOnly Property Instance As frmSelectCallplan
        Get
            If fInstance Is Nothing Then fInstance = New frmSelectCallplan()
            Return fInstance
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Instance; Search also reads it directly once Instance has created it.
    ''' </summary>
    Public Shared fInstance As frmSelectCallplan

#End Region

#Region " Members "

    Private Sub New()
        ' This call is required by the designer.

        InitializeComponent()
        ' These three columns get a combo of distinct values in the auto filter row (see
        ' CustomRowCellEdit).
        fCustomColumns.Add(gcPlanName)
        fCustomColumns.Add(gcPlanPeriod)
        fCustomColumns.Add(gcPlanType)
        ' Lets the form's KeyDown see Enter and Escape before the grid handles them.
        MyBase.KeyPreview = True
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Set by SelectCurrentRow from the focused row's Id; Search reads it only after OK.
    ''' </summary>
    Public SelectedProductId As Integer
    Private CallPlanProducts As XPView
    Private fCategory As Integer
    Private fCustomColumns As New List(Of GridColumn)

#End Region


#Region " Public API "

    Public Shared Function Search(Session As IBelnorexSession, ByRef Product As CallPlanProduct, Category As Integer,
                                  Optional ProductSearch As String = "") As Boolean
        If Instance.Session.UserId <> Session.UserId Then
            Instance.Session = Nothing
        End If
        Instance.Prepare(Category, ProductSearch)
        If Instance.ShowDialog() = DialogResult.OK Then

            ' For category 1, Product is left untouched even though True is returned. Other
            ' categories fetch the product through the caller's session.
            If Category <> 1 Then
                Product = Session.GetObjectByKey(Of CallPlanProduct) _
                    (fInstance.SelectedProductId)
            End If
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region " Form Events "

    Private Sub btnResetFilters_Click(sender As Object, e As EventArgs) Handles btnResetFilters.Click
        grdvSelectCallPlan.ClearColumnsFilter()

    End Sub

    Private Sub btnSelectGrid_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles btnSelectGrid.ButtonClick
        SelectCurrentRow()
    End Sub

    Private Sub chkObsolete_CheckedChanged(sender As Object, e As EventArgs) Handles chkObsolete.CheckedChanged
        gcObsolete.Visible = chkObsolete.Checked
        LoadData()
    End Sub

    Private Sub frmSelectCallPlan_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter on the auto filter row is left to the filter editor. On a non-data row,
        ' SelectCurrentRow does nothing, but the key is still marked handled.
        If (grdvSelectCallPlan.FocusedRowHandle <> GridControl.AutoFilterRowHandle) AndAlso
           ((e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Return)) Then
            SelectCurrentRow()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape AndAlso grdvSelectCallPlan.ActiveEditor Is Nothing Then
            e.Handled = True
            DialogResult = DialogResult.Cancel
            Close()
        End If
    End Sub

    Private Sub frmSelectCallPlan_Load(sender As Object, e As EventArgs) Handles Me.Load
        grdSelectCallPlan.ForceInitialize()
        gcRevenue.Bind(CallPlanProduct.Fields.TotalRevenue, BindType.Normal)
        gcRepGP.Bind(CallPlanProduct.Fields.RepGrossProfit, BindType.Normal)

        gcDescription.Bind(CallPlanProduct.Fields.Description, BindType.Normal)

        gcTitle.Bind(CallPlanProduct.Fields.Title, BindType.Normal)

        gcID.Bind(CallPlanProduct.Fields.ID, BindType.Normal)
        gcObsolete.Bind(CallPlanProduct.Fields.IsObsolete, BindType.Normal)
        gcPlanName.Bind(CallPlanProduct.Fields.PlanName, BindType.Normal)
        gcPlanPeriod.Bind(CallPlanProduct.Fields.PlanPeriod, BindType.Normal)
        gcPlanType.Bind(CallPlanProduct.Fields.PlanType, BindType.Normal)
        gcTrailing.Bind(CallPlanProduct.Fields.InstallmentAmount, BindType.Normal)
    End Sub


    Private Sub frmSelectCallplan_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing
        ' Manual positioning keeps the form where the user left it on the next ShowDialog.
        StartPosition = FormStartPosition.Manual
        ' The view is detached and disposed on close, and the next Shown builds a fresh one.
        Dim aView As XPView = grdSelectCallPlan.DataSource
        grdSelectCallPlan.DataSource = Nothing
        aView?.Dispose()
    End Sub


    Private Sub frmSelectCallplan_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        LoadData()
    End Sub

    Private Function GetColumnRepositoryEdit(Column As GridColumn) As RepositoryItem
        Dim combo = New RepositoryItemComboBox()
        combo.Items.AddRange(GetUniqueValues(Column))
        Return combo
    End Function

    Private Function GetUniqueValues(Column As GridColumn) As List(Of String)
        Dim data = New List(Of String)()
        ' The leading empty entry gives a blank choice and sorts first; rows "Q2","Q1","Q2" yield
        ' "", "Q1", "Q2".
        data.Add(String.Empty)
        For row As Integer = 0 To grdvSelectCallPlan.RowCount - 1

            ' IsDataRow skips group rows, so only the currently visible, filtered data rows
            ' contribute values.
            If grdvSelectCallPlan.IsDataRow(row) Then
                Dim value As String = grdvSelectCallPlan.GetRowCellValue(row, Column)
                If Not String.IsNullOrEmpty(value) AndAlso (Not data.Contains(value)) Then
                    data.Add(value)
                End If
            End If
        Next row

        data.Sort()
        Return data
    End Function

    Private Sub grdvSelectCallPlan_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs) _
        Handles grdvSelectCallPlan.CustomRowCellEdit
        ' Applies only to the filter row, and only when both this cell's column and the focused
        ' column are custom. The combo is rebuilt on each call.
        If (e.RowHandle = GridControl.AutoFilterRowHandle) AndAlso fCustomColumns.Contains(e.Column) AndAlso
           fCustomColumns.Contains(grdvSelectCallPlan.FocusedColumn) Then e.RepositoryItem = GetColumnRepositoryEdit(e.Column)
    End Sub

    Private Sub LoadData()
        CallPlanProducts = Session.GetView(Of CallPlanProduct)(Nothing, chkObsolete.Checked, False, False)
        ' Adds visible columns that have a field name, plus the Id column even when hidden
        ' (case-insensitive match), because SelectCurrentRow reads Id from each ViewRecord.
        For Each column As GridColumn In grdvSelectCallPlan.Columns
            If (Not String.IsNullOrEmpty(column.FieldName)) AndAlso
               ((column.Visible) Or (column.FieldName.ToLower = CallPlanProduct.Fields.Id.PropertyName.ToLower)) _
                Then CallPlanProducts.Properties.Add(New ViewProperty(column.FieldName, SortDirection.None,
                                                                      $"[{column.FieldName}]", False, True))
        Next
        ' The old view is captured before the grid switches to the new one, and is disposed only
        ' afterwards.
        Dim currentView As XPView = grdSelectCallPlan.DataSource
        CallPlanProducts.LoadAsync()
        grdSelectCallPlan.DataSource = CallPlanProducts

        currentView?.Dispose()
        currentView = Nothing
    End Sub

    Private Sub SelectCurrentRow()
        If grdvSelectCallPlan.IsDataRow(grdvSelectCallPlan.FocusedRowHandle) Then
            ' Rows are ViewRecords of the XPView, indexed here by the Id field.
            SelectedProductId = DirectCast(grdvSelectCallPlan.GetFocusedRow(), ViewRecord)(CallPlanProduct.Fields.Id)
            DialogResult = DialogResult.OK
        End If
    End Sub

#End Region
End Class
End Namespace
