Imports DevExpress.XtraLayout

''' <summary>
''' Lays out the program's detail forms and monitors: a layout filling the form, with one tab per
''' page and each page's controls one under another.
''' </summary>
Friend Module DetailLayout

    Function CreateLayout(owner As Control) As LayoutControl
        Dim layout As New LayoutControl With {.Name = "layoutMain", .Dock = DockStyle.Fill}
        owner.Controls.Add(layout)
        layout.BringToFront()
        Return layout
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
        CallByName(control, member, CallType.Let, value)
    End Sub

    Function AddPage(tabs As TabbedControlGroup, caption As String, ParamArray items As Control()) As LayoutControlGroup
        Dim page = tabs.AddTabPage(caption)
        ' An editor's caption is its Tag; grids and views go in without one.
        For Each c In items
            page.AddItem(TryCast(c.Tag, String), c)
        Next
        Return page
    End Function

End Module
