Namespace xUi
    ''' <summary>An item of a tree list popup: its id, its parent's id (0 at the top) and its title.</summary>
    Public Interface ITreeListItem
        Property ID As Integer
        Property ParentID As Integer
        Property Title As String
    End Interface

    Public Interface ITreeListItemDisplayName
        Property DisplayName As String
    End Interface

    Public Interface ITreeListItemOrderable
        Property Order As Integer
    End Interface

    Public Interface ITreeListItemSupportsDisabled
        Property IsDisabled As Boolean
    End Interface
End Namespace
