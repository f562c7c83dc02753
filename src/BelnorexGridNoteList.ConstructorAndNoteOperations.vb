' Builds the note list control: a master-detail grid of notes, a text editor for the note body,
' and actions for creating, deleting and locating notes. CreateNewNote adds a note to
' NoteCollection, then reuses MakeNoteVisible to find its row and scroll to it. MakeNoteVisible
' needs the grid's data source. Before that exists, it stores the note in NoteToMakeVisible so it
' can be shown later. The constructor sets up the grid's columns, find panel, spell checking and
' layout.
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraLayout
Imports DevExpress.XtraSpellChecker
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Xui
Imports Belnorex.xUtils.DictionaryHelper
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class BelnorexGridNoteList
    Inherits xUi.BaseDetailCollectionControl

#Region "Fields"
    Public InternalNoteColor As Color = Color.FromArgb(55, 122, 181)
    Public ManagementNoteColor As Color = Color.FromArgb(208, 77, 47)


    ''' <summary>
    ''' These images are shared by every instance, and each constructor call assigns them again.
    ''' </summary>
    Public Shared CalendarSvg As SvgImage
    Public Shared NoteSvg As SvgImage
    Public Shared NoteSendSvg As SvgImage


#End Region

    Public Function CreateNewNote(Optional ParentNote As Note = Nothing, Optional IsMeeting As Boolean = False) As Objects.Note
        ' A reply to a reply is attached to the top-level note, so threads stay one level deep.
        If ParentNote?.ParentNote IsNot Nothing Then ParentNote = ParentNote.ParentNote
        gcNote.SuspendLayout()
        Try
            SelectNextControl(ActiveControl, True, True, True, True)
            ' The find filter is cleared so the new note is not hidden by an active search.
            gvNote.ApplyFindFilter(String.Empty)
            Dim newNote As New Note(Session)
            newNote.Category = If(IsMeeting, Note.NoteCategoryEnum.Meeting, Note.NoteCategoryEnum.Note)


            If ParentNote IsNot Nothing Then
                ' The new note's Replies receives the parent's existing replies plus the parent
                ' itself, and it copies the parent's visibility flags.
                newNote.Replies.AddRange(ParentNote.Replies.ToList)
                newNote.Replies.Add(ParentNote)
                newNote.InternalOnly = ParentNote.InternalOnly
                newNote.InternalManagementOnly = ParentNote.InternalManagementOnly
            End If

            newNote.NoteBy = Session.GetCurrentUser

            NoteCollection.Add(newNote)
            MakeNoteVisible(newNote)
            Dim View = GetViewForNote(newNote)



            ' The row handle comes from the note's index in NoteCollection, so the note must
            ' already be added, as it is above.
            View.BelnorexMasterRow(View.GetRowHandle(NoteCollection.IndexOf(newNote)))


            Try
                ' Focus on the editor's mask box is posted to run after current message
                ' processing. Any exception from posting it is ignored.
                FindForm.BeginInvoke(New System.Action(
                                        Sub()
                                            FindForm.ActiveControl = txtNote.MaskBox

                                        End Sub))
            Catch ex As Exception
            End Try

            Return newNote
        Finally
            ' The Finally block resumes layout and moves focus to txtNote, even if creating the
            ' note throws.
            gcNote.ResumeLayout()
            LayoutControl1.ActiveControl = txtNote
            ActiveControl = txtNote
        End Try
    End Function

    Public Function DeleteNote(note As Note) As Boolean
        ' A note with replies is refused before any confirmation is asked.
        If note.Replies.Count > 0 Then
            XtraMessageBox.Show("There are replies to this note, this cannot be deleted until all replies are deleted first", "Cannot Delete")
            Return False
        End If
        ' Only Yes deletes the note. No and Cancel both return False.
        If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) =
            Windows.Forms.DialogResult.Yes Then
            note.Delete(False)
            gcNote.RefreshDataSource()
            Return True
        End If
        Return False
    End Function

    Public Sub MakeNoteVisible(NoteID As Integer)
        ' The note is loaded by key from this control's Session and passed to the overload below.
        MakeNoteVisible(Session.GetObjectByKey(Of Note)(NoteID))
    End Sub

    Public Sub MakeNoteVisible(Note As Note)
        If gcNote.DataSource IsNot Nothing Then 'If the view hasn't loaded this event may be called before it is setup
            gcNote.ForceInitialize()
            Dim View = GetViewForNote(Note)
            If View IsNot Nothing Then
                ' If the note is not found in the view's collection, the row is not a data row,
                ' nothing changes, and any pending note is kept.
                Dim rh = View.GetRowHandle(CType(View.DataSource, XPBaseCollection).BaseIndexOf(Note))
                If View.IsDataRow(rh) Then
                    gcNote.FocusedView = View
                    View.MakeRowVisible(rh, True)
                    View.FocusedRowHandle = rh
                    NoteToMakeVisible = Nothing
                End If
            End If
        Else
            ' The note is remembered until the grid has a data source.
            NoteToMakeVisible = Note
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        CommonSkins.GetSkin(UserLookAndFeel.Default)
        GridSkins.GetSkin(UserLookAndFeel.Default)

        colNoteDate.AppearanceCell.FontStyleDelta = System.Drawing.FontStyle.Bold
        colNoteBy.AppearanceCell.FontStyleDelta = FontStyle.Bold

        gvNote.OptionsDetail.EnableMasterViewMode = True

        If gcNote.IsLoaded Then
            gvNote.RefreshData()
            BelnorexAllMasterRows(gvNote)
        End If

        SpellChecker1.Culture = auCulture
        SpellChecker1.Dictionaries.Add(Dict)
        SpellChecker1.Dictionaries.Add(CustomDict)
        SpellChecker1.UseSharedDictionaries = False
        SpellChecker1.ParentContainer = gcNote
        SpellChecker1.CheckAsYouTypeOptions.CheckControlsInParentContainer = True
        SpellChecker1.SpellCheckMode = SpellCheckMode.AsYouType

        gvNote.Appearance.Preview.Assign(gvNote.PaintAppearance.Row)

        gvNote.OptionsFind.SearchInPreview = True
        gvNote.OptionsFind.AlwaysVisible = True
        ' Every column except colDone becomes read-only and unfocusable. colDone and colNoteDate
        ' are re-enabled further down.
        For Each c In gvNote.Columns.Where(Function(col) col IsNot colDone)
            c.OptionsColumn.AllowFocus = False
            c.OptionsColumn.AllowEdit = False
            c.ShowButtonMode = ShowButtonModeEnum.ShowAlways
        Next

        colDone.OptionsColumn.AllowEdit = True
        colDone.OptionsColumn.AllowFocus = True

        gvNote.OptionsBehavior.Editable = True
        gvNote.RowSeparatorHeight = 2
        ' Buffered firing raises EditValueChanged only after a 250 ms pause in typing, not on each
        ' keystroke.
        txtNote.Properties.EditValueChangedFiringMode = EditValueChangedFiringMode.Buffered
        txtNote.Properties.EditValueChangedDelay = 250


        txtNote.MinimumSize = New Size(0, 100)

        ' This width is overwritten further down by the sum of the column widths.
        scMain.Panel1.Width = gcNote.PreferredSize.Width

        gvNote.OptionsSelection.EnableAppearanceFocusedCell = False
        gvNote.FocusRectStyle = DrawFocusRectStyle.RowFocus

        HandleKeyDownEvents(Me)

        colNoteDate.OptionsColumn.AllowEdit = True
        colNoteDate.OptionsColumn.AllowFocus = True

        colNoteDate.ShowButtonMode = ShowButtonModeEnum.ShowOnlyInEditor
        rbtnReply.TextEditStyle = TextEditStyles.HideTextEditor

        scMain.Dock = DockStyle.Fill

        ShowNoteDetails()

        AddHandler gcNote.PaintEx, AddressOf gcNote_PaintEx

        ' For example, columns of 100, 150 and 200 pixels give a panel width of 480.
        scMain.Panel1.Width = gvNote.Columns.Sum(Function(c) c.Width) + 30

        CalendarSvg = Resources.Images.CalendarSvg
        NoteSvg = Resources.Images.NoteSvg
        NoteSendSvg = Resources.Images.NoteSendSvg

        gvNote.OptionsDetail.ShowEmbeddedDetailIndent = DefaultBoolean.False
        gvNote.DetailVerticalIndent = 30

    End Sub

End Class
