Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Actions
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A job: its materials, actions, expenses, notes and attachments.</summary>
Public Class frmJob
    Inherits BaseDetailForm

    Friend WithEvents txtTitle As TextEdit
    Friend WithEvents dteCallDate As DateEdit
    Friend WithEvents GridMaterial As BelnorexGridMaterial
    Friend WithEvents GridAction As BelnorexGridAction
    Friend WithEvents GridExpense As BelnorexGridExpense
    Friend WithEvents GridNoteList As BelnorexGridNoteList
    Friend WithEvents GridAttachment As BelnorexGridAttachment

    Public Sub New(ID As Object, OpenActions As FormActionCollection)
        MyBase.New(ID, OpenActions)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        txtTitle = New TextEdit With {.Name = "txtTitle", .Tag = "Title"}
        dteCallDate = New DateEdit With {.Name = "dteCallDate", .Tag = "Call Date"}
        GridMaterial = New BelnorexGridMaterial With {.Name = "GridMaterial"}
        GridAction = New BelnorexGridAction With {.Name = "GridAction"}
        GridExpense = New BelnorexGridExpense With {.Name = "GridExpense"}
        GridNoteList = New BelnorexGridNoteList With {.Name = "GridNoteList"}
        GridAttachment = New BelnorexGridAttachment With {.Name = "GridAttachment"}
        Name = "frmJob"
        Size = New Size(1000, 700)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me)
        Dim tabs = layout.Root.AddTabbedGroup()
        AddPage(tabs, "Job", txtTitle, dteCallDate, GridMaterial)
        AddPage(tabs, "Actions", GridAction)
        AddPage(tabs, "Expenses", GridExpense)
        AddPage(tabs, "Notes", GridNoteList)
        AddPage(tabs, "Attachments", GridAttachment)
        LayoutControl = layout
        LayoutControlTabGroup = tabs
    End Sub

    Public Overrides Function DetailItemType() As Type
        Return GetType(Job)
    End Function

    Protected Overrides Sub BindControls()
        Bind(txtTitle, Job.Fields.Title)
        Bind(dteCallDate, Job.Fields.CallDate)
        Dim rec = TryCast(DetailItem, Job)
        If rec Is Nothing Then Return
        GridMaterial.Collection = rec.Materials
        GridAction.Collection = rec.Actions
        GridExpense.Collection = rec.Expenses
        GridNoteList.Collection = New XPCollection(Of Note)(Session.This, Note.Fields.LinkType = CInt(NotePageType.Job) And Note.Fields.LinkID = rec.ID)
        GridAttachment.DetailItem = rec
    End Sub

End Class
