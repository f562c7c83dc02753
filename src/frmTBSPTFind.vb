' Lets a user connect a sale to a site in the external TBSPT system by walking from a quote tool
' to a client, an order and a site. The constructor picks a starting link, either the sale's own
' or the client's first. With a link, it opens the order tab and loads that client's orders.
' Without one, it opens the client tab with the available quote tools. Orders under a client and
' sites under an order are fetched from TBSPTServer only when a grid row is expanded, always using
' the folder of the tool in the link currently in luTBSPT. Choosing a site writes the link and
' site ID back to the sale and closes the dialog with OK.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Belnorex.Communication.Services
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Logging
Imports Belnorex.Security
Imports Belnorex.Tbspt
Imports Belnorex.xUtils

Public Class frmTBSPTFind
    Private Sale As Sale
    Dim TBSPT As String
    Dim TBSPTServer As IBmsClientTbspt

    ''' <summary>
    ''' The passed sale is changed in place: SelectClient adds links to its client, and the site
    ''' button sets its link and site.
    ''' </summary>
    Sub New(tbsptserver As IBmsClientTbspt, ByRef Sale As Sale)
        InitializeComponent()
        Me.Sale = Sale
        Me.TBSPTServer = tbsptserver
        ' The lookup is bound to the client's live link collection, so links added later by
        ' SelectClient appear in it without rebinding.
        luTBSPT.Properties.DataSource = Sale.Client.TBSPTLinks
        luTBSPT.Properties.DisplayMember = "ToolName"
        colAddress.FieldName = "BusinessAddress"
        ' With headers hidden, the user cannot switch tabs directly; every switch is made by code.
        tabMain.ShowTabHeader = DefaultBoolean.[False]
        lblInfo.Dock = DockStyle.Fill

        luTBSPT.Properties.Columns.Clear()
        luTBSPT.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ToolName"))

        ' The sale's own link takes precedence over the client's first stored link.
        If Sale.TBSPTClientLink IsNot Nothing Then
            luTBSPT.EditValue = Sale.TBSPTClientLink
        ElseIf Sale.Client.TBSPTLinks.Count > 0 Then
            luTBSPT.EditValue = Sale.Client.TBSPTLinks.[Object](0)
        End If
        If luTBSPT.EditValue IsNot Nothing Then
            tabMain.SelectedTabPage = tabOrder
            LoadOrders()
        Else
            tabMain.SelectedTabPage = tabClient
            LoadTools()
            ' The cast holds because LoadTools always binds a List(Of QuoteTool).
            If CType(luTools.Properties.DataSource, List(Of QuoteTool)).Count > 0 Then
                luTools.EditValue = CType(luTools.Properties.DataSource, List(Of QuoteTool))(0)
                LoadClients()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects distinct quote tools from the sale's dealer vendors: each manufacturer's quote
    ''' tools plus each vendor's own TBSPT tool, with duplicates skipped through Contains.
    ''' </summary>
    Sub LoadTools()

        Dim li As List(Of QuoteTool) = New List(Of QuoteTool)
        For Each vendor As DealerVendor In Sale.Dealer.Vendors
            If vendor.Manufacturer IsNot Nothing Then
                For Each tool As QuoteTool In vendor.Manufacturer.QuoteTools
                    If Not li.Contains(tool) Then
                        li.Add(tool)
                    End If
                Next
            End If
            If vendor.TBSPT IsNot Nothing AndAlso Not li.Contains(vendor.TBSPT) Then
                li.Add(vendor.TBSPT)
            End If
        Next

        ' When the signed-in user belongs to a different dealer than the sale, the TBSPT tools of
        ' that user's own dealer vendors are appended, after Distinct and after dropping any
        ' already in the list.
        If Sale.ISession IsNot Nothing Then
            Dim userInfo = SecuritySystem.GetInfo(Sale.ISession.UserId, False)
            If Sale.Dealer.ID <> userInfo.DealerId Then
                li.AddRange(Sale.ISession.Query(Of DealerVendor)().Where(Function(v) userInfo.DealerVendorIds.Contains(v.ID) AndAlso v.TBSPT IsNot Nothing).Select(Function(v) v.TBSPT).ToList().Distinct().Where(Function(t) Not li.Contains(t)).ToList())
            End If
        End If

        luTools.Properties.DataSource = li
        luTools.Properties.DisplayMember = "Title"
        ' Binding the value to the object itself makes EditValue the QuoteTool, which LoadClients
        ' and SelectClient cast directly.
        luTools.Properties.ValueMember = "This"
        ' Setup columns
        luTools.Properties.Columns.Clear()
        luTools.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() With {.Caption = "Title", .FieldName = "Title"})
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmTBSPTFind_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub grdTBSPT_Click(sender As Object, e As EventArgs) Handles grdTBSPT.Click
    End Sub

    ''' <summary>
    ''' Reporting no row as empty gives every client row an expand button before its orders have
    ''' been fetched.
    ''' </summary>
    Private Sub grdvClient_MasterRowEmpty(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowEmptyEventArgs) Handles grdvClient.MasterRowEmpty
        e.IsEmpty = False
    End Sub

    Private Sub grdvClient_MasterRowGetChildList(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetChildListEventArgs) Handles grdvClient.MasterRowGetChildList
        Using New WaitHelper
            Dim link As EntityTBSPTLink = TryCast(luTBSPT.EditValue, EntityTBSPTLink)
            ' This needs a link in luTBSPT; its tool folder and the expanded client's ID select
            ' the orders.
            e.ChildList = TBSPTServer.GetOrders(link.Tool.FolderLocation, CType(grdvClient.GetRow(e.RowHandle), Global.Belnorex.Tbspt.Client).ID, 0)
        End Using
    End Sub

    Private Sub grdvClient_MasterRowGetRelationCount(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationCountEventArgs) Handles grdvClient.MasterRowGetRelationCount
        e.RelationCount = 1
    End Sub

    Private Sub grdvClient_MasterRowGetRelationName(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationNameEventArgs) Handles grdvClient.MasterRowGetRelationName
        If e.RelationIndex = 0 Then
            e.RelationName = "Order"
        End If
    End Sub

    Private Sub luTBSPT_EditValueChanged(sender As Object, e As EventArgs) Handles luTBSPT.EditValueChanged
        If luTBSPT.EditValue IsNot Nothing AndAlso IsNumeric(luTBSPT.EditValue) Then
            TBSPT = CStr(luTBSPT.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' The link comes from the lookup's selected row and the site from the focused row of the
    ''' focused grid view. OK is set only if both assignments succeed; otherwise the error is
    ''' reported and the dialog stays open.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick

        Try
            Using New WaitHelper
                Dim site As Global.Belnorex.Tbspt.Site = CType(CType(grdTBSPT.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedRow(), Global.Belnorex.Tbspt.Site)
                Sale.TBSPTClientLink = CType(luTBSPT.GetSelectedDataRow(), EntityTBSPTLink)
                Sale.TBSPTSite = site.ID
            End Using
            DialogResult = DialogResult.OK
        Catch ex As Exception
            BmsErrorReport.Report(ex, "TBSPT Update Failed")
        End Try
    End Sub

    ''' <summary>
    ''' Every order row shows an belnorex button. Its sites are fetched from the server only when the
    ''' row is expanded.
    ''' </summary>
    Private Sub rgrdvOrder_MasterRowEmpty(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowEmptyEventArgs) Handles rgrdvOrder.MasterRowEmpty
        e.IsEmpty = False
    End Sub

    Private Sub rgrdvOrder_MasterRowGetChildList(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetChildListEventArgs) Handles rgrdvOrder.MasterRowGetChildList
        Using New WaitHelper
            Dim link As EntityTBSPTLink = TryCast(luTBSPT.EditValue, EntityTBSPTLink)
            ' The row is read through sender, the expanded detail view, because the order rows
            ' belong to that view and not to the main grid's view.
            e.ChildList = TBSPTServer.GetSites(link.Tool.FolderLocation, CType(CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetRow(e.RowHandle), Global.Belnorex.Tbspt.Order).ID, 0)
        End Using
    End Sub

    Private Sub rgrdvOrder_MasterRowGetRelationCount(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationCountEventArgs) Handles rgrdvOrder.MasterRowGetRelationCount
        e.RelationCount = 1
    End Sub

    Private Sub rgrdvOrder_MasterRowGetRelationName(sender As Object, e As DevExpress.XtraGrid.Views.Grid.MasterRowGetRelationNameEventArgs) Handles rgrdvOrder.MasterRowGetRelationName
        If e.RelationIndex = 0 Then
            e.RelationName = "Site"
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        LoadOrders()

    End Sub

    ''' <summary>
    ''' Shows the chosen link's client name and orders. A missing link, or a CustomerId of 0, stops
    ''' with a message before any server call. The Using block still disposes the WaitHelper, but
    ''' the grid is not shown in that case.
    ''' </summary>
    Private Sub LoadOrders()
        Try
            Using New WaitHelper
                Dim link As EntityTBSPTLink = TryCast(luTBSPT.EditValue, EntityTBSPTLink)
                If link Is Nothing Then
                    XtraMessageBox.Show("Please select a link first")
                    Exit Sub
                End If
                If link.CustomerId = 0 Then
                    XtraMessageBox.Show("BMS Client hasn't been updated to TBSPT yet, please update TBSPT Tool first")
                    Exit Sub
                End If
                Dim client = TBSPTServer.GetClient(link.Tool.FolderLocation, link.CustomerId, 0)
                lblClient.Text = client.TradingName
                grdTBSPT.DataSource = TBSPTServer.GetOrders(link.Tool.FolderLocation, link.CustomerId, 0)
            End Using
        Catch ex As Exception
            ' Failures are reported and audited on the sale's session, and then the grid is shown
            ' anyway.
            BmsErrorReport.Report(ex, "TBSPT GetOrders Failed")
            Sale.ISession.Audit("TBSPT Exception", ex.ToFullMessage)
        End Try
        grdTBSPT.Show()
        lblInfo.Hide()
    End Sub

    Private Sub btnLoadClients_Click(sender As Object, e As EventArgs) Handles btnLoadClients.Click
        LoadClients()
    End Sub

    ''' <summary>
    ''' Lists clients for the quote tool chosen in luTools, calling the server with an empty string
    ''' as the second argument.
    ''' </summary>
    Private Sub LoadClients()
        Try
            Using New WaitHelper
                Dim tool As QuoteTool = TryCast(luTools.EditValue, QuoteTool)
                If tool Is Nothing Then
                    XtraMessageBox.Show("Please select a quote tool first")
                    Exit Sub
                End If
                gcClient.DataSource = TBSPTServer.GetClients(tool.FolderLocation, "", 0)
            End Using
        Catch ex As Exception
            BmsErrorReport.Report(ex, "TBSPT GetOrders Failed")
            Sale.ISession.Audit("TBSPT Exception", ex.ToFullMessage)
        End Try

        grdTBSPT.Show()
        lblInfo.Hide()
    End Sub


    Private Sub rbtnTradingName_Click(sender As Object, e As EventArgs) Handles rbtnTradingName.Click
        SelectClient()
    End Sub

    ''' <summary>
    ''' Creates a new link in the sale's session between the sale's client and the chosen tool,
    ''' using the focused client row's ID as the customer. Adding it to the client's links also adds
    ''' it to luTBSPT's data source. Selecting it then lets LoadOrders pass its CustomerId check.
    ''' </summary>
    Private Sub SelectClient()
        Dim link As EntityTBSPTLink = New EntityTBSPTLink(Sale.Session) With {.Entity = Sale.Client, .Tool = CType(luTools.EditValue, QuoteTool)}
        link.CustomerId = CType(gvClient.GetFocusedRow(), Global.Belnorex.Tbspt.Client).ID
        Sale.Client.TBSPTLinks.Add(link)
        luTBSPT.EditValue = link
        tabMain.SelectedTabPage = tabOrder
        LoadOrders()
    End Sub

    ''' <summary>
    ''' Returns to the client tab with a freshly built tool list, so the user can link to a
    ''' different client or tool.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        LoadTools()
        tabMain.SelectedTabPage = tabClient
    End Sub
End Class
