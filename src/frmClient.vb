Imports DevExpress.Xpo
Imports DevExpress.XtraLayout
Imports Belnorex.Actions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A client (Entity): its card, address, TBSPT link, contacts, assets, sites, sales, parts, notes and attachments.</summary>
Public Class frmClient
    Inherits BaseDetailForm

    Friend WithEvents ClientView As BelnorexClientView
    Friend WithEvents Address As BelnorexAddress
    Friend WithEvents TBSPTLink As TBSPTLinkEdit
    Friend WithEvents GridContact As BelnorexGridContact
    Friend WithEvents GridAsset As BelnorexGridAsset
    Friend WithEvents GridRemoteAccess As BelnorexGridClientRemoteAccess
    Friend WithEvents GridSiteNote As BelnorexGridClientSiteNote
    Friend WithEvents GridInterestLevels As BelnorexGridInterestLevels
    Friend WithEvents GridSaleMonitor As BelnorexGridSaleMonitor
    Friend WithEvents ClientPart As BelnorexClientPart
    Friend WithEvents GridNoteList As BelnorexGridNoteList
    Friend WithEvents GridAttachment As BelnorexGridAttachment

    Public Sub New(ID As Object, OpenActions As FormActionCollection)
        MyBase.New(ID, OpenActions)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientView = New BelnorexClientView With {.Name = "ClientView"}
        Address = New BelnorexAddress With {.Name = "Address"}
        TBSPTLink = New TBSPTLinkEdit With {.Name = "TBSPTLink", .Tag = "TBSPT"}
        GridContact = New BelnorexGridContact With {.Name = "GridContact"}
        GridAsset = New BelnorexGridAsset With {.Name = "GridAsset"}
        GridRemoteAccess = New BelnorexGridClientRemoteAccess With {.Name = "GridRemoteAccess"}
        GridSiteNote = New BelnorexGridClientSiteNote With {.Name = "GridSiteNote"}
        GridInterestLevels = New BelnorexGridInterestLevels With {.Name = "GridInterestLevels"}
        GridSaleMonitor = New BelnorexGridSaleMonitor With {.Name = "GridSaleMonitor"}
        ClientPart = New BelnorexClientPart With {.Name = "ClientPart"}
        GridNoteList = New BelnorexGridNoteList With {.Name = "GridNoteList"}
        GridAttachment = New BelnorexGridAttachment With {.Name = "GridAttachment"}
        Name = "frmClient"
        Size = New Size(1000, 700)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me)
        Dim tabs = layout.Root.AddTabbedGroup()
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
        Dim client = TryCast(DetailItem, Entity)
        If client Is Nothing Then Return
        ClientView.Client = client
        Address.BindObject(client, Entity.Fields.Street, Entity.Fields.Street2, Entity.Fields.Suburb, Entity.Fields.State, Entity.Fields.PostCode, Entity.Fields.Country)
        TBSPTLink.EditValue = client
        GridContact.Collection = client.Contacts
        GridAsset.Collection = client.Assets
        GridRemoteAccess.Collection = client.RemoteAccess
        GridSiteNote.Collection = client.SiteNotes
        GridInterestLevels.Collection = client.InterestLevels
        GridSaleMonitor.ClientID = client.ID
        ClientPart.Client = client
        GridNoteList.Collection = New XPCollection(Of Note)(Session.This, Note.Fields.LinkType = CInt(NotePageType.Client) And Note.Fields.LinkID = client.ID)
        GridAttachment.DetailItem = client
    End Sub

End Class
