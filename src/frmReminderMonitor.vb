Imports Belnorex.Data.Objects
Imports Belnorex.xUi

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
    End Sub

    Public Overrides Function MonitorType() As Type
        Return GetType(Note)
    End Function

    Public Overrides Sub LoadData()
        If Not TypeOf GridNoteMonitor Is Label Then DirectCast(GridNoteMonitor, Object).LoadData()
    End Sub

End Class
