Imports DevExpress.XtraEditors
Imports Belnorex.Actions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports Belnorex.xUtils

''' <summary>A sale: its client, vendor services and qualifications, call plans, mobile contracts, payments, fees, materials, item values, notes and attachments.</summary>
Public Class frmSale
    Inherits BaseDetailForm

    Friend ClientView As Control
    Friend WithEvents txtClientReference As TextEdit
    Friend WithEvents dteSaleDate As DateEdit
    Friend WithEvents lkpDealer As BelnorexLookupEdit
    Friend WithEvents lkpCategory As BelnorexLookupEdit
    ''' <summary>
    ''' Its text editor is disabled, so the site is set only through the button's dialog.
    ''' </summary>
    Friend WithEvents btnTBSPTOrder As ButtonEdit
    Friend GridVendorService As Control
    Friend GridQualification As Control
    Friend GridCallPlan As Control
    Friend GridMobileContract As Control
    Friend GridPayment As Control
    Friend GridFee As Control
    Friend GridMaterial As Control
    Friend GridItemValue As Control
    Friend GridNoteList As Control
    Friend GridAttachment As Control

    Public Sub New(ID As Object, OpenActions As FormActionCollection)
        MyBase.New(ID, OpenActions)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientView = NewControl("BelnorexClientView")
        ClientView.Height = 110
        txtClientReference = New TextEdit With {.Name = "txtClientReference", .Tag = "Client Reference"}
        dteSaleDate = New DateEdit With {.Name = "dteSaleDate", .Tag = "Sale Date"}
        lkpDealer = New BelnorexLookupEdit With {.Name = "lkpDealer", .Tag = "Dealer"}
        lkpCategory = New BelnorexLookupEdit With {.Name = "lkpCategory", .Tag = "Category"}
        btnTBSPTOrder = New ButtonEdit With {.Name = "btnTBSPTOrder", .Tag = "TBSPT Site"}
        btnTBSPTOrder.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        GridVendorService = NewControl("BelnorexGridVendorService")
        GridQualification = NewControl("BelnorexGridVendorServiceQualification")
        GridCallPlan = NewControl("BelnorexGridCallPlan")
        GridMobileContract = NewControl("BelnorexGridSaleMobileContract")
        GridPayment = NewControl("BelnorexGridSalePayment")
        GridFee = NewControl("BelnorexGridSaleFee")
        GridMaterial = NewControl("BelnorexGridMaterial")
        GridItemValue = NewControl("xUi.BelnorexGridItemValue")
        GridNoteList = NewControl("BelnorexGridNoteList")
        GridAttachment = NewControl("BelnorexGridAttachment")
        Name = "frmSale"
        Size = New Size(1000, 700)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me, New Size(960, 520))
        Dim tabs = AddTabs(layout)
        AddPage(tabs, "Sale", ClientView, txtClientReference, dteSaleDate, lkpDealer, lkpCategory, btnTBSPTOrder)
        AddPage(tabs, "Services", GridVendorService)
        AddPage(tabs, "Qualifications", GridQualification)
        AddPage(tabs, "Call Plans", GridCallPlan)
        AddPage(tabs, "Mobiles", GridMobileContract)
        AddPage(tabs, "Payments", GridPayment)
        AddPage(tabs, "Fees", GridFee)
        AddPage(tabs, "Materials", GridMaterial)
        AddPage(tabs, "Item Values", GridItemValue)
        AddPage(tabs, "Notes", GridNoteList)
        AddPage(tabs, "Attachments", GridAttachment)
        LayoutControl = layout
        LayoutControlTabGroup = tabs
    End Sub

    Public Overrides Function DetailItemType() As Type
        Return GetType(Sale)
    End Function

    ''' <summary>
    ''' Starts the asynchronous loading of the dealer and category lookups.
    ''' </summary>
    Protected Overrides Sub SetupLookups()
        lkpDealer.SetupLookupEditAsync(Of Dealer)()
        lkpCategory.SetupLookupEditAsync(Of SaleCategory)()
    End Sub

    Protected Overrides Sub BindControls()
        Bind(txtClientReference, Sale.Fields.ClientReference)
        Bind(dteSaleDate, Sale.Fields.SaleDate)
        ' Dealer and category are bound with BindType.Key, unlike the plain fields above.
        Bind(lkpDealer, Sale.Fields.Dealer, BindType.Key)
        Bind(lkpCategory, Sale.Fields.Category, BindType.Key)
        Bind(btnTBSPTOrder, Sale.Fields.TBSPTSite)
        ' The client view is bound to the sale's Client field, which it shows above the other
        ' fields.
        Bind(ClientView, Sale.Fields.Client)
        ' Everything below needs a Sale; with any other DetailItem the header and grids stay
        ' unset.
        Dim rec = TryCast(DetailItem, Sale)
        If rec Is Nothing Then Return
        SetHeader(Me, rec.Client)
        SetMember(GridVendorService, "Collection", rec.VendorServices)
        SetMember(GridQualification, "Collection", rec.Qualifications)
        SetMember(GridCallPlan, "Collection", rec.CallPlans)
        SetMember(GridMobileContract, "Collection", rec.MobileContracts)
        ' Of all the grids, only the mobile contract grid is also given the sale's IsReadOnly.
        SetMember(GridMobileContract, "IsReadOnly", rec.IsReadOnly)
        SetMember(GridPayment, "Collection", rec.Payments)
        SetMember(GridFee, "Collection", rec.Fees)
        SetMember(GridMaterial, "Collection", rec.Materials)
        SetMember(GridItemValue, "Collection", rec.ItemValues)
        ' Unlike on the job form, notes come from the sale's own Notes collection.
        SetMember(GridNoteList, "Collection", rec.Notes)
        SetMember(GridAttachment, "DetailItem", rec)
    End Sub

    Public Overrides Sub MakeNoteVisible(Note As Data.Objects.Note)
        ShowNote(Me, LayoutControlTabGroup, GridNoteList, Note)
    End Sub

    ''' <summary>Links the sale to a site of a pricing-tool order (frmTBSPTFind).</summary>
    Private Sub btnTBSPTOrder_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles btnTBSPTOrder.ButtonClick
        ' The dialog gets the handler's pricing-tool server and the sale itself; DirectCast fails
        ' if DetailItem is not a Sale. The Using block disposes the dialog once it closes.
        Using f As New frmTBSPTFind(DefaultFormHandler.Handler.GetTBSPTServer(), DirectCast(DetailItem, Sale))
            f.ShowDialog(Me)
        End Using
    End Sub

End Class
