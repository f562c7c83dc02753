Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A vendor service of a sale, opened nested in the sale's session.</summary>
Public Class frmVendorService
    Inherits BaseDetailForm

    Friend WithEvents txtServiceNumber As TextEdit
    Friend WithEvents spnQuantity As SpinEdit
    Friend WithEvents memComment As MemoEdit

    ''' <summary>
    ''' The base constructor marks the form as nested and keeps DetailItem as the item to open; the
    ''' editors are built after it.
    ''' </summary>
    Public Sub New(DetailItem As BaseObject)
        MyBase.New(DetailItem)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        txtServiceNumber = New TextEdit With {.Name = "txtServiceNumber", .Tag = "Service Number"}
        spnQuantity = New SpinEdit With {.Name = "spnQuantity", .Tag = "Quantity"}
        memComment = New MemoEdit With {.Name = "memComment", .Tag = "Comment"}
        Name = "frmVendorService"
        Size = New Size(600, 400)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me, New Size(560, 240))
        Dim tabs = AddTabs(layout)
        AddPage(tabs, "Vendor Service", txtServiceNumber, spnQuantity, memComment)
        LayoutControl = layout
        LayoutControlTabGroup = tabs
    End Sub

    ''' <summary>
    ''' The awaiting-user server calls send this type together with the record id.
    ''' </summary>
    Public Overrides Function DetailItemType() As Type
        Return GetType(VendorService)
    End Function

    ''' <summary>
    ''' Each editor is bound to the matching VendorService field.
    ''' </summary>
    Protected Overrides Sub BindControls()
        Bind(txtServiceNumber, VendorService.Fields.ServiceNumber)
        Bind(spnQuantity, VendorService.Fields.Quantity)
        Bind(memComment, VendorService.Fields.Comment)
    End Sub

End Class
