Namespace Security
    ''' <summary>The standard access permissions on one kind of record: view, create, modify, delete.</summary>
    Public Class AccessSecurityGroup
        Inherits SecurityGroup

        ''' <summary>
        ''' Passes the group name Access and a description built from recordTitle, then adds the
        ''' four items, each with the same key and title. For recordTitle Sale, one item reads
        ''' "Create Sale records".
        ''' </summary>
        Public Sub New(codeKey As String, recordTitle As String)
            MyBase.New(codeKey, "Access", $"Access to {recordTitle} records")
            View = AddItem("View", "View", $"Open and list {recordTitle} records")
            Create = AddItem("Create", "Create", $"Create {recordTitle} records")
            Modify = AddItem("Modify", "Modify", $"Change {recordTitle} records")
            Delete = AddItem("Delete", "Delete", $"Delete {recordTitle} records")
        End Sub

        ''' <summary>
        ''' Each of these is set once in the constructor to the item AddItem returned.
        ''' </summary>
        Public ReadOnly Property View As SecurityItem
        Public ReadOnly Property Create As SecurityItem
        Public ReadOnly Property Modify As SecurityItem
        Public ReadOnly Property Delete As SecurityItem
    End Class
End Namespace
