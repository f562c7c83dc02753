Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraGrid.Views.Base

''' <summary>The reminders monitor: the notes with reminders, by client and user (the note monitor's own tree).</summary>
Public Class frmReminderMonitor
    Inherits BaseMonitor

    Friend GridNoteMonitor As Control

    Public Sub New()
        MyBase.New()
        GridNoteMonitor = NewControl("xUi.BelnorexGridNoteMonitor")
        GridNoteMonitor.Dock = DockStyle.Fill
        Name = "frmReminderMonitor"
        Size = New Size(1100, 700)
        Text = "Reminders"
        Controls.Add(GridNoteMonitor)
        GridNoteMonitor.BringToFront()
        ' The status bar counts the notes grid's rows (the base monitor has no grid of its own here).
        Dim notes = TryCast(GridNoteMonitor, BelnorexGridNoteMonitor)
        If notes Is Nothing Then Return
        For Each v As ColumnView In notes.gcReminder.ViewCollection
            AddHandler v.RowCountChanged, Sub() UpdateRowCount()
        Next
    End Sub

    Protected Overrides Function GetRowCount() As Integer
        Return DirectCast(DirectCast(GridNoteMonitor, BelnorexGridNoteMonitor).gcReminder.MainView, ColumnView).DataRowCount
    End Function

    Public Overrides Function MonitorType() As Type
        Return GetType(Note)
    End Function

    Public Overrides Sub LoadData()
        If Not TypeOf GridNoteMonitor Is Label Then DirectCast(GridNoteMonitor, Object).LoadData()
    End Sub

End Class
