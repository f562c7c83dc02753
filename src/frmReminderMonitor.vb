Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>The reminders monitor: the notes with reminders, by client and user (the note monitor's own tree).</summary>
Public Class frmReminderMonitor
    Inherits BaseMonitor

    Friend WithEvents GridNoteMonitor As BelnorexGridNoteMonitor

    Public Sub New()
        MyBase.New()
        GridNoteMonitor = New BelnorexGridNoteMonitor With {.Name = "GridNoteMonitor", .Dock = DockStyle.Fill}
        Name = "frmReminderMonitor"
        Text = "Reminders"
        Controls.Add(GridNoteMonitor)
        GridNoteMonitor.BringToFront()
    End Sub

    Public Overrides Function MonitorType() As Type
        Return GetType(Note)
    End Function

    Public Overrides Sub LoadData()
        GridNoteMonitor.LoadData()
    End Sub

End Class
