Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A call plan of a sale, opened nested in the sale's session.</summary>
Public Class frmCallPlan
    Inherits BaseDetailForm

    Friend WithEvents txtProductDescription As TextEdit
    Friend WithEvents dteStartDate As DateEdit
    Friend WithEvents spnPeriod As SpinEdit
    Friend WithEvents calUpfrontAmount As CalcEdit

    ''' <summary>
    ''' The form takes the record object itself rather than a key.
    ''' </summary>
    Public Sub New(DetailItem As BaseObject)
        MyBase.New(DetailItem)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        txtProductDescription = New TextEdit With {.Name = "txtProductDescription", .Tag = "Product"}
        dteStartDate = New DateEdit With {.Name = "dteStartDate", .Tag = "Start Date"}
        spnPeriod = New SpinEdit With {.Name = "spnPeriod", .Tag = "Period"}
        calUpfrontAmount = New CalcEdit With {.Name = "calUpfrontAmount", .Tag = "Upfront Amount"}
        Name = "frmCallPlan"
        Size = New Size(600, 400)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me, New Size(560, 240))
        Dim tabs = AddTabs(layout)
        AddPage(tabs, "Call Plan", txtProductDescription, dteStartDate, spnPeriod, calUpfrontAmount)
        LayoutControl = layout
        LayoutControlTabGroup = tabs
    End Sub

    ''' <summary>
    ''' CallPlan is reported as the record type this form edits.
    ''' </summary>
    Public Overrides Function DetailItemType() As Type
        Return GetType(CallPlan)
    End Function

    ''' <summary>
    ''' Each Bind pairs one editor made in InitializeComponent with one CallPlan field, so those
    ''' editors must exist before this runs.
    ''' </summary>
    Protected Overrides Sub BindControls()
        Bind(txtProductDescription, CallPlan.Fields.ProductDescription)
        Bind(dteStartDate, CallPlan.Fields.StartDate)
        Bind(spnPeriod, CallPlan.Fields.Period)
        Bind(calUpfrontAmount, CallPlan.Fields.UpfrontAmount)
    End Sub

End Class
