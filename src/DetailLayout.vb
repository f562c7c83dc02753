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

    Function AddPage(tabs As TabbedControlGroup, caption As String, ParamArray items As Control()) As LayoutControlGroup
        Dim page = tabs.AddTabPage(caption)
        ' An editor's caption is its Tag; grids and views go in without one.
        For Each c In items
            page.AddItem(TryCast(c.Tag, String), c)
        Next
        Return page
    End Function

End Module
