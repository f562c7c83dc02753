Imports DevExpress.Xpo
Imports Belnorex.Data
Imports Belnorex.Data.Objects

Namespace xUi
    ''' <summary>Opening the record a reminder (a note) belongs to, from a row of the reminder monitor.</summary>
    Public Module ReminderUiHelper

        ''' <summary>The note of a reminder row and the kind of record it belongs to.</summary>
        Public Class OpenReminderArgs
            Public Sub New(row As ViewRecord, monitor As BelnorexGridNoteMonitor)
                If row Is Nothing Then Return
                NoteID = CInt(row(Note.Fields.ID.PropertyName))
                Using s = DataModule.CreateSession("Reminder")
                    Dim n = s.GetObjectByKey(Of Note)(NoteID)
                    If n Is Nothing Then Return
                    Dim linked = If(n.ParentNote, n)
                    If linked.Sale IsNot Nothing Then
                        LinkType = NoteType.Sale
                        LinkID = linked.Sale.ID
                    Else
                        LinkID = linked.LinkID
                        Select Case linked.LinkType
                            Case NotePageType.SaleSale : LinkType = NoteType.Sale
                            Case NotePageType.Client : LinkType = NoteType.Client
                            Case NotePageType.Dealer : LinkType = NoteType.Dealer
                            Case NotePageType.Job : LinkType = NoteType.Task
                            Case Else : LinkType = NoteType.User
                        End Select
                    End If
                End Using
            End Sub

            Public ReadOnly Property NoteID As Integer
            Public ReadOnly Property LinkType As NoteType = NoteType.User
            Public ReadOnly Property LinkID As Integer

            ''' <summary>The type of record the note belongs to (Nothing for notes of no record).</summary>
            Public ReadOnly Property LinkRecordType As Type
                Get
                    Select Case LinkType
                        Case NoteType.Sale : Return GetType(Sale)
                        Case NoteType.Client : Return GetType(Entity)
                        Case NoteType.Dealer : Return GetType(Dealer)
                        Case NoteType.Task : Return GetType(Job)
                        Case Else : Return Nothing
                    End Select
                End Get
            End Property
        End Class

        ''' <summary>Opens the record the reminder's note belongs to and shows the note there.</summary>
        Public Sub OpenReminder(handler As FormHandlerBase, row As ViewRecord, monitor As BelnorexGridNoteMonitor)
            Dim args As New OpenReminderArgs(row, monitor)
            If handler Is Nothing OrElse args.LinkRecordType Is Nothing OrElse args.LinkID = 0 Then Return
            Dim form = TryCast(handler.OpenDetailForm(args.LinkRecordType, args.LinkID, Nothing), BaseDetailForm)
            form?.DoActionWhenItemLoaded(Sub(f) f.MakeNoteVisible(args.NoteID))
        End Sub

    End Module
End Namespace
