' A client lookup control. Search fields start a search, and each new XPView assigned to
' ClientView loads asynchronously behind an overlay, is bound to the grid, and replaces the
' previous view, which is then disposed. A client is picked from the focused row by Enter, a
' double-click on a row or tile, or the select button. Picking copies the row's ID and trading
' name into public fields and raises ClientSelected. The shared Search functions show
' frmSelectClient modally and hand back the chosen ID or entity. Widths above 600 pixels switch
' the tile view to its first custom template.
Imports System.ComponentModel
Imports System.Reflection

Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Extensions.BindingUiExtensions
Imports Belnorex.Resources
Imports Belnorex.xUtils

Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraSplashScreen
Imports DevExpress.Xpo.DB
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Tile.ViewInfo

Public Class BelnorexClientSelect

    Public Property AdditionalCriteria As CriteriaOperator
    Public Property HideSites As Boolean
    ''' <summary>
    ''' Assigning a view disables the search button and covers the control with an overlay until the
    ''' load callback runs. Assigning Nothing skips the load, the binding and SearchPerformed, but
    ''' any previous view is still disposed.
    ''' </summary>
    Private Property ClientView As XPView
        Get
            Return fClientView
        End Get
        Set(View As XPView)
            ' The outgoing view is held here so it is disposed only after the new one has been
            ' assigned and bound.
            Dim savedView As XPView = fClientView
            fClientView = View
            If ClientView IsNot Nothing Then
                btnSearch.Enabled = False
                IsSearching = True
                loadingoverlay = SplashScreenManager.ShowOverlayForm(Me)
                ClientView.LoadAsync(
                                Sub(result, ex)
                                    ' The callback can arrive after the control has been closed,
                                    ' so it touches no controls once the control is disposing or
                                    ' disposed.
                                    If Not (Me.Disposing Or Me.IsDisposed) Then
                                        IsSearching = False
                                        If loadingoverlay IsNot Nothing Then
                                            SplashScreenManager.CloseOverlayForm(loadingoverlay)
                                            ' The handle is cleared so the same overlay is never
                                            ' closed twice.
                                            loadingoverlay = Nothing
                                        End If
                                        btnSearch.Enabled = True
                                        ' On success focus moves to the grid, so a keyboard user
                                        ' can press Enter straight away to select the first
                                        ' focused row.
                                        If ex IsNot Nothing Then
                                            XtraMessageBox.Show(String.Format("An error occurred while loading data: {0}", ex.Message))
                                        Else
                                            Me.grdClient.Focus()
                                        End If
                                    End If
                                End Sub)
                ' The grid is bound while the load is still running, and SearchPerformed fires at
                ' once, before any rows have arrived.
                grdClient.DataSource = ClientView

                RaiseEvent SearchPerformed(Me, New EventArgs)
            End If
            If savedView IsNot Nothing Then
                savedView.Dispose()
            End If
        End Set
    End Property
    Private fClientView As XPView
    Private IsSearching As Boolean
    Private loadingoverlay As IOverlaySplashScreenHandle
    Private Searched As Boolean
    Private fSession As BelnorexSession
    Public Event ClientSelected(sender As Object, clientId As Integer)
    Public Event SearchPerformed As EventHandler
    ''' <summary>
    ''' SelectedClientID is set only by SelectCurrentRow. Until a row is picked it keeps its
    ''' previous value, which starts at zero.
    ''' </summary>
    Public SelectedClientID As Integer
    Public SelectedClientTradingName As String
    ''' <summary>
    ''' This is True while the control is 600 pixels wide or less, so the tile view uses its default
    ''' template. The SizeChanged handler flips it only when that threshold is crossed.
    ''' </summary>
    Private defaultTemplate As Boolean = True
    Private DefaultTileTemplateData As TileItemElementCollection
    ''' <summary>
    ''' This constructor creates its own session from DataModule. The other constructor stores the
    ''' session it is given. Both bind the columns and give the select button a 16 by 16 OK icon.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        fSession = DataModule.CreateSession
        SetupColumns()
        btnSelectClient.Buttons(0).ImageOptions.SvgImage = Images.OkSvg
        btnSelectClient.Buttons(0).ImageOptions.SvgImageSize = New Size(16, 16)
    End Sub
    Public Sub New(ByRef session As BelnorexSession)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        fSession = session
        SetupColumns()
        btnSelectClient.Buttons(0).ImageOptions.SvgImage = Images.OkSvg
        btnSelectClient.Buttons(0).ImageOptions.SvgImageSize = New Size(16, 16)
    End Sub
    ''' <summary>
    ''' Only an OK result writes ClientId. On cancel the caller's value stays untouched and False is
    ''' returned. The form is disposed after its selection has been read.
    ''' </summary>
    Public Shared Function Search(ByVal Session As IBelnorexSession, ByRef ClientId As Integer, Optional ClientSearch As String = "") As Boolean
        Using f As New frmSelectClient(Session)
            f.Prepare(ClientSearch)
            If f.ShowDialog() = DialogResult.OK Then
                ClientId = f.SelectedClientID
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' The entity is fetched by key from the session passed in, not from the dialog's own session.
    ''' On cancel Client is left as it was.
    ''' </summary>
    Public Shared Function Search(ByVal Session As IBelnorexSession, ByRef Client As Entity, Optional ClientSearch As String = "") As Boolean
        Using f As New frmSelectClient(Session)
            f.Prepare(ClientSearch)
            If f.ShowDialog() = DialogResult.OK Then
                Client = Session.GetObjectByKey(Of Entity)(f.SelectedClientID)
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' This only fills in the trading name box; no search is started.
    ''' </summary>
    Public Sub Prepare(ByVal SearchText As String)
        txtTradingNameToSearch.EditValue = SearchText
    End Sub
    ''' <summary>
    ''' SearchColumns holds every property name added through AddColumn for the life of the control.
    ''' Once a name is recorded, later calls skip it for every view, including new ones.
    ''' </summary>
    Private SearchColumns As New Generic.List(Of String)
    Private Sub AddColumn(ByVal View As XPView, ByVal Field As OperandProperty)
        AddColumn(View, Field.PropertyName)
    End Sub
    Private Sub AddColumn(ByVal View As XPView, ByVal FieldName As String)
        If Not SearchColumns.Contains(FieldName) Then
            View.AddProperty(FieldName)
            SearchColumns.Add(FieldName)
        End If
    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Search()
    End Sub
    Private Sub btnSelectClient_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles btnSelectClient.ButtonClick
        SelectCurrentRow()
    End Sub
    ''' <summary>
    ''' A rebuild happens only when the width crosses 600 pixels. For example, going from 500 to 700
    ''' sets defaultTemplate to False and recalculates the tiles, while going from 700 to 800
    ''' changes nothing.
    ''' </summary>
    Private Sub BelnorexClientSelect_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim changed As Boolean = False
        If Me.Size.Width > 600 Then
            If defaultTemplate Then
                changed = True
                defaultTemplate = False
            End If
        Else
            If Not defaultTemplate Then
                changed = True
                defaultTemplate = True
            End If
        End If
        If changed Then
            Dim v = TileView1.GetViewInfo
            Dim tve = TryCast(v.ViewInfo, TileViewInfoCore)
            ' The public NeedClearVisibleItems property is set through reflection so the tile view
            ' discards its laid-out items. CalcViewInfo then rebuilds them with the template
            ' picked in CustomItemTemplate. Single throws if that property is missing.
            Dim props = tve.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
            props.Single(Function(pi) pi.Name = "NeedClearVisibleItems").SetValue(tve, True)
            tve.CalcViewInfo(v.ViewInfo.Bounds)
        End If
    End Sub
    Private Sub BelnorexSelectClient_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        Me.txtTradingNameToSearch.Focus()

    End Sub
    ''' <summary>
    ''' The grid is made editable, but every column except colSelect is locked, so only the select
    ''' column accepts clicks or input.
    ''' </summary>
    Private Sub BelnorexClientSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Size = New System.Drawing.Size(500, 400)
        grdvClient.OptionsBehavior.Editable = True
        For Each col As GridColumn In grdvClient.Columns
            If col IsNot colSelect Then col.OptionsColumn.AllowEdit = False
        Next
        ' The layout's preferred size is adopted only when it lies strictly between 300 and 600
        ' wide and between 200 and 800 tall. For example, 450 by 350 is used, while 700 by 350
        ' keeps the 500 by 400 set above.
        If LayoutControl1.PreferredSize.Height > 200 And _
            LayoutControl1.PreferredSize.Width > 300 And _
            LayoutControl1.PreferredSize.Height < 800 And _
            LayoutControl1.PreferredSize.Width < 600 Then
            Me.Size = LayoutControl1.PreferredSize
        End If
    End Sub
    Private Sub grdClient_KeyUp(sender As Object, e As KeyEventArgs) Handles grdClient.KeyUp
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
        ElseIf e.KeyCode = Keys.Up And grdvClient.IsFirstRow Then
        End If
    End Sub
    ''' <summary>
    ''' Enter inside the grid picks the focused row, which lets a keyboard user run a search and
    ''' select a client without the mouse.
    ''' </summary>
    Private Sub grdClient_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles grdClient.ProcessGridKey
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            SelectCurrentRow()
        End If
    End Sub

    Private Sub grdvClient_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles grdvClient.RowCellClick
        If e.Clicks > 1 Then
            SelectCurrentRow()
        End If
    End Sub
    ''' <summary>
    ''' The focused row is read as a ViewRecord, and its ID and TradingName values are looked up by
    ''' Entity property name. The loaded view must therefore include both properties. When no row is
    ''' focused, nothing is set and no event is raised.
    ''' </summary>
    Private Sub SelectCurrentRow()
        Dim v As ColumnView = TryCast(grdClient.FocusedView, ColumnView)
        If v.GetFocusedRow IsNot Nothing Then
            SelectedClientID = CInt(DirectCast(v.GetFocusedRow, ViewRecord).Item(Entity.Fields.ID.PropertyName))
            SelectedClientTradingName = CStr(DirectCast(v.GetFocusedRow, ViewRecord).Item(Entity.Fields.TradingName.PropertyName))
            RaiseEvent ClientSelected(Me, Me.SelectedClientID)
        End If
    End Sub
    ''' <summary>
    ''' Grid and tile columns are bound to Entity field paths, some of which reach through related
    ''' objects, such as the account manager's full name. The tile set also shows Address, CIDN and
    ''' VendorLegacy, which have no counterpart in the grid set.
    ''' </summary>
    Private Sub SetupColumns()
        With Entity.Fields
            colABN.Bind(.ABN, BindType.Normal)
            colAccountManager.Bind(.AccountManager.Fullname, BindType.Normal)
            colACN.Bind(.ACN, BindType.Normal)
            colContact1.Bind(.Contact1FullName, BindType.Normal)
            colContact1AltPhone.Bind(.Contact1AltPhone, BindType.Normal)
            colContact1Email.Bind(.Contact1Email, BindType.Normal)
            colDealer.Bind(.Dealer.TradingName, BindType.Normal)
            colContact1Phone.Bind(.Contact1Phone, BindType.Normal)
            colCreatedBy.Bind(.CreatedBy.Fullname, BindType.Normal)
            colCreatedOn.Bind(.CreatedOn, BindType.Normal)
            colGeozone.Bind(.Geozone.Display, BindType.Normal)
            colIndustry.Bind(.Industry.Title, BindType.Normal)
            colLastModifiedBy.Bind(.LastModifiedBy.Fullname, BindType.Normal)
            colLastModifiedOn.Bind(.LastModifiedOn, BindType.Normal)
            colLegalName.Bind(.LegalName, BindType.Normal)
            colOfficeEmail.Bind(.MainEmail, BindType.Normal)
            colOfficeFax.Bind(.MainFax, BindType.Normal)
            colOfficePhone.Bind(.MainPhone, BindType.Normal)
            colPostalAddress.Bind(.PostalAddress, BindType.Normal)
            colSector.Bind(.Sector.Title, BindType.Normal)
            colAddress.Bind(.State, BindType.Normal)
            colSuburb.Bind(.Suburb, BindType.Normal)
            colTradingName.Bind(.TradingName, BindType.Normal)

            colTileABN.Bind(.ABN, BindType.Normal)
            colTileAccountManager.Bind(.AccountManager.Fullname, BindType.Normal)
            colTileACN.Bind(.ACN, BindType.Normal)
            colTileAddress.Bind(.Address, BindType.Normal)
            colTileCIDN.Bind(.CIDN, BindType.Normal)
            colTileContact.Bind(.Contact1FullName, BindType.Normal)
            colTileContactAltPhone.Bind(.Contact1AltPhone, BindType.Normal)
            colTileContactEmail.Bind(.Contact1Email, BindType.Normal)
            colTileContactPhone.Bind(.Contact1Phone, BindType.Normal)
            colTileCreatedBy.Bind(.CreatedBy.Fullname, BindType.Normal)
            colTileCreatedOn.Bind(.CreatedOn, BindType.Normal)
            colTileDealer.Bind(.Dealer.TradingName, BindType.Normal)
            colTileGeozone.Bind(.Geozone.Display, BindType.Normal)
            colTileIndustry.Bind(.Industry.Title, BindType.Normal)
            colTileLastModifiedBy.Bind(.LastModifiedBy.Fullname, BindType.Normal)
            colTileLastModifiedOn.Bind(.LastModifiedOn, BindType.Normal)
            colTileLegalName.Bind(.LegalName, BindType.Normal)
            colTileOfficeEmail.Bind(.MainEmail, BindType.Normal)
            colTileOfficeFax.Bind(.MainFax, BindType.Normal)
            colTileOfficePhone.Bind(.MainPhone, BindType.Normal)
            colTilePostalAddress.Bind(.PostalAddress, BindType.Normal)
            colTileSector.Bind(.Sector.Title, BindType.Normal)
            colTileSuburb.Bind(.Suburb, BindType.Normal)
            colTileTradingName.Bind(.TradingName, BindType.Normal)
            colTileVendor.Bind(.VendorLegacy, BindType.Normal)
        End With
    End Sub
    ''' <summary>
    ''' Above 600 pixels the first custom template is used; otherwise the view's default template
    ''' stays.
    ''' </summary>
    Private Sub TileView1_CustomItemTemplate(sender As Object, e As TileViewCustomItemTemplateEventArgs) Handles TileView1.CustomItemTemplate
        If Me.Size.Width > 600 Then e.Template = e.Templates(0)
    End Sub
    Private Sub TileView1_ItemDoubleClick(sender As Object, e As TileViewItemClickEventArgs) Handles TileView1.ItemDoubleClick
        SelectCurrentRow()
    End Sub

    Private Sub ToSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtTradingNameToSearch.KeyUp, txtphoneToSearch.KeyUp, txtRef.KeyUp, txtContact.KeyUp, txtABNToSearch.KeyUp, txtSuburbToSearch.KeyUp
    End Sub

    ''' <summary>
    ''' Enter starts a search, and the key is marked handled so no other control reacts to it. Down
    ''' and Up move focus to the next or previous control in tab order, so the arrow keys walk
    ''' through the search fields. txtRef and txtContact are not wired to this handler.
    ''' </summary>
    Private Sub txtABNToSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTradingNameToSearch.KeyDown, txtSuburbToSearch.KeyDown, txtphoneToSearch.KeyDown, txtABNToSearch.KeyDown, btnSearch.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Search()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down Then
            ProcessTabKey(True)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up Then
            ProcessTabKey(False)
            e.Handled = True
        End If
    End Sub


End Class
