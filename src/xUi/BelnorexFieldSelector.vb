' A DevExpress tree-list control that shows the members of a chosen type as a checkable tree and
' reports the user's choice through events. Setting DataType builds a BelnorexFieldItem tree and
' binds it to TreeList1. Assigning a different type later disposes that tree and rebuilds it. The
' confirm button collects the records of checked nodes into FieldSelectedEventArgs, and the cancel
' button raises SelectionCancelled. When AllowMultipleFields is False, checking a node clears its
' checked siblings through DefaultCheckNodeOperation.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.Data.Browsing.Design
Imports Belnorex.Extensions

Namespace xUi
Public Class BelnorexFieldSelector
    Inherits BaseControl

    Public Event SelectionCancelled(sender As Object, e As EventArgs)
    Public Event SelectionCompleted(sender As Object, e As FieldSelectedEventArgs)

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Multiple selection is on unless a caller switches it off.
        AllowMultipleFields = True

    End Sub

    ''' <summary>
    ''' Does nothing until DataType is set. After the first build it rebuilds only when Reset is
    ''' True, so repeated calls keep the existing tree and its check states.
    ''' </summary>
    Sub RefreshFields(Optional ByVal Reset As Boolean = False)
        If DataType Is Nothing Then Exit Sub
        With Me
            If fFields Is Nothing OrElse Reset Then
                IsRefreshing = True
                Me.ShowBusyOverlay(True)
                If Reset Then
                    ' The tree is unbound before the old root item is disposed, so the control
                    ' never holds a disposed data source.
                    TreeList1.DataSource = Nothing
                    fFields.Dispose()
                    fFields = Nothing
                End If
                fFields = New BelnorexFieldItem(DataType)
                TreeList1.DataSource = fFields
                ' The name column's filter matches on substrings rather than on prefixes.
                colName.OptionsFilter.AutoFilterCondition = DevExpress.XtraTreeList.Columns.AutoFilterCondition.Contains
                IsRefreshing = False

                Me.HideBusyOverlay()
            End If
        End With
    End Sub

    Private Sub BelnorexFieldSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The SVG collection serves as the tree's state images. GetStateImage picks each node's
        ' index from its own record.
        ImageList = ColumnImageProvider.Instance.CreateSvgImageCollection()
        TreeList1.StateImageList = ImageList
    End Sub

    Dim fFields As BelnorexFieldItem
    Dim fAllowMultipleFields As Boolean
    Dim fDataType As Type
    Dim ImageList As DevExpress.Utils.SvgImageCollection
    Dim imgProvider As ColumnImageProvider
    ''' <summary>
    ''' This guards the sibling-clearing pass in AfterCheckNode from running again while it is still
    ''' unchecking nodes.
    ''' </summary>
    Dim lockEvent As Boolean = False
    Dim IsRefreshing As Boolean

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        RaiseEvent SelectionCancelled(Me, New EventArgs)
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click

        Dim Nodes = TreeList1.GetAllCheckedNodes
        ' When nothing is checked, the user is warned and no event is raised.
        If Nodes.Count = 0 Then
            XtraMessageBox.Show("No fields selected, please tick which fields you wish to select", "No Fields")
            Exit Sub
        End If

        Dim lst As New List(Of BelnorexFieldItem)

        For Each nod In Nodes
            lst.Add(TreeList1.GetDataRecordByNode(nod))
        Next

        RaiseEvent SelectionCompleted(Me, New FieldSelectedEventArgs(lst))

    End Sub

    Private Sub TreeList1_CustomDrawNodeCheckBox(sender As Object, e As DevExpress.XtraTreeList.CustomDrawNodeCheckBoxEventArgs) Handles TreeList1.CustomDrawNodeCheckBox
        ' Handling the draw event suppresses the checkbox on nodes that have children, so only
        ' leaf nodes show a box.
        If e.Node.HasChildren Then
            e.Handled = True
        End If
    End Sub

    Private Sub TreeList1_GetStateImage(sender As Object, e As DevExpress.XtraTreeList.GetStateImageEventArgs) Handles TreeList1.GetStateImage
        Dim item As Object = TreeList1.GetDataRecordByNode(e.Node)
        If item IsNot Nothing Then
            e.NodeImageIndex = DirectCast(item, BelnorexFieldItem).StateImageIndex
        End If
    End Sub

    Private Sub TreeList1_BeforeCheckNode(sender As Object, e As DevExpress.XtraTreeList.CheckNodeEventArgs) Handles TreeList1.BeforeCheckNode

    End Sub

    Public Property AllowMultipleFields() As Boolean
        Get
            Return fAllowMultipleFields
        End Get
        Set(ByVal value As Boolean)
            fAllowMultipleFields = value
        End Set
    End Property

    Private Sub TreeList1_AfterCheckNode(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs) Handles TreeList1.AfterCheckNode
        ' Only single-selection mode reacts, and only to a node becoming checked. Unchecking never
        ' clears anything.
        If e.Node.Checked And Not AllowMultipleFields Then
            If Not lockEvent Then
                Try
                    lockEvent = True
                    Dim nodeIterator As DevExpress.XtraTreeList.Nodes.NodesIterator = TreeList1.NodesIterator
                    ' The pass covers only the checked node's siblings, which are the parent's
                    ' children or the root nodes. For example, if sibling B is checked and the
                    ' user checks A, B is cleared. Nodes in other branches keep their checks.
                    nodeIterator.DoLocalOperation(New DefaultCheckNodeOperation(e.Node), If(e.Node.ParentNode Is Nothing, e.Node.TreeList.Nodes, e.Node.ParentNode.Nodes))
                Finally
                    lockEvent = False
                End Try
            End If
        End If
    End Sub

    Public Property DataType() As Type
        Get
            Return fDataType
        End Get
        Set(ByVal value As Type)
            ' A rebuild is requested only when fields already exist and a different Type object is
            ' assigned. The first assignment builds without a reset, and assigning the same type
            ' leaves the tree untouched.
            Dim typeChanged As Boolean = fFields IsNot Nothing AndAlso value IsNot fDataType
            fDataType = value
            ' Assigning a different type after the first build rebuilds the fields for that type.
            RefreshFields(typeChanged)
        End Set
    End Property

End Class

Public Class FieldSelectedEventArgs
    Sub New(ByVal fields As List(Of BelnorexFieldItem))
        fFields = fields
    End Sub
    ''' <summary>
    ''' The list is created lazily when the constructor received Nothing, so Fields never returns
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property Fields As List(Of BelnorexFieldItem)
        Get
            If fFields Is Nothing Then
                fFields = New List(Of BelnorexFieldItem)
            End If
            Return fFields
        End Get
    End Property
    Private fFields As List(Of BelnorexFieldItem)
End Class

Public Class DefaultCheckNodeOperation
    Inherits DevExpress.XtraTreeList.Nodes.Operations.TreeListOperation
    Public Sub New(node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Me._node = node
    End Sub
    Public Overrides Sub Execute(node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        ' Every visited node except the one just checked is cleared.
        If node IsNot Me._node AndAlso node.Checked Then
            node.Checked = False
        End If
    End Sub

    Public Overrides Function NeedsVisitChildren(node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Boolean
        ' Returning False keeps the operation to the given node list and leaves the siblings'
        ' descendants unchanged.
        Return False
    End Function
    Private _node As DevExpress.XtraTreeList.Nodes.TreeListNode
End Class
End Namespace
