Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A mobile contract of a sale, opened nested in the sale's session.</summary>
Public Class frmMobileContract
    Inherits BaseDetailForm

    Friend WithEvents txtMobileNumber As TextEdit
    Friend WithEvents dteContractDate As DateEdit
    Friend WithEvents txtSimCard As TextEdit
    Friend WithEvents txtPlanTitle As TextEdit

    ''' <summary>
    ''' Takes the object itself instead of an ID, and builds the controls after the base
    ''' constructor.
    ''' </summary>
    Public Sub New(DetailItem As BaseObject)
        MyBase.New(DetailItem)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        txtMobileNumber = New TextEdit With {.Name = "txtMobileNumber", .Tag = "Mobile Number"}
        dteContractDate = New DateEdit With {.Name = "dteContractDate", .Tag = "Contract Date"}
        txtSimCard = New TextEdit With {.Name = "txtSimCard", .Tag = "SIM Card"}
        txtPlanTitle = New TextEdit With {.Name = "txtPlanTitle", .Tag = "Plan"}
        Name = "frmMobileContract"
        Size = New Size(600, 400)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me, New Size(560, 240))
        Dim tabs = AddTabs(layout)
        AddPage(tabs, "Mobile Contract", txtMobileNumber, dteContractDate, txtSimCard, txtPlanTitle)
        LayoutControl = layout
        LayoutControlTabGroup = tabs
    End Sub

    Public Overrides Function DetailItemType() As Type
        Return GetType(MobileContract)
    End Function

    ''' <summary>
    ''' Binds the four text and date editors to the contract's fields. The form has no grids, so
    ''' nothing here depends on the DetailItem's type.
    ''' </summary>
    Protected Overrides Sub BindControls()
        Bind(txtMobileNumber, MobileContract.Fields.MobileNumber)
        Bind(dteContractDate, MobileContract.Fields.ContractDate)
        Bind(txtSimCard, MobileContract.Fields.SimCard)
        Bind(txtPlanTitle, MobileContract.Fields.PlanTitle)
    End Sub

End Class
