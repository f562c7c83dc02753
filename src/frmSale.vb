Imports DevExpress.XtraEditors
Imports Belnorex.Actions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A sale: its client, vendor services and qualifications, call plans, mobile contracts, payments, fees, materials, item values, notes and attachments.</summary>
Public Class frmSale
    Inherits BaseDetailForm

    Friend WithEvents ClientView As BelnorexClientView
    Friend WithEvents txtClientReference As TextEdit
    Friend WithEvents dteSaleDate As DateEdit
    Friend WithEvents GridVendorService As BelnorexGridVendorService
    Friend WithEvents GridQualification As BelnorexGridVendorServiceQualification
    Friend WithEvents GridCallPlan As BelnorexGridCallPlan
    Friend WithEvents GridMobileContract As BelnorexGridSaleMobileContract
    Friend WithEvents GridPayment As BelnorexGridSalePayment
    Friend WithEvents GridFee As BelnorexGridSaleFee
    Friend WithEvents GridMaterial As BelnorexGridMaterial
    Friend WithEvents GridItemValue As BelnorexGridItemValue
    Friend WithEvents GridNoteList As BelnorexGridNoteList
    Friend WithEvents GridAttachment As BelnorexGridAttachment

    Public Sub New(ID As Object, OpenActions As FormActionCollection)
        MyBase.New(ID, OpenActions)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientView = New BelnorexClientView With {.Name = "ClientView"}
        txtClientReference = New TextEdit With {.Name = "txtClientReference", .Tag = "Client Reference"}
        dteSaleDate = New DateEdit With {.Name = "dteSaleDate", .Tag = "Sale Date"}
        GridVendorService = New BelnorexGridVendorService With {.Name = "GridVendorService"}
        GridQualification = New BelnorexGridVendorServiceQualification With {.Name = "GridQualification"}
        GridCallPlan = New BelnorexGridCallPlan With {.Name = "GridCallPlan"}
        GridMobileContract = New BelnorexGridSaleMobileContract With {.Name = "GridMobileContract"}
        GridPayment = New BelnorexGridSalePayment With {.Name = "GridPayment"}
        GridFee = New BelnorexGridSaleFee With {.Name = "GridFee"}
        GridMaterial = New BelnorexGridMaterial With {.Name = "GridMaterial"}
        GridItemValue = New BelnorexGridItemValue With {.Name = "GridItemValue"}
        GridNoteList = New BelnorexGridNoteList With {.Name = "GridNoteList"}
        GridAttachment = New BelnorexGridAttachment With {.Name = "GridAttachment"}
        Name = "frmSale"
        Size = New Size(1000, 700)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me)
        Dim tabs = layout.Root.AddTabbedGroup()
        AddPage(tabs, "Sale", ClientView, txtClientReference, dteSaleDate)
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

    Protected Overrides Sub BindControls()
        Bind(txtClientReference, Sale.Fields.ClientReference)
        Bind(dteSaleDate, Sale.Fields.SaleDate)
        Dim rec = TryCast(DetailItem, Sale)
        If rec Is Nothing Then Return
        ClientView.Client = rec.Client
        GridVendorService.Collection = rec.VendorServices
        GridQualification.Collection = rec.Qualifications
        GridCallPlan.Collection = rec.CallPlans
        GridMobileContract.Collection = rec.MobileContracts
        GridPayment.Collection = rec.Payments
        GridFee.Collection = rec.Fees
        GridMaterial.Collection = rec.Materials
        GridNoteList.Collection = rec.Notes
        GridAttachment.DetailItem = rec
    End Sub

End Class
