' Lists the materials tied to a client, either through sales marked sold or through jobs, and lets
' the user double-click a row to open the sale or job it came from. Setting Client creates a
' session from that entity. The bar button then calls LoadData, which builds an XPView over
' Material and makes it the grid's data source. The link column and the row double-click both read
' the computed LinkType and LinkId values from that view's ViewRecord rows, so Client must be set
' before the first load.
Imports Belnorex.Data.Objects
Imports DevExpress.XtraGrid.Views.Base
Imports Belnorex.Extensions
Imports Belnorex.Data

Public Class BelnorexClientPart
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        colCode.Bind(Data.Objects.Material.Fields.Part.Code, xUtils.BindType.Normal)
        colDescription.Bind(Data.Objects.Material.Fields.Part.Description, xUtils.BindType.Normal)
        colCost.Bind(Data.Objects.Material.Fields.TotalCostPrice, xUtils.BindType.Normal)
        colSell.Bind(Data.Objects.Material.Fields.TotalSellPrice, xUtils.BindType.Normal)
        colQuantity.Bind(Data.Objects.Material.Fields.Quantity, xUtils.BindType.Normal)
        colComment.Bind(Data.Objects.Material.Fields.Comment, xUtils.BindType.Normal)
        ' PartDate is a computed view property rather than a Material field, so the column is
        ' matched by name instead of through Bind.
        colDate.FieldName = "PartDate"
        ' Each row's comment also appears as the row preview text.
        grdvPart.PreviewFieldName = Data.Objects.Material.Fields.Comment.PropertyName
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        LoadData()
    End Sub

    Private Sub grdPart_Click(sender As Object, e As EventArgs) Handles grdPart.Click

    End Sub

    ''' <summary>
    ''' The link column is unbound, so its text is built per row. For example, LinkType "sale" with
    ''' LinkId 42 shows "S42", and any other type shows "J42".
    ''' </summary>
    Private Sub grdvPart_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles grdvPart.CustomUnboundColumnData
        If e.Column Is colLink AndAlso e.IsGetData Then
            Dim r As DevExpress.Xpo.ViewRecord = TryCast(e.Row, DevExpress.Xpo.ViewRecord)
            If r IsNot Nothing Then
                If CStr(r("LinkType")) = "sale" Then
                    e.Value = String.Format("S{0}", CStr(r("LinkId")))
                Else
                    e.Value = String.Format("J{0}", CStr(r("LinkId")))
                End If

            End If
        End If
    End Sub

    Private Sub grdvPart_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles grdvPart.RowClick
        ' Only a double-click (more than one click) opens a detail form; a single click just
        ' selects the row.
        If e.Clicks > 1 Then

            Dim r As DevExpress.Xpo.ViewRecord = TryCast(grdvPart.GetRow(e.RowHandle), DevExpress.Xpo.ViewRecord)
            If r IsNot Nothing Then
                If CStr(r("LinkType")) = "sale" Then
                    xUi.DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(r("LinkId"), Nothing)
                Else
                    xUi.DefaultFormHandler.Handler.OpenDetailForm(Of Job)(r("LinkId"), Nothing)
                End If

            End If

        End If
    End Sub
    Private Sub LoadData()
        BarButtonItem1.Caption = "Reload"

        ' The previous view is kept so it can be disposed once the grid points at the new one.
        Dim view As DevExpress.Xpo.XPView = TryCast(grdPart.DataSource, DevExpress.Xpo.XPView)

        ' Sale materials count only when the sale is sold and belongs to this client. Job
        ' materials count for this client whatever the job's state.
        Dim v As DevExpress.Xpo.XPView = Session.GetView(Of Material)(DevExpress.Data.Filtering.CriteriaOperator.Or(
                        DevExpress.Data.Filtering.CriteriaOperator.And((Material.Fields.Sale.Status.IsSold = ExtensionModule.ToOperandValue(True)), (Material.Fields.Sale.Client.ID = Client.ID)),
                        (Material.Fields.Job.Client.ID = Client.ID)), False, False, False)

        ' When Sale is null the job's ID is used; otherwise the sale's ID is used, so a sale wins
        ' if both are set.
        v.AddProperty("LinkId", New DevExpress.Data.Filtering.FunctionOperator(DevExpress.Data.Filtering.FunctionOperatorType.Iif, New DevExpress.Data.Filtering.UnaryOperator(DevExpress.Data.Filtering.UnaryOperatorType.IsNull, Material.Fields.Sale), Material.Fields.Job.ID, Material.Fields.Sale.ID))
        ' Follows the same null-Sale test as LinkId, so LinkType and LinkId always describe the
        ' same record.
        v.AddProperty("LinkType", New DevExpress.Data.Filtering.FunctionOperator(DevExpress.Data.Filtering.FunctionOperatorType.Iif, New DevExpress.Data.Filtering.UnaryOperator(DevExpress.Data.Filtering.UnaryOperatorType.IsNull, Material.Fields.Sale), New DevExpress.Data.Filtering.OperandValue("job"), New DevExpress.Data.Filtering.OperandValue("sale")))
        v.AddProperty("PartDate", New DevExpress.Data.Filtering.FunctionOperator(DevExpress.Data.Filtering.FunctionOperatorType.Iif, New DevExpress.Data.Filtering.UnaryOperator(DevExpress.Data.Filtering.UnaryOperatorType.IsNull, Material.Fields.Sale), Material.Fields.Job.CallDate, Material.Fields.Sale.SaleDate))
        v.AddProperty(Material.Fields.Quantity)
        v.AddProperty(Material.Fields.TotalCostPrice)
        v.AddProperty(Material.Fields.TotalSellPrice)
        v.AddProperty(Material.Fields.Comment)
        v.AddProperty(Material.Fields.Part.Code)
        v.AddProperty(Material.Fields.Part.Description)
        v.LoadAsync()
        ' The new view replaces the data source before the old one is disposed, so the grid never
        ' binds to a disposed view.
        grdPart.DataSource = v
        If view IsNot Nothing Then view.Dispose()
    End Sub
    Private fClient As Data.Objects.Entity
    Public Property Client As Objects.Entity
        Get
            Return fClient
        End Get
        Set(value As Data.Objects.Entity)
            fClient = value
            If fClient IsNot Nothing Then
                ' A new session is created on every non-null assignment. Setting Nothing keeps the
                ' previous session.
                Session = fClient.ISession.CreateSession
            End If
        End Set
    End Property
    Dim Session As Data.IBelnorexSession
End Class
