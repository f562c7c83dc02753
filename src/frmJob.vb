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
    Friend GridMaterial As Control
    Friend GridAction As Control
    Friend GridExpense As Control
    Friend GridNoteList As Control
    Friend GridAttachment As Control

    ''' <summary>
    ''' Runs the base constructor with the ID and open actions before any control exists. Only after
    ''' that does InitializeComponent build the tabs.
    ''' </summary>
    Public Sub New(ID As Object, OpenActions As FormActionCollection)
        MyBase.New(ID, OpenActions)
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        txtTitle = New TextEdit With {.Name = "txtTitle", .Tag = "Title"}
        dteCallDate = New DateEdit With {.Name = "dteCallDate", .Tag = "Call Date"}
        GridMaterial = NewControl("BelnorexGridMaterial")
        GridAction = NewControl("BelnorexGridAction")
        GridExpense = NewControl("BelnorexGridExpense")
        GridNoteList = NewControl("BelnorexGridNoteList")
        GridAttachment = NewControl("BelnorexGridAttachment")
        Name = "frmJob"
        Size = New Size(1000, 700)
        CommitChangesOnSave = True
        Dim layout = CreateLayout(Me, New Size(960, 520))
        Dim tabs = AddTabs(layout)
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

    ''' <summary>
    ''' Binds the title and call date first. The rest depends on DetailItem being a Job; if it is
    ''' not, the header and the grids are left unset. Notes come from LinkedNotes, looked up by the
    ''' job's ID, rather than from a collection on the job. The attachment grid gets the whole
    ''' record instead of a collection.
    ''' </summary>
    Protected Overrides Sub BindControls()
        Bind(txtTitle, Job.Fields.Title)
        Bind(dteCallDate, Job.Fields.CallDate)
        Dim rec = TryCast(DetailItem, Job)
        If rec Is Nothing Then Return
        SetHeader(Me, rec.Client)
        SetMember(GridMaterial, "Collection", rec.Materials)
        SetMember(GridAction, "Collection", rec.Actions)
        SetMember(GridExpense, "Collection", rec.Expenses)
        SetMember(GridNoteList, "Collection", LinkedNotes(Session.This, NotePageType.Job, rec.ID))
        SetMember(GridAttachment, "DetailItem", rec)
    End Sub

    ''' <summary>
    ''' Shows the note through the notes grid on the tab group, which is why LayoutControlTabGroup
    ''' is set in InitializeComponent.
    ''' </summary>
    Public Overrides Sub MakeNoteVisible(Note As Data.Objects.Note)
        ShowNote(Me, LayoutControlTabGroup, GridNoteList, Note)
    End Sub

End Class
