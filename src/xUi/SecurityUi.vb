Imports DevExpress.XtraTreeList
Imports Belnorex.Security

Namespace xUi
    ''' <summary>
    ''' One row of the role editor's tree: a security item with the edited role's own value (Value,
    ''' -1 when the role leaves it undefined; setting it saves it) and the value in force for the
    ''' role and the roles it inherits (ActiveValue; a date for date items).
    ''' </summary>
    Public Class SecurityUi
        Implements TreeList.IVirtualTreeListData

        ''' <summary>
        ''' Stays Nothing until Children is first read; the child rows are then built once and
        ''' reused, so a branch's rows are only created when the tree asks for them.
        ''' </summary>
        Private fChildren As List(Of SecurityUi)
        ''' <summary>
        ''' Nothing means the value has not been read yet. The Value setter refreshes this field and
        ''' empties fActive, so the next ActiveIntValue read asks SecuritySystem again.
        ''' </summary>
        Private fValue As Integer?
        Private fActive As Integer?

        Public Sub New(parent As SecurityUi, item As SecurityItem, roleId As Integer, roleIds As List(Of Integer))
            Me.Parent = parent
            Me.Item = item
            Me.RoleId = roleId
            ' Without a list of roles, the value in force is worked out from the edited role
            ' alone, so RoleIds becomes {roleId}.
            Me.RoleIds = If(roleIds, New List(Of Integer) From {roleId})
        End Sub

        Public ReadOnly Property Parent As SecurityUi
        Public ReadOnly Property Item As SecurityItem
        Public ReadOnly Property RoleId As Integer
        Public ReadOnly Property RoleIds As List(Of Integer)

        Public ReadOnly Property Title As String
            Get
                Return Item.Title
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return Item.Description
            End Get
        End Property

        Public ReadOnly Property IsGroup As Boolean
            Get
                Return Item.IsGroup
            End Get
        End Property

        ''' <summary>Sorts groups before items.</summary>
        Public ReadOnly Property Group As Integer
            Get
                ' Sorting this column ascending puts the 0s (groups) above the 1s (items).
                Return If(IsGroup, 0, 1)
            End Get
        End Property

        Public ReadOnly Property Children As List(Of SecurityUi)
            Get
                If fChildren Is Nothing Then
                    ' Each child gets the same RoleId and RoleIds, so the whole tree edits one
                    ' role. An item gives an empty list rather than Nothing, so the tree shows it
                    ' as a leaf.
                    fChildren = If(IsGroup, DirectCast(Item, SecurityGroup).Items.Select(Function(i) New SecurityUi(Me, i, RoleId, RoleIds)).ToList, New List(Of SecurityUi))
                End If
                Return fChildren
            End Get
        End Property

        Public Property Value As Object
            Get
                ' Only the edited role is passed here, unlike ActiveIntValue, which passes
                ' RoleIds, so inherited values never show in this column.
                If fValue Is Nothing Then fValue = SecuritySystem.GetPermissionValue(Item.CodeKey, {RoleId}).Value
                Return fValue.Value
            End Get
            Set(value As Object)
                ' A cleared cell (Nothing) is stored as -1, the undefined mark. For example,
                ' clearing a cell that held 1 saves -1, and HasValue then turns False.
                Dim v = If(value Is Nothing, -1, CInt(value))
                SecuritySystem.SetRoleValue(RoleId, Item.CodeKey, v)
                fValue = v
                ' The role's own value feeds the value in force, so the cached one is dropped and
                ' read again.
                fActive = Nothing
            End Set
        End Property

        Public ReadOnly Property HasValue As Boolean
            Get
                ' Any value below 0 counts as undefined, while 0 is a defined value.
                Return CInt(Value) > -1
            End Get
        End Property

        Public ReadOnly Property ActiveIntValue As Integer
            Get
                If fActive Is Nothing Then fActive = SecuritySystem.GetPermissionValue(Item.CodeKey, RoleIds).Value
                Return fActive.Value
            End Get
        End Property

        Public ReadOnly Property ActiveValue As Object
            Get
                If TypeOf Item Is SecurityItemDateValue Then Return SecurityItemDateValue.ToDate(ActiveIntValue)
                Return ActiveIntValue
            End Get
        End Property

        Private Sub VirtualTreeGetCellValue(info As VirtualTreeGetCellValueInfo) Implements TreeList.IVirtualTreeListData.VirtualTreeGetCellValue
            ' On group rows, only Title, Group and Description get a value; returning here leaves
            ' every other cell of a group row empty.
            If IsGroup AndAlso info.Column.FieldName <> NameOf(Title) AndAlso info.Column.FieldName <> NameOf(Group) AndAlso info.Column.FieldName <> NameOf(Description) Then Return
            ' The column's FieldName is matched to a public property by reflection. A FieldName of
            ' "ActiveValue" yields a date or an integer, and a name with no matching property
            ' leaves the cell empty.
            Dim p = GetType(SecurityUi).GetProperty(info.Column.FieldName)
            If p IsNot Nothing Then info.CellData = p.GetValue(Me)
        End Sub

        Private Sub VirtualTreeGetChildNodes(info As VirtualTreeGetChildNodesInfo) Implements TreeList.IVirtualTreeListData.VirtualTreeGetChildNodes
            info.Children = Children
        End Sub

        Private Sub VirtualTreeSetCellValue(info As VirtualTreeSetCellValueInfo) Implements TreeList.IVirtualTreeListData.VirtualTreeSetCellValue
            ' Only edits to the Value column on item rows are saved; edits to groups or to any
            ' other column are ignored.
            If Not IsGroup AndAlso info.Column.FieldName = NameOf(Value) Then Value = info.NewCellData
        End Sub
    End Class
End Namespace
