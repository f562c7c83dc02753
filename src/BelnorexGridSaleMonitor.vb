' A user control that lists sales in a DevExpress grid and can restrict them to one client.
' LoadData builds a single view from the grid's columns plus RequiredFields and the ID, wraps it
' in a new BelnorexViewUnion and starts loading it. The union reports completion through
' LoadData_Completed, which swaps the grid's data source, disposes the old union, restores focus
' by sale ID and raises LoadDataComplete. Opening a sale by double click, Enter or the row button
' only works once ClientID is positive.
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports Belnorex.Data.Objects

Imports DevExpress.Xpo
Imports DevExpress.Data.PivotGrid
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Extensions
Imports Belnorex.Communication
Imports Belnorex.Logging
Imports Belnorex.xUi
Imports Belnorex.Resources

Public Class BelnorexGridSaleMonitor


    ''' <summary>
    ''' Backing field for ClientID; zero until a caller sets it, and every open-row path checks it
    ''' is positive.
    ''' </summary>
    Private _clientID As Integer


#Region "Events"

    Public Event LoadDataComplete As EventHandler
    Public Event NewSaleClick As EventHandler
    Public Event RowCountChanged(ByVal NewCount As Integer)
#End Region
#Region "Properties"
    Public Property ClientID() As Integer
        Get
            Return _clientID
        End Get
        Set(ByVal value As Integer)
            _clientID = value
            ' Each positive assignment appends another group to whatever Criteria already holds,
            ' and the criteria only take effect on the next LoadData. Zero or negative values
            ' leave Criteria and the bars unchanged.
            If ClientID > 0 Then
                ' A positive ClientID narrows Criteria to sales where this client is either the
                ' client or the client to bill. The two conditions are joined with Or, and the pair
                ' is joined to the existing Criteria with And.
                Criteria = Criteria.AddWith(New GroupOperator(GroupOperatorType.Or, New BinaryOperator(Belnorex.Data.Objects.Sale.Fields.Client.ID, New OperandValue(ClientID), BinaryOperatorType.Equal),
                                                              New BinaryOperator(Belnorex.Data.Objects.Sale.Fields.ClientToBill, New OperandValue(ClientID), BinaryOperatorType.Equal)))
                barMenu.Visible = True
                barStatus.Visible = True
                ' The client column is hidden because every listed sale involves this one client.
                colClient.Visible = False

            End If

        End Set
    End Property
    Public Property Criteria As CriteriaOperator

    ''' <summary>
    ''' The setter moves the LoadDataCompleted subscription from the old union to the new one, so
    ''' only the current union can trigger LoadData_Completed.
    ''' </summary>
    Public Property CurrentView() As BelnorexViewUnion
        Get
            Return _CurrentView
        End Get
        Set(ByVal value As BelnorexViewUnion)
            If CurrentView IsNot Nothing Then
                RemoveHandler CurrentView.LoadDataCompleted, AddressOf LoadData_Completed
            End If

            _CurrentView = value

            If CurrentView IsNot Nothing Then
                AddHandler CurrentView.LoadDataCompleted, AddressOf LoadData_Completed
            End If

        End Set
    End Property
    Private _CurrentView As BelnorexViewUnion

    Public Property FeesVisible As Boolean
        Get
            Return _feesVisible
        End Get
        Set(ByVal value As Boolean)
            _feesVisible = value

        End Set
    End Property
    Private _feesVisible As Boolean


    Public ReadOnly Property Grid As DevExpress.XtraGrid.GridControl
        Get
            Return grdSale
        End Get
    End Property

    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return grdvSale
        End Get
    End Property

    ''' <summary>
    ''' LoadData copies this collection before changing it, so the names added here persist across
    ''' reloads.
    ''' </summary>
    Public ReadOnly Property RequiredFields As FieldNameCollection
        Get
            Return fRequiredFields
        End Get
    End Property
    Private fRequiredFields As New FieldNameCollection()


    ''' <summary>
    ''' Each row carries a constant PrimarySale of 1 and the column sums it, so the summary text is
    ''' the row count. For example, three loaded sales sum to "3" and this returns 3. Non-numeric
    ''' text, such as before any load, gives 0.
    ''' </summary>
    Public ReadOnly Property RowCount As Integer
        Get
            If IsNumeric(colPrimarySale.SummaryText) Then
                Return CInt(colPrimarySale.SummaryText)
            Else
                Return 0
            End If
        End Get
    End Property


    Public ReadOnly Property Session() As IBelnorexSession
        Get
            Return _session
        End Get
    End Property
    Private _session As IBelnorexSession
#End Region

#Region "Methods"
    Sub New()
        InitializeComponent()

        ' A session is only created when a communication client exists. SetupColumns reads
        ' Session.UserId, so the control relies on that session before it is loaded.
        If CommunicationModule.CurrentBmsClient IsNot Nothing Then
            _session = DataModule.CreateSession()
        End If

        Me.BarButtonItem1.ImageOptions.SvgImage = Global.Belnorex.Resources.Images.SaleSvg.AddOverlay(OverlayTypeEnum.Add, ContentAlignment.BottomRight, 0.55)
    End Sub

    Sub LoadData()

        ' Every load replaces the session, so Session afterwards refers to the one this load used.
        _session = DataModule.CreateSession()

        Dim view = Session.GetView(Of Belnorex.Data.Objects.Sale)(Criteria)


        ' This is a working copy, so the removals below do not alter RequiredFields.
        Dim extraProperties As New List(Of String)(RequiredFields)

        ' The ID is always fetched because LoadData_Completed and OpenFocusedRow both read it from
        ' each record.
        If Not extraProperties.Contains(Belnorex.Data.Objects.Sale.Fields.ID.PropertyName) Then extraProperties.Add(Belnorex.Data.Objects.Sale.Fields.ID.PropertyName)

        For Each col As GridColumn In GridView.Columns

            ' And binds tighter than Or here. A column is taken when it is visible and has a field
            ' name or tag, and the PrimarySale column is taken even when hidden, so the row count
            ' keeps working.
            If (col.FieldName <> String.Empty Or col.Tag IsNot Nothing) And col.VisibleIndex >= 0 Or col.FieldName = "PrimarySale" Then

                Dim CritOperand As CriteriaOperator

                ' A column Tag holding a criteria operator supplies its own expression, such as
                ' the aggregate note dates. PrimarySale becomes the constant 1 that the sums
                ' count.
                If TypeOf col.Tag Is CriteriaOperator Then
                    CritOperand = CType(col.Tag, CriteriaOperator)
                Else
                    If col.FieldName = "PrimarySale" Then
                        CritOperand = New OperandValue(1)
                    Else
                        CritOperand = New OperandProperty(col.FieldName)

                    End If

                End If

                ' Names already supplied by a column are dropped from the extras, so no property
                ' is added twice.
                If extraProperties.Contains(col.FieldName) Then extraProperties.Remove(col.FieldName)

                view.Properties.Add(New ViewProperty(col.FieldName, SortDirection.None, CritOperand, False, True))

            End If

        Next


        For Each propem In extraProperties
            view.Properties.Add(New ViewProperty(propem, SortDirection.None, New OperandProperty(propem), False, True))

        Next


        ' Assigning through the property attaches the completion handler. The previous union stays
        ' bound to the grid until LoadData_Completed replaces and disposes it.
        CurrentView = New BelnorexViewUnion()

        CurrentView.AddView(view)


        Try
            CurrentView.LoadUnion()
        Catch ex As Exception

            BmsErrorReport.Report(ex, "SaleMonitor Load Failed")
            ' On failure the completion handler runs directly, so the grid is still rebound to the
            ' new union and listeners still get LoadDataComplete.
            LoadData_Completed(Me, New EventArgs)
        End Try



    End Sub


    Protected Sub OpenFocusedRow()

        If ClientID > 0 Then

            ' The focused row must be a valid handle with a row object, because the detail form is
            ' opened by the record's "ID" item.
            If grdvSale.IsValidRowHandle(grdvSale.FocusedRowHandle) And Not grdvSale.GetRow(grdvSale.FocusedRowHandle) Is Nothing Then
                DefaultFormHandler.Handler.OpenDetailForm(Of Belnorex.Data.Objects.Sale)(CType(grdvSale.GetRow(grdvSale.FocusedRowHandle), ViewRecord).Item("ID"), Nothing)
            End If

        End If

    End Sub


    Protected Sub SetupColumns()
        colID.Bind(Belnorex.Data.Objects.Sale.Fields.ID)

        colSaleDate.Bind(Belnorex.Data.Objects.Sale.Fields.SaleDate)
        colInstallDate.Bind(Belnorex.Data.Objects.Sale.Fields.InstallDate)
        colAge.Bind(Belnorex.Data.Objects.Sale.Fields.Age)
        colStatus.Bind(Belnorex.Data.Objects.Sale.Fields.Status.Title)
        colCategory.Bind(Belnorex.Data.Objects.Sale.Fields.Category.Title)
        colFinance.Bind(Belnorex.Data.Objects.Sale.Fields.Finance.Title)
        colClient.Bind(Belnorex.Data.Objects.Sale.Fields.Client.TradingName)
        colClientLegal.Bind(Belnorex.Data.Objects.Sale.Fields.Client.LegalName)
        colBillToClient.Bind(Belnorex.Data.Objects.Sale.Fields.ClientToBill.TradingName)

        colDealer.Bind(Belnorex.Data.Objects.Sale.Fields.Dealer.TradingName)
        colDealerManager.Bind(Belnorex.Data.Objects.Sale.Fields.DealerManager.Fullname)
        colMarketingManager.Bind(Belnorex.Data.Objects.Sale.Fields.ProjectCoordinator.Fullname)
        colTeleMarketer.Bind(Belnorex.Data.Objects.Sale.Fields.Telemarketer.Fullname)
        colTeleMarketerManager.Bind(Belnorex.Data.Objects.Sale.Fields.TelemarketerManager.Fullname)
        colInstallJob.Bind(Belnorex.Data.Objects.Sale.Fields.InstallJob.ID)
        colIsCompleted.Bind(Belnorex.Data.Objects.Sale.Fields.IsCompleted, SummaryItemType.Count)
        colIsApproved.Bind(Belnorex.Data.Objects.Sale.Fields.IsApproved, SummaryItemType.Count)
        colApprovedBy.Bind(Belnorex.Data.Objects.Sale.Fields.ApprovedBy.Initials)
        colApprovedOn.Bind(Belnorex.Data.Objects.Sale.Fields.ApprovedOn)
        colProductGroup.Bind(Belnorex.Data.Objects.Sale.Fields.ProductGroup.Title)
        colComment.Bind(Belnorex.Data.Objects.Sale.Fields.Comments)
        ' Shows the newest note date per sale. The next column applies the same maximum only to
        ' notes written by the session's user.
        colLastSaleNote.Bind(New AggregateOperand(Belnorex.Data.Objects.Sale.Fields.Notes, Belnorex.Data.Objects.Note.Fields.CreatedOn, [Aggregate].Max, Nothing))

        colYourLastSaleNote.Bind(New AggregateOperand(Belnorex.Data.Objects.Sale.Fields.Notes, Belnorex.Data.Objects.Note.Fields.CreatedOn, [Aggregate].Max, New BinaryOperator(Belnorex.Data.Objects.Note.Fields.NoteBy, New OperandValue(Session.UserId), BinaryOperatorType.Equal)))

        colCreatedOn.Bind(Belnorex.Data.Objects.Sale.Fields.CreatedOn)
        colCreatedBy.Bind(Belnorex.Data.Objects.Sale.Fields.CreatedBy.Fullname)
        colLastModifiedOn.Bind(Belnorex.Data.Objects.Sale.Fields.LastModifiedOn)
        colLastModifiedBy.Bind(Belnorex.Data.Objects.Sale.Fields.LastModifiedBy)

        ' Summing the constant 1 makes this column's footer a row count, which RowCount and
        ' lblCount both read.
        colPrimarySale.Bind(New OperandProperty("PrimarySale"), SummaryItemType.Sum)

        grdvSale.PreviewFieldName = Belnorex.Data.Objects.Sale.Fields.Comments.PropertyName


        ' The "SaleCount" group summary uses the same field, so each group shows how many sales it
        ' holds.
        grdvSale.GroupSummary("SaleCount").FieldName = "PrimarySale"


    End Sub


    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick

        RaiseEvent NewSaleClick(Me, New EventArgs)


    End Sub
    Private Sub BMSSaleMonitor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Column binding needs a live session, so setup is skipped in the designer.
        If Not DesignMode Then
            SetupColumns()
            DevExpress.Skins.CommonSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default)

            ' Columns cannot take focus, so navigation and the focus rectangle work by whole rows,
            ' which matches the row-based open actions.
            For Each Column In GridView.Columns

                Dim gridcol = CType(Column, DevExpress.XtraGrid.Columns.GridColumn)
                gridcol.OptionsColumn.AllowFocus = False
            Next

            GridView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus

        End If

    End Sub

    Private Sub btnLoad_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnLoad.ItemClick
        LoadData()
        ' After the first load the same button reloads, and each press builds a fresh union.
        btnLoad.Caption = "Reload"
    End Sub

    Private Sub grdSale_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSale.MouseDoubleClick


        If ClientID > 0 Then
            ' A left click inside a row is required, and the focused row must be a data row rather
            ' than a group row.
            If e.Button = MouseButtons.Left And GridView.CalcHitInfo(e.Location).InRow And GridView.IsDataRow(GridView.FocusedRowHandle) Then
                OpenFocusedRow()
            End If
        End If

    End Sub

    Private Sub grdvSale_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs)
        ' A group whose value is Nothing is captioned "Not Assigned" with its summary text,
        ' instead of showing an empty value.
        If grdvSale.GetGroupRowValue(e.RowHandle) Is Nothing Then
            Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo = CType(e.Info, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo)
            info.GroupText = String.Format("{0}: [#image]Not Assigned {1}", info.Column.Caption, grdvSale.GetGroupSummaryText(e.RowHandle))
        End If
    End Sub


    Private Sub grdvSale_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdvSale.RowCountChanged


        RaiseEvent RowCountChanged(RowCount)

        ' The label shows the summed PrimarySale text, the same value RowCount parses.
        lblCount.Caption = colPrimarySale.SummaryText


    End Sub

    Private Sub GridControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSale.KeyUp

        ' Both the Enter shortcut and the F5 reload are only active when a client is set.
        If ClientID > 0 Then

            If grdvSale.IsFocusedView AndAlso (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter) Then
                OpenFocusedRow()
            ElseIf e.KeyCode = Keys.F5 Then
                LoadData()
            End If
        End If
    End Sub

    Private Sub LoadData_Completed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ID As Integer

        ' The focused sale's ID is read before rebinding, because afterwards the focused row
        ' belongs to the new data. With no focused row, ID stays 0 and focus is not restored.
        Dim row As ViewRecord = CType(grdvSale.GetFocusedRow(), ViewRecord)
        Dim IDItem As String = Belnorex.Data.Objects.Sale.Fields.ID.PropertyName


        If row IsNot Nothing Then ID = CInt(row.Item(IDItem))

        Dim oldview As BelnorexViewUnion = Nothing

        If TypeOf grdSale.DataSource Is BelnorexViewUnion Then
            oldview = CType(grdSale.DataSource, BelnorexViewUnion)
        End If

        ' Rebinding happens before the old union is disposed, so the grid never points at a
        ' disposed source.
        grdSale.DataSource = CurrentView

        If oldview IsNot Nothing Then
            oldview.Dispose()
        End If

        ' Focus is restored by matching IDs. For example, if sale 42 was focused and now sits at
        ' list index 7, focus moves to GetRowHandle(7). If the sale is gone, focus is left where
        ' the grid put it.
        If ID > 0 Then
            For j As Integer = 0 To CurrentView.Count - 1
                If CInt(CurrentView(j).Item(IDItem)) = ID Then
                    grdvSale.FocusedRowHandle = grdvSale.GetRowHandle(j)
                    Exit For
                End If
            Next
        End If

        RaiseEvent LoadDataComplete(Me, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' The in-row open button follows the same client rule as double click and Enter.
    ''' </summary>
    Private Sub rbtneOpen_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles rbtneOpen.ButtonClick


        If ClientID > 0 Then
            OpenFocusedRow()
        End If

    End Sub
#End Region
End Class
