Imports DevExpress.XtraBars
Imports Belnorex.Communication
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>
''' The program's main window: its menu opens the monitors and the dialogs that nothing else opens.
''' </summary>
Public Class frmMain
    Inherits BaseForm

    ''' <summary>
    ''' Owns every menu item that AddMenu and AddButton create, so it has to exist before any of
    ''' them.
    ''' </summary>
    Friend WithEvents barManager As BarManager
    Friend WithEvents barMenu As Bar
    Friend WithEvents mnuFile As BarSubItem
    Friend WithEvents mnuRecords As BarSubItem
    Friend WithEvents mnuTools As BarSubItem
    ''' <summary>
    ''' These two sub-menus are handed to the recent-item handlers in frmMain_Load.
    ''' </summary>
    Friend WithEvents mnuRecentClients As BarSubItem
    Friend WithEvents mnuRecentSales As BarSubItem
    ''' <summary>
    ''' Hosts the chat container set up in frmMain_Load.
    ''' </summary>
    Friend WithEvents dockManager As DevExpress.XtraBars.Docking.DockManager

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        barManager = New BarManager()
        barMenu = New Bar(barManager, "Main Menu") With {.DockStyle = BarDockStyle.Top}
        barManager.MainMenu = barMenu
        dockManager = New DevExpress.XtraBars.Docking.DockManager() With {.Form = Me}
        mnuFile = AddMenu(barMenu, "&File")
        mnuRecords = AddMenu(barMenu, "&Records")
        mnuTools = AddMenu(barMenu, "&Tools")
        AddButton(mnuRecords, "Clients", Sub() DefaultFormHandler.Handler.OpenMonitor(Of Entity)())
        AddButton(mnuRecords, "Sales", Sub() DefaultFormHandler.Handler.OpenMonitor(Of Sale)())
        AddButton(mnuRecords, "Jobs", Sub() DefaultFormHandler.Handler.OpenMonitor(Of Job)())
        AddButton(mnuRecords, "Reminders", Sub() DefaultFormHandler.Handler.OpenMonitor(Of Note)())
        mnuRecentClients = AddMenu(mnuRecords, "Recent Clients")
        mnuRecentSales = AddMenu(mnuRecords, "Recent Sales")
        AddButton(mnuFile, "New Client", Sub() OpenNamed("frmNewClient", FormHandlerBase.OpenFormType.Normal))
        AddButton(mnuTools, "Select Dealer", AddressOf ShowDealer)
        AddButton(mnuTools, "Part Search", Sub() OpenNamed("frmSelectPart", FormHandlerBase.OpenFormType.Modal))
        AddButton(mnuTools, "Purchase Orders", Sub() OpenNamed("xUi.frmSelectPurchaseOrder", FormHandlerBase.OpenFormType.Modal))
        AddButton(mnuTools, "Product Catalogue", Sub() ShowControl("Product Catalogue", CreateNamed("BelnorexGridVendorServiceProduct")))
        AddButton(mnuTools, "ABR Lookup", AddressOf ShowAbrLookup)
        ' Reflection fills no optional parameter, so the view data (none) is passed.
        AddButton(mnuTools, "Saved Views", Sub() OpenNamed("frmUICustomisationManage", FormHandlerBase.OpenFormType.Modal, "frmSaleMonitorgrdvMain", Nothing))
        AddButton(mnuTools, "User Roles", AddressOf ShowRoles)
        AddButton(mnuTools, "User Quote Tools", AddressOf ShowQuoteTools)
        AddButton(mnuTools, "Remote Site Test", AddressOf ShowRemoteSiteTest)
        AddButton(mnuTools, "Pricing Tool Remote Desktop", AddressOf ShowPricingToolDesktop)
        AddButton(mnuTools, "Download a File", AddressOf ShowDownload)
        AddButton(mnuTools, "KIA Import", Sub() OpenNamed("Data.KiaImporter.frmKIAImport", FormHandlerBase.OpenFormType.Normal))
        AddButton(mnuTools, "Chat", AddressOf ShowChat)
        AddButton(mnuFile, "E&xit", Sub() Close())
        Text = "Belnorex"
        Name = "frmMain"
        Size = New Size(1200, 850)
        StartPosition = FormStartPosition.CenterScreen
        IsMdiContainer = True
        barManager.Form = Me
    End Sub

    ''' <summary>
    ''' The parent is either the top-level Bar or a BarSubItem, which gives a nested menu such as
    ''' "Recent Clients" under Records. Any other parent fails in DirectCast.
    ''' </summary>
    Private Function AddMenu(parent As Object, caption As String) As BarSubItem
        Dim item As New BarSubItem(barManager, caption)
        If TypeOf parent Is Bar Then DirectCast(parent, Bar).AddItem(item) Else DirectCast(parent, BarSubItem).AddItem(item)
        Return item
    End Function

    ''' <summary>
    ''' Each click calls the given action; the click's sender and arguments are dropped.
    ''' </summary>
    Private Sub AddButton(parent As BarSubItem, caption As String, action As System.Action)
        Dim item As New BarButtonItem(barManager, caption)
        AddHandler item.ItemClick, Sub(s, e) action.Invoke()
        parent.AddItem(item)
    End Sub

    ''' <summary>
    ''' A form or control of the program by name (the menu stays in the build while one of them is
    ''' not); Nothing, after telling the user, when it is not part of this build.
    ''' </summary>
    Private Function CreateNamed(name As String, ParamArray args As Object()) As Object
        ' Looks the name up among the program's types. When no type is found, the user is told and
        ' Nothing comes back, so callers must allow for it.
        Dim t = FormHandler.ProgramType(name)
        If t Is Nothing Then
            DevExpress.XtraEditors.XtraMessageBox.Show($"{name} is not part of this build.", "Not Available")
            Return Nothing
        End If
        ' Activator picks the constructor whose parameters match the args given. This is why
        ' callers pass every argument, including Nothing, in order.
        Return Activator.CreateInstance(t, args)
    End Function

    ''' <summary>
    ''' Anything created that is not a Form is dropped here, as is the Nothing from a missing type.
    ''' </summary>
    Private Sub OpenNamed(name As String, mode As FormHandlerBase.OpenFormType, ParamArray args As Object())
        Dim frm = TryCast(CreateNamed(name, args), Form)
        If frm IsNot Nothing Then DefaultFormHandler.Handler.OpenForm(frm, mode)
    End Sub

    ''' <summary>Shows a control of the program in a window of its own.</summary>
    Private Function ShowControl(title As String, control As Control) As Form
        ' Nothing here means CreateNamed already told the user, so no window opens and Nothing
        ' comes back.
        If control Is Nothing Then Return Nothing
        ' The control fills a 900 by 600 window, which the form handler then opens non-modally.
        Dim frm As New DevExpress.XtraEditors.XtraForm With {.Text = title, .Size = New Size(900, 600)}
        control.Dock = DockStyle.Fill
        frm.Controls.Add(control)
        DefaultFormHandler.Handler.OpenForm(frm, FormHandlerBase.OpenFormType.Normal)
        Return frm
    End Function

    ''' <summary>The business register look-up fills these four fields.</summary>
    Private Sub ShowAbrLookup()
        ' Four text edits, whose names also serve as their label captions.
        Dim edits = {"ABN", "ACN", "Trading Name", "Legal Name"}.Select(Function(n) New DevExpress.XtraEditors.TextEdit With {.Name = n, .Dock = DockStyle.Top}).ToArray
        Dim panel As New Panel
        Dim search As New DevExpress.XtraEditors.SimpleButton With {.Text = "Search ABR", .Dock = DockStyle.Top}
        ' Passes the edits themselves, in the order ABN, ACN, Trading Name, Legal Name, so the
        ' search dialog can fill them in.
        AddHandler search.Click, Sub() OpenNamed("frmABRSearch", FormHandlerBase.OpenFormType.Modal, edits(0), edits(1), edits(2), edits(3))
        ' Top-docked controls added later sit above earlier ones. So the button, added first, ends
        ' at the bottom. The reverse loop, adding each edit before its label, puts ABN's label at
        ' the top with each label above its edit.
        panel.Controls.Add(search)
        For Each e In edits.Reverse
            panel.Controls.Add(e)
            panel.Controls.Add(New Label With {.Text = e.Name, .Dock = DockStyle.Top})
        Next
        ShowControl("ABR Lookup", panel)
    End Sub

    ''' <summary>The dealer picked in the dealer search, shown in the dealer display.</summary>
    Private Sub ShowDealer()
        ' Dealer is passed ByRef to the search and is filled only when it returns True.
        Dim dealer As Dealer = Nothing
        Using s = Data.DataModule.CreateSession("Dealer")
            If Not frmSelectDealer.Search(s, dealer) Then Return
            ' Only the trading name and phone are copied into labels, so the window needs nothing
            ' from the session that the Using block disposes.
            Dim display As New BelnorexDealerInfoDisplay
            display.lblTradingName.Text = dealer.TradingName
            display.lblOfficePhone.Text = dealer.Phone
            ShowControl(dealer.TradingName, display)
        End Using
    End Sub

    ''' <summary>The role editor on the role picked from the list.</summary>
    Private Sub ShowRoles()
        ' The editor is created by name as an Object, so CurrentRole is set on it late-bound.
        Dim editor = CreateNamed("xUi.BelnorexRoleEditor")
        If editor Is Nothing Then Return
        ' This session outlives the method and is disposed only when the roles window closes.
        Dim session = Data.DataModule.CreateSession("Roles")
        Dim roles As New ListBox With {.Dock = DockStyle.Left, .Width = 200, .DisplayMember = "Title"}
        AddHandler roles.SelectedIndexChanged, Sub() editor.CurrentRole = roles.SelectedItem
        Dim frm = ShowControl("User Roles", editor)
        ' The list is added after the fill-docked editor, so it docks left first and the editor
        ' fills what remains.
        frm.Controls.Add(roles)
        AddHandler frm.FormClosed, Sub() session.Dispose()
        ' The data source is set after the handler is attached, so a selection made as the list
        ' fills also reaches the editor.
        roles.DataSource = session.GetCollection(Of UserRole)(Nothing).ToList
    End Sub

    ''' <summary>The quote tools of the type picked in the control's "Quote Tool Type" lookup, listed from its QuoteTool collection.</summary>
    Private Sub ShowQuoteTools()
        Dim tools As New SecurityUserQuoteTool
        ' This session outlives the method and is disposed on FormClosed below.
        Dim session = Data.DataModule.CreateSession("Quote Tools")
        tools.QuoteToolBS.Session = session
        tools.LookUpEdit1.Properties.DataSource = [Enum].GetValues(GetType(QuoteTool.ToolTypeEnum))
        ' Clearing the lookup removes the filter. Picking a tool type sets a criterion built from
        ' the ToolType field, so only that type's tools are listed.
        AddHandler tools.LookUpEdit1.EditValueChanged, Sub() tools.QuoteToolBS.Filter = If(tools.LookUpEdit1.EditValue Is Nothing, Nothing, QuoteTool.Fields.ToolType = tools.LookUpEdit1.EditValue)
        tools.CheckedListBoxControl1.DisplayMember = NameOf(QuoteTool.Title)
        tools.CheckedListBoxControl1.DataSource = tools.QuoteToolBS
        ' ShowControl always gets a control here, so its returned window is never Nothing.
        AddHandler ShowControl("User Quote Tools", tools).FormClosed, Sub() session.Dispose()
    End Sub

    ''' <summary>Tests the site the RemoteSiteAddress and RemoteSitePort settings name (by default this machine).</summary>
    Private Sub ShowRemoteSiteTest()
        ' The address defaults to "localhost" and the port to "80". CInt turns the port setting
        ' into a number and throws on text that is not numeric.
        Dim diag As New RemoteServerDiagControl With {
            .Settings = New Core.Setting.MemoryRemoteSiteSetting With {.ServerAddress = CommunicationModule.Setting("RemoteSiteAddress", "localhost"), .ServerPort = CInt(CommunicationModule.Setting("RemoteSitePort", "80"))}}
        ShowControl("Remote Site Test", diag)
        ' The test starts only after its window is open.
        diag.StartTest()
    End Sub

    ''' <summary>The pricing-tool server's desktop (the PricingToolServer setting, "host[:port]", by default this machine), in a resolution picked above it, signed in with the password asked for.</summary>
    Private Sub ShowPricingToolDesktop()
        Dim pwd = PasswordBox.Show("Password for the pricing tool server:", "Pricing Tool Remote Desktop", False)
        ' Cancelling the password box ends the method with nothing shown.
        If Not pwd.Result Then Return
        Dim rdp As New RDPClient8 With {.Server = CommunicationModule.Setting("PricingToolServer", "localhost"), .Password = pwd.Password}
        ' A short-lived session just reads the current user's name for the connection.
        Using s = Data.DataModule.CreateSession("Desktop")
            rdp.Username = s.GetCurrentUser().Username
        End Using
        Dim sizes As New ComboBox With {.Name = "Resolution", .DropDownStyle = ComboBoxStyle.DropDownList}
        ' The list shows the client's available resolutions with the current one selected;
        ' choosing another sets it on the client.
        sizes.Items.AddRange(rdp.ResolutionsAvailable.ToArray)
        sizes.SelectedItem = rdp.Resolution
        AddHandler sizes.SelectedIndexChanged, Sub() rdp.Resolution = DirectCast(sizes.SelectedItem, RDPResolutionInfo)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        bar.Controls.Add(sizes)
        ' Each pair is a caption and an action. VB gives each pass its own b, so every button
        ' calls its own action.
        For Each b In {("Connect", New System.Action(AddressOf rdp.Connect)), ("Disconnect", New System.Action(AddressOf rdp.Disconnect))}
            Dim button As New Button With {.Name = b.Item1, .Text = b.Item1, .AutoSize = True}
            AddHandler button.Click, Sub() b.Item2()
            bar.Controls.Add(button)
        Next
        ' The bar is added after the fill-docked client, so it takes the top and the desktop fills
        ' the rest.
        Dim frm = ShowControl("Pricing Tool Remote Desktop", rdp)
        frm.Controls.Add(bar)
        ' Disconnects when the window starts closing, then connects at once on opening.
        AddHandler frm.FormClosing, Sub() rdp.Disconnect()
        rdp.Connect()
    End Sub

    Private Sub ShowDownload()
        ' An empty answer ends the method.
        Dim remote = DevExpress.XtraEditors.XtraInputBox.Show("Address of the file (an http address or a path):", "Download a File", String.Empty)
        If String.IsNullOrEmpty(remote) Then Return
        ' Suggests the last segment of the address as the file name; for example,
        ' ".../files/report.pdf" gives "report.pdf".
        Using dlg As New SaveFileDialog With {.FileName = IO.Path.GetFileName(remote)}
            If dlg.ShowDialog(Me) = DialogResult.OK Then OpenNamed("xUi.frmDownloadFile", FormHandlerBase.OpenFormType.Modal, remote, dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Registers, per record type, the handlers that fill the two recent menus. A dock-based chat
    ''' container is set up only when the handler's chat is a ChatController.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim handler = DefaultFormHandler.Handler
        handler.RecentItemHandlers(GetType(Entity)) = New RecentItemHandler(GetType(Entity), mnuRecentClients)
        handler.RecentItemHandlers(GetType(Sale)) = New RecentItemHandler(GetType(Sale), mnuRecentSales)
        Dim chat = TryCast(handler.Chat, xUi.Chat.ChatController)
        If chat IsNot Nothing Then chat.ChatContainer = New xUi.Chat.ChatContainerDock(dockManager)
    End Sub

    ''' <summary>Starts a chat with another signed-in user.</summary>
    Private Sub ShowChat()
        ' Nothing happens for an empty name or when the handler has no chat.
        Dim user = DevExpress.XtraEditors.XtraInputBox.Show("Chat with which user?", "Chat", String.Empty)
        If Not String.IsNullOrEmpty(user) Then DefaultFormHandler.Handler.Chat?.StartChat(user)
    End Sub

End Class
