' Represents one tree-list node as a plain item with an ID, a ParentID, a title, a display name,
' an order and a disabled flag. The constructor sets all of them, and the tree-list item
' interfaces expose them.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports Belnorex.xUi
Imports DevExpress.XtraTreeList.Nodes

Namespace xUi
Public Class TreeStatusInfo
    Implements ITreeListItem, ITreeListItemDisplayName, ITreeListItemSupportsDisabled, ITreeListItemOrderable

    ''' <summary>
    ''' Arguments are stored exactly as given, with no check that ParentID matches an existing ID.
    ''' </summary>
    Public Sub New(ID As Integer, Title As String, DisplayName As String, Order As Integer, ParentID As Integer, IsDisabled As Boolean)
        Me.ID = ID
        Me.Title = Title
        Me.DisplayName = DisplayName
        Me.Order = Order
        Me.ParentID = ParentID
        Me.IsDisabled = IsDisabled
    End Sub

    Public Property DisplayName As String Implements ITreeListItemDisplayName.DisplayName
    Public Property ID As Integer Implements ITreeListItem.ID
    Public Property IsDisabled As Boolean Implements ITreeListItemSupportsDisabled.IsDisabled
    Public Property Order As Integer Implements ITreeListItemOrderable.Order
    Public Property ParentID As Integer Implements ITreeListItem.ParentID
    Public Property Title As String Implements ITreeListItem.Title
End Class
End Namespace
