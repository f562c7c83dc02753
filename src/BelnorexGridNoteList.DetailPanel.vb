' Drives the note detail panel beside the note grid. Focusing a row that holds a Note binds it and
' expands the split container, and any other row collapses it. Header buttons reply to, delete or
' re-categorise the bound note. Edits in the detail editors make the focused grid view redraw.
Option Strict Off
Option Explicit On
Option Infer Off
Imports Belnorex.Data.Objects
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTab
Imports DevExpress.XtraTab.ViewInfo
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Extensions
Imports DevExpress.Data
Imports Belnorex.xUtils
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.XtraPivotGrid.Data
Imports Belnorex.Objects
Imports Belnorex.Data

Partial Public Class BelnorexGridNoteList
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    Private Sub ShowNoteDetails()
        If Not gcNote.FocusedView Is Nothing Then
            ' The focused view is cast straight to GridView, while TryCast yields Nothing when the
            ' focused row is not a Note, for example on a group row.
            Dim focusedNote As Note = TryCast(CType(gcNote.FocusedView, GridView).GetFocusedRow(), Note)
            If focusedNote Is Nothing Then
                ' The panel is collapsed before the binding is cleared, and it is expanded only
                ' after a real note is bound.
                scMain.Collapsed = True
                Me.BindNoteDetails(Nothing)
            Else
                Me.BindNoteDetails(focusedNote)
                scMain.Collapsed = False
            End If
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.SendNoteNotification(Nothing)
    End Sub

    Private Sub tgNote_CustomHeaderButtonClick(sender As Object, e As CustomHeaderButtonEventArgs) Handles tgNote.CustomHeaderButtonClick
        ReportTrace("tgNote_CustomHeaderButtonClick", 940)
        If Not CurrentBoundNote Is Nothing Then
            If e.Button.Caption = "Reply" Then
                ' A reply goes to the parent note when one exists, so replying to a reply still
                ' targets the thread's top note.
                Me.CreateNewNote(If(CurrentBoundNote.ParentNote Is Nothing, CurrentBoundNote, CurrentBoundNote.ParentNote), False)
            ElseIf e.Button.Caption = "Delete" Then
                Me.DeleteNote(CurrentBoundNote)
            Else
                ' Any caption other than Reply or Delete toggles the category. Current becomes
                ' Future, and every other value becomes Current.
                If CurrentBoundNote.Category = Note.NoteCategoryEnum.Current Then
                    CurrentBoundNote.Category = Note.NoteCategoryEnum.Future
                Else
                    CurrentBoundNote.Category = Note.NoteCategoryEnum.Current
                End If
                ' The note is rebound so the detail editors show the new category.
                Me.BindNoteDetails(CurrentBoundNote)
            End If
        End If
    End Sub

    Private Sub txtNote_EditValueChanged(sender As Object, e As EventArgs) Handles txtReminderNote.EditValueChanged, dteReminderDue.EditValueChanged, chkDone.EditValueChanged, luReminderFor.EditValueChanged, txtNote.EditValueChanged
        ReportTrace("txtNote_EditValueChanged", 965)
        If Not gcNote.FocusedView Is Nothing Then
            ' One handler serves all five editors. LayoutChanged makes the grid redraw its rows.
            CType(gcNote.FocusedView, GridView).LayoutChanged()
        End If
    End Sub

    Private Sub txtNote_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNote.KeyDown
        Dim KeyCode As Keys = e.KeyCode
    End Sub

    ''' <summary>
    ''' The base class gets its grid from this property.
    ''' </summary>
    Protected Overrides ReadOnly Property DatasourceControl As DevExpress.XtraGrid.GridControl
        Get
            Return gcNote
        End Get
    End Property

    Private ReadOnly Property FocusedView As GridView
        Get
            ' This is Nothing when the focused view is not a GridView.
            Return TryCast(gcNote.FocusedView, GridView)
        End Get
    End Property

    Private ReadOnly Property NoteCollection As XPCollection(Of Note)
        Get
            ' The inherited Collection is converted to the Note collection at run time, which
            ' Option Strict Off allows.
            Return Collection
        End Get
    End Property
End Class
