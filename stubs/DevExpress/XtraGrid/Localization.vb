' Stand-in for DevExpress.XtraGrid.Localization: the captions of the grid's own menus.
Namespace DevExpress.XtraGrid.Localization

    ''' <summary>
    ''' Only the captions of the grid's own menus are listed in this stub, whereas the DevExpress
    ''' GridStringId has many more members. GetLocalizedString returns the enum name for any id it
    ''' does not list.
    ''' </summary>
    Public Enum GridStringId
        MenuColumnSortAscending = 30
        MenuColumnSortDescending = 31
        MenuColumnClearSorting = 32
        MenuColumnGroup = 33
        MenuColumnUnGroup = 34
        MenuColumnBestFit = 35
        MenuColumnRemoveColumn = 36
        MenuColumnClearFilter = 37
        MenuColumnFindFilterShow = 38
        MenuColumnColumnCustomization = 39
        MenuGroupPanelFullExpand = 40
        MenuGroupPanelFullCollapse = 41
        MenuColumnAutoFilterRowShow = 42
        MenuColumnAutoFilterRowHide = 43
        MenuFooterShow = 44
        MenuFooterHide = 45
        MenuColumnGroupBox = 46
        MenuColumnGroupBoxHide = 47
        MenuFooterSum = 48
        MenuFooterMin = 49
        MenuFooterMax = 50
        MenuFooterCount = 51
        MenuFooterAverage = 52
        MenuFooterNone = 53
    End Enum

    Public Class GridLocalizer
        Private Shared fActive As New GridLocalizer

        Public Shared Property Active As GridLocalizer
            Get
                Return fActive
            End Get
            Set(value As GridLocalizer)
                fActive = If(value, New GridLocalizer)
            End Set
        End Property

        Public Overridable Function GetLocalizedString(id As GridStringId) As String
            Select Case id
                Case GridStringId.MenuColumnSortAscending : Return "Sort Ascending"
                Case GridStringId.MenuColumnSortDescending : Return "Sort Descending"
                Case GridStringId.MenuColumnClearSorting : Return "Clear Sorting"
                Case GridStringId.MenuColumnGroup : Return "Group By This Column"
                Case GridStringId.MenuColumnUnGroup : Return "UnGroup"
                Case GridStringId.MenuColumnBestFit : Return "Best Fit"
                Case GridStringId.MenuColumnRemoveColumn : Return "Hide This Column"
                Case GridStringId.MenuColumnClearFilter : Return "Clear Filter"
                Case GridStringId.MenuColumnFindFilterShow : Return "Show Find Panel"
                Case GridStringId.MenuColumnColumnCustomization : Return "Column Chooser"
                Case GridStringId.MenuGroupPanelFullExpand : Return "Full Expand"
                Case GridStringId.MenuGroupPanelFullCollapse : Return "Full Collapse"
                Case GridStringId.MenuColumnAutoFilterRowShow : Return "Show Auto Filter Row"
                Case GridStringId.MenuColumnAutoFilterRowHide : Return "Hide Auto Filter Row"
                Case GridStringId.MenuFooterShow : Return "Show Footer"
                Case GridStringId.MenuFooterHide : Return "Hide Footer"
                Case GridStringId.MenuColumnGroupBox : Return "Show Group By Box"
                Case GridStringId.MenuColumnGroupBoxHide : Return "Hide Group By Box"
                Case GridStringId.MenuFooterSum : Return "Sum"
                Case GridStringId.MenuFooterMin : Return "Min"
                Case GridStringId.MenuFooterMax : Return "Max"
                Case GridStringId.MenuFooterCount : Return "Count"
                Case GridStringId.MenuFooterAverage : Return "Average"
                Case GridStringId.MenuFooterNone : Return "None"
            End Select
            Return id.ToString()
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Drawing

    ''' <summary>The state of a master row's expand button, for drawing it.</summary>
    Public Class DetailButtonObjectInfoArgs
        Inherits DevExpress.Utils.Drawing.ObjectInfoArgs
        Public Sub New(bounds As Rectangle, expanded As Boolean, enabled As Boolean)
            Me.Bounds = bounds
            Me.Expanded = expanded
            Me.Enabled = enabled
        End Sub
        Public ReadOnly Property Expanded As Boolean
        Public ReadOnly Property Enabled As Boolean
    End Class

End Namespace
