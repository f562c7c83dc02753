Imports DevExpress.XtraLayout

''' <summary>
''' Lays out the program's detail forms and monitors: a layout filling the form, with one tab per
''' page and each page's controls one under another.
''' </summary>
Friend Module DetailLayout

    ''' <summary>The layout, filling the owner; its design size is what the pages get (wider windows widen them).</summary>
    Function CreateLayout(owner As Control, designSize As Size) As LayoutControl
        Dim layout As New LayoutControl With {.Name = "layoutMain", .Dock = DockStyle.Fill}
        layout.Root = New LayoutControlGroup With {.Name = "Root", .TextVisible = False, .Size = designSize}
        owner.Controls.Add(layout)
        layout.BringToFront()
        Return layout
    End Function

    ''' <summary>The layout's tabs, filling its root.</summary>
    Function AddTabs(layout As LayoutControl) As TabbedControlGroup
        Dim tabs = layout.Root.AddTabbedGroup()
        tabs.Size = New Size(layout.Root.Size.Width - 20, layout.Root.Size.Height - 20)
        Return tabs
    End Function

    ''' <summary>
    ''' A control of the program by name: the forms hold every control their record needs, and one
    ''' not yet part of the build shows as a note in its place instead of taking the form out too.
    ''' </summary>
    Function NewControl(name As String) As Control
        Dim t = FormHandler.ProgramType(name)
        If t Is Nothing Then Return New Label With {.Name = name, .Text = $"{name} is not part of this build.", .AutoSize = True}
        Dim c = DirectCast(Activator.CreateInstance(t), Control)
        c.Name = name
        Return c
    End Function

    ''' <summary>Sets a member of a control made by NewControl (nothing when the control is not part of the build).</summary>
    Sub SetMember(control As Control, member As String, value As Object)
        If TypeOf control Is Label Then Return
        ' A control whose code file is not yet in the build (only its designer part) lacks the member.
        If control.GetType.GetProperty(member) Is Nothing Then
            Logging.xWarning($"{control.GetType.Name}.{member} is not part of this build.")
            Return
        End If
        CallByName(control, member, CallType.Let, value)
    End Sub

    ''' <summary>
    ''' Brings the notes page forward and the note into view in it (a reminder opened from the
    ''' reminders monitor), once the record has loaded and the form has turned to its first page.
    ''' </summary>
    Sub ShowNote(form As xUi.BaseDetailForm, tabs As TabbedControlGroup, notes As Control, note As Data.Objects.Note)
        If note Is Nothing OrElse tabs Is Nothing OrElse TypeOf notes Is Label Then Return
        Dim wait As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler wait.Tick, Sub()
                                  If Not form.IsDisposed AndAlso form.DetailItem Is Nothing Then Return
                                  wait.Dispose()
                                  If form.IsDisposed Then Return
                                  For Each page As LayoutGroup In tabs.TabPages
                                      If page.Items.OfType(Of LayoutControlItem).Any(Function(i) i.Control Is notes) Then tabs.SelectedTabPage = page
                                  Next
                                  DirectCast(notes, Object).MakeNoteVisible(note)
                              End Sub
    End Sub

    ''' <summary>The header shows the record's client: its trading name as the title, and its first contact.</summary>
    Sub SetHeader(form As xUi.BaseDetailForm, client As Data.Objects.Entity)
        form.HeaderDetailTitle = client?.TradingName
        form.HeaderContactName = client?.Contact1DisplayName
        form.HeaderContactPhone = client?.Contact1Phone
    End Sub

    ''' <summary>The notes linked to a client or job; a note added to them gets that link (a sale's notes get it through Note.Sale).</summary>
    Function LinkedNotes(session As DevExpress.Xpo.Session, linkType As Data.Objects.NotePageType, linkID As Integer) As DevExpress.Xpo.XPCollection(Of Data.Objects.Note)
        Dim notes As New DevExpress.Xpo.XPCollection(Of Data.Objects.Note)(session, Data.Objects.Note.Fields.LinkType = CInt(linkType) And Data.Objects.Note.Fields.LinkID = linkID)
        AddHandler notes.CollectionChanged, Sub(s, e)
                                                If e.CollectionChangedType <> DevExpress.Xpo.XPCollectionChangedType.BeforeAdd Then Return
                                                DirectCast(e.ChangedObject, Data.Objects.Note).LinkType = linkType
                                                DirectCast(e.ChangedObject, Data.Objects.Note).LinkID = linkID
                                            End Sub
        Return notes
    End Function

    Function AddPage(tabs As TabbedControlGroup, caption As String, ParamArray items As Control()) As LayoutControlGroup
        Dim page = tabs.AddTabPage(caption)
        ' An editor's caption is its Tag; grids and views go in without one.
        Dim last As LayoutControlItem = Nothing
        For Each c In items
            last = page.AddItem(TryCast(c.Tag, String), c)
        Next
        ' The last control, unless an editor, takes the rest of the page.
        If last IsNot Nothing AndAlso Not TypeOf last.Control Is DevExpress.XtraEditors.BaseEdit Then last.Size = New Size(last.Size.Width, Math.Max(24, page.Size.Height - last.Location.Y - 24))
        Return page
    End Function

End Module
