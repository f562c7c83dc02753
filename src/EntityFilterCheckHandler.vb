' Keeps tri-state checkboxes consistent in a BelnorexEntityTreeList's tree: checking a node pushes
' the state to every descendant, recomputes each ancestor up to the root, then calls
' RaiseCheckItemsChanged once. The constructor subscribes to the control's BeforeCheckNode and
' AfterCheckNode events, and Dispose unsubscribes and drops the TreeList reference, after which
' the instance cannot be used. CheckItems restores a saved selection and SetValue changes one node
' in code, and both reuse the same cascade.
Imports pririVel.Data.Employee
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList

Public Class EntityFilterCheckHandler : Implements IDisposable

    Private disposedValue As Boolean ' To detect redundant calls

    Private TreeList As BelnorexEntityTreeList
    Public Sub New(TreeList As BelnorexEntityTreeList)
        Me.TreeList = TreeList
        AddHandler TreeList.TreeListControl.AfterCheckNode, AddressOf TreeListControl_AfterCheckNode
        AddHandler TreeList.TreeListControl.BeforeCheckNode, AddressOf TreeListControl_BeforeCheckNode
    End Sub

    ''' <summary>
    ''' Recurses through the whole subtree and returns without changes when SelectedIds is Nothing.
    ''' A node matches only on both Type and ID: with SelectedIds {5} and FilterType DealerType, a
    ''' DealerType item with ID 5 is checked, but a Supervisor item with ID 5 is not.
    ''' </summary>
    Public Sub CheckItems(SelectedIds As List(Of Integer), FilterType As FilterItemTypes, nodes As TreeListNodes)

        If SelectedIds Is Nothing Then Return
        TreeList.TreeListControl.SuspendLayout()
        For Each Node As TreeListNode In nodes
            ' Every node's data record is expected to be an EntityFilterItem.
            Dim item As EntityFilterItem = TreeList.TreeListControl.GetDataRecordByNode(Node)
            If item.Type = FilterType Then

                If SelectedIds.Contains(item.ID) Then
                    Node.Checked = True
                    ' AfterCheckNode is called directly so descendants and ancestors follow the
                    ' change made in code.
                    AfterCheckNode(Node)
                End If
            End If
            If Node.HasChildren Then
                Node.BelnorexAll()
                CheckItems(SelectedIds, FilterType, Node.Nodes)
                ' After its children are processed, a branch stays expanded only if it ended up
                ' Checked or Indeterminate.
                Node.Expanded = (Node.CheckState <> CheckState.Unchecked)
            End If
        Next
        TreeList.TreeListControl.ResumeLayout()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        RemoveHandler TreeList.TreeListControl.AfterCheckNode, AddressOf TreeListControl_AfterCheckNode
        RemoveHandler TreeList.TreeListControl.BeforeCheckNode, AddressOf TreeListControl_BeforeCheckNode
        TreeList = Nothing
    End Sub

    Public Sub SetValue(Node As TreeListNode, Value As Boolean)
        Node.Checked = Value
        AfterCheckNode(Node)
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True

    End Sub


#Region " Methods "
    ''' <summary>
    ''' Order matters: descendants are set first so that the ancestor recalculation, which reads
    ''' child states, sees the final values.
    ''' </summary>
    Private Sub AfterCheckNode(e As TreeListNode)
        Dim item As EntityFilterItem = TreeList.TreeListControl.GetDataRecordByNode(e)
        If e.HasChildren Then
            e.BelnorexAll()
            Me.ProcessAllNodes(e.Nodes, e.Checked)
            e.Expanded = e.Checked
        End If
        If e.ParentNode IsNot Nothing Then
            Me.CheckAllNodes(e.ParentNode)
        End If
        TreeList.RaiseCheckItemsChanged()
    End Sub

    ''' <summary>
    ''' All children Checked, or no children at all, gives Checked, and all Unchecked gives
    ''' Unchecked. Anything else gives Indeterminate: for example Checked plus Indeterminate clears
    ''' allChecked and noneChecked. The method then repeats on each parent up to the root.
    ''' </summary>
    Private Sub CheckAllNodes(ByVal rootNode As TreeListNode)
        Dim allChecked As Boolean = True
        Dim noneChecked As Boolean = True
        For Each n As TreeListNode In rootNode.Nodes
            If (n.Checked Or (n.CheckState = CheckState.Indeterminate)) Then
                noneChecked = False
                If n.CheckState = CheckState.Indeterminate Then allChecked = False
            Else
                allChecked = False
            End If
        Next

        If allChecked Then
            rootNode.CheckState = CheckState.Checked
        ElseIf noneChecked Then
            rootNode.CheckState = CheckState.Unchecked
        Else
            rootNode.CheckState = CheckState.Indeterminate
        End If


        If rootNode.ParentNode IsNot Nothing Then
            Me.CheckAllNodes(rootNode.ParentNode)
        End If
    End Sub
    ''' <summary>
    ''' Sets every descendant to the same value, expanding branches when checking and collapsing
    ''' them when unchecking; a Nothing collection is ignored.
    ''' </summary>
    Private Sub ProcessAllNodes(ByVal Nodes As TreeListNodes, ByVal CheckState As Boolean)
        If Nodes Is Nothing Then Return

        For Each n As TreeListNode In Nodes
            n.Checked = CheckState

            If n.HasChildren Then
                n.BelnorexAll()
                Me.ProcessAllNodes(n.Nodes, CheckState)
                n.Expanded = CheckState
            End If
        Next
    End Sub

#End Region

#Region " Events "
    Private Sub TreeListControl_AfterCheckNode(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs)
        AfterCheckNode(e.Node)
    End Sub


    ''' <summary>
    ''' A click that would move a node to Indeterminate checks it instead, so user clicks toggle
    ''' only between checked and unchecked.
    ''' </summary>
    Private Sub TreeListControl_BeforeCheckNode(sender As Object, e As CheckNodeEventArgs)
        If e.State = CheckState.Indeterminate Then
            e.State = CheckState.Checked
        End If
    End Sub
#End Region
End Class
