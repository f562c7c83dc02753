Imports DevExpress.Xpo
Imports Belnorex.Actions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A client (Entity): its card, address, TBSPT link, contacts, assets, sites, sales, parts, notes and attachments.</summary>
Public Class frmClient
    Inherits BaseDetailForm

    ''' <summary>
    ''' The fields are typed as Control because NewControl creates them by name. Their members are
    ''' set by name through SetMember.
    ''' </summary>
    Friend ClientView As Control
    Friend Address As Control
    Friend TBSPTLink As Control
    Friend GridContact As Control
    Friend GridAsset As Control
    Friend GridRemoteAccess As Control
    Friend GridSiteNote As Control
    Friend GridInterestLevels As Control
    Friend GridSaleMonitor As Control
    Friend ClientPart As Control
    Friend GridNoteList As Control
    Friend GridAttachment As Control

    ''' <summary>
    ''' The open actions are handed to the base form.
    ''' </summary>
    Public Sub New(ID As Object, OpenActions As FormActionCollection)
        MyBase.New(ID, OpenActions)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientView = NewControl("BelnorexClientView")
        ClientView.Height = 110
        Address = NewControl("BelnorexAddress")
        Address.Height = 120
        TBSPTLink = NewControl("xUi.TBSPTLinkEdit")
        TBSPTLink.Tag = "TBSPT"
        GridContact = NewControl("BelnorexGridContact")
        GridAsset = NewControl("BelnorexGridAsset")
        GridRemoteAccess = NewControl("BelnorexGridClientRemoteAccess")
        GridSiteNote = NewControl("BelnorexGridClientSiteNote")
        GridInterestLevels = NewControl("BelnorexGridInterestLevels")
        GridSaleMonitor = NewControl("BelnorexGridSaleMonitor")
        Dim sales = DirectCast(GridSaleMonitor, BelnorexGridSaleMonitor)
        AddHandler sales.NewSaleClick, Sub() DefaultFormHandler.Handler.OpenDetailForm(Of Sale)(New FormActionCollection(New ActionNewWithClient(CInt(DetailKey))))
        ' The client's sales load when the Sales page is first shown, as its Load button does.
        AddHandler sales.Load, Sub() If sales.ClientID > 0 Then sales.btnLoad.PerformClick()
        ClientPart = NewControl("BelnorexClientPart")
        GridNoteList = NewControl("BelnorexGridNoteList")
        GridAttachment = NewControl("BelnorexGridAttachment")
        Name = "frmClient"
        Size = New Size(1000, 700)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me, New Size(960, 520))
        Dim tabs = AddTabs(layout)
        AddPage(tabs, "Client", ClientView, Address, TBSPTLink)
        AddPage(tabs, "Contacts", GridContact)
        AddPage(tabs, "Assets", GridAsset)
        AddPage(tabs, "Remote Access", GridRemoteAccess)
        AddPage(tabs, "Site Notes", GridSiteNote)
        AddPage(tabs, "Interest", GridInterestLevels)
        AddPage(tabs, "Sales", GridSaleMonitor)
        AddPage(tabs, "Parts", ClientPart)
        AddPage(tabs, "Notes", GridNoteList)
        AddPage(tabs, "Attachments", GridAttachment)
        LayoutControl = layout
        LayoutControlTabGroup = tabs
    End Sub

    Public Overrides Function DetailItemType() As Type
        Return GetType(Entity)
    End Function

    Protected Overrides Sub BindControls()
        ' When the detail item is not an Entity, nothing is bound at all.
        Dim client = TryCast(DetailItem, Entity)
        If client Is Nothing Then Return
        SetHeader(Me, client)
        SetMember(ClientView, "Client", client)
        ' A Label in Address's place gets no binding. Otherwise the cast to Object makes
        ' BindObject a late-bound call with the six address fields.
        If Not TypeOf Address Is Label Then DirectCast(Address, Object).BindObject(client, Entity.Fields.Street, Entity.Fields.Street2, Entity.Fields.Suburb, Entity.Fields.State, Entity.Fields.PostCode, Entity.Fields.Country)
        SetMember(TBSPTLink, "EditValue", client)
        SetMember(GridContact, "Collection", client.Contacts)
        SetMember(GridAsset, "Collection", client.Assets)
        SetMember(GridRemoteAccess, "Collection", client.RemoteAccess)
        SetMember(GridSiteNote, "Collection", client.SiteNotes)
        SetMember(GridInterestLevels, "Collection", client.InterestLevels)
        ' The sales grid gets only the client id. Its Load handler clicks Load only when the id is
        ' above 0.
        SetMember(GridSaleMonitor, "ClientID", client.ID)
        SetMember(ClientPart, "Client", client)
        ' Notes come from LinkedNotes for this client's id, not from a collection on the Entity.
        SetMember(GridNoteList, "Collection", LinkedNotes(Session.This, NotePageType.Client, client.ID))
        SetMember(GridAttachment, "DetailItem", client)
    End Sub

    ''' <summary>
    ''' ShowNote is given the tab group and the note grid, so it can bring the note's page and row
    ''' into view.
    ''' </summary>
    Public Overrides Sub MakeNoteVisible(Note As Data.Objects.Note)
        ShowNote(Me, LayoutControlTabGroup, GridNoteList, Note)
    End Sub

End Class
