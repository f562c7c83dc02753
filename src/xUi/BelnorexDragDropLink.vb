' Drag-and-drop linking rules. A controller keeps a shared list of action objects, and each action
' lists the data types that may be dragged and the types that may be dropped onto. A drag or drop
' is allowed when any registered action accepts it, and a finished drop is passed to every action
' in turn. The vendor commission invoice item action is a lazily created single instance that
' joins the controller's list only when Register is called. The event args carry the dragged item,
' the target item and an optional handler.
Imports Belnorex.Data.Objects

Namespace xUi

    ''' <summary>
    ''' Accepts VendorService, VendorServiceCommission or Sale items with a positive ID as drag
    ''' sources, and VendorServiceCommission or VendorService items with a positive ID as drop
    ''' targets.
    ''' </summary>
    Public Class BelnorexDragDropLinkActionVendorCommissionInvoiceItem
        Implements IBelnorexDragDropLinkAction

        Public Shared fInstance As BelnorexDragDropLinkActionVendorCommissionInvoiceItem
        Private fDragFromType As List(Of Type)
        Private fDragToTypes As List(Of Type)

        ''' <summary>
        ''' Nothing checks for duplicates, so calling this twice puts the same instance in the list
        ''' twice, and each drop then reaches it twice.
        ''' </summary>
        Public Shared Sub Register()
            BelnorexDragDropLinkController.Actions.Add(Instance)
        End Sub

        Public Function IsDragAllowed(arg As BelnorexDragDropLinkEventArgs) As Boolean Implements IBelnorexDragDropLinkAction.IsDragAllowed
            Dim result As Boolean
            ' A listed type alone is not enough: an item whose ID is 0 or negative is rejected.
            If AllowedDragFromTypes.Contains(arg.ItemDragged.DataType) AndAlso arg.ItemDragged.ID > 0 Then
                result = True
            Else
                result = False
            End If
            Return result
        End Function

        Public Function IsDropAllowed(arg As BelnorexDragDropLinkEventArgs) As Boolean Implements IBelnorexDragDropLinkAction.IsDropAllowed
            Dim result As Boolean
            ' The drag rule is checked again here, so a Sale dropped onto a VendorService passes,
            ' but a VendorService dropped onto a Sale fails because Sale is not a listed target.
            If IsDragAllowed(arg) AndAlso AllowedDragToTypes.Contains(arg.ItemDroppedOnto.DataType) AndAlso arg.ItemDroppedOnto.ID > 0 Then
                result = True
            Else
                result = False
            End If
            Return result
        End Function

        ''' <summary>
        ''' The controller discards the value returned here.
        ''' </summary>
        Public Function ProcessLinkDrop(arg As BelnorexDragDropLinkEventArgs) As Boolean Implements IBelnorexDragDropLinkAction.ProcessLinkDrop
            Return False
        End Function

        Private Sub ProcessInvoiceItemToObject(arg As BelnorexDragDropLinkEventArgs)
        End Sub

        Public ReadOnly Property AllowedDragFromTypes As IEnumerable(Of Type) Implements IBelnorexDragDropLinkAction.AllowedDragFromTypes
            Get
                ' The list is built on first read and cached, so every later read returns the same
                ' list object.
                If fDragFromType Is Nothing Then
                    fDragFromType = New List(Of Type)()
                    fDragFromType.AddRange(New Type() {GetType(VendorService), GetType(VendorServiceCommission), GetType(Sale)})
                End If
                Return fDragFromType
            End Get
        End Property

        Public ReadOnly Property AllowedDragToTypes As IEnumerable(Of Type) Implements IBelnorexDragDropLinkAction.AllowedDragToTypes
            Get
                If fDragToTypes Is Nothing Then
                    fDragToTypes = New List(Of Type)()
                    fDragToTypes.AddRange(New Type() {GetType(VendorServiceCommission), GetType(VendorService)})
                End If
                Return fDragToTypes
            End Get
        End Property

        Public Shared ReadOnly Property Instance As BelnorexDragDropLinkActionVendorCommissionInvoiceItem
            Get
                ' Created on first access and reused afterwards. Register and any other caller
                ' share this one object.
                If fInstance Is Nothing Then
                    fInstance = New BelnorexDragDropLinkActionVendorCommissionInvoiceItem()
                End If
                Return fInstance
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Static dispatcher that forwards drag, drop and link requests to every registered action.
    ''' </summary>
    Public Class BelnorexDragDropLinkController

        Private Shared fActions As List(Of IBelnorexDragDropLinkAction)

        Public Shared Function IsDragAllowed(arg As BelnorexDragDropLinkEventArgs) As Boolean
            ' Any stops at the first action that returns True. With no actions registered, no drag
            ' is ever allowed.
            Return Actions.Any(Function(action) action.IsDragAllowed(arg))
        End Function

        Public Shared Function IsDropAllowed(arg As BelnorexDragDropLinkEventArgs) As Boolean
            Return Actions.Any(Function(action) action.IsDropAllowed(arg))
        End Function

        Public Shared Sub ProcessLinkDrop(arg As BelnorexDragDropLinkEventArgs)
            ' Actions are called in the order they were added, whatever each one returns.
            For Each action As IBelnorexDragDropLinkAction In Actions
                action.ProcessLinkDrop(arg)
            Next
        End Sub

        ''' <summary>
        ''' Returns the list itself rather than a copy, which is how Register adds to it.
        ''' </summary>
        Public Shared ReadOnly Property Actions As List(Of IBelnorexDragDropLinkAction)
            Get
                If fActions Is Nothing Then
                    fActions = New List(Of IBelnorexDragDropLinkAction)()
                End If
                Return fActions
            End Get
        End Property

    End Class

    Public Class BelnorexDragDropLinkEventArgs

        Private fHandler As IBelnorexDragDropLinkHelper
        Private fItemDragged As BelnorexDragDropLinkInfo
        Private fItemDroppedOnto As BelnorexDragDropLinkInfo

        ''' <summary>
        ''' Leaves Handler as Nothing; use the three-argument constructor when a handler is needed.
        ''' </summary>
        Public Sub New(itemDragged As BelnorexDragDropLinkInfo, itemDroppedOnto As BelnorexDragDropLinkInfo)
            Me.ItemDragged = itemDragged
            Me.ItemDroppedOnto = itemDroppedOnto
        End Sub

        Public Sub New(handler As IBelnorexDragDropLinkHelper, itemDragged As BelnorexDragDropLinkInfo, itemDroppedOnto As BelnorexDragDropLinkInfo)
            Me.Handler = handler
            Me.ItemDragged = itemDragged
            Me.ItemDroppedOnto = itemDroppedOnto
        End Sub

        Public Property Handler As IBelnorexDragDropLinkHelper
            Get
                Return fHandler
            End Get
            Set(value As IBelnorexDragDropLinkHelper)
                fHandler = value
            End Set
        End Property

        Public Property ItemDragged As BelnorexDragDropLinkInfo
            Get
                Return fItemDragged
            End Get
            Set(value As BelnorexDragDropLinkInfo)
                fItemDragged = value
            End Set
        End Property

        Public Property ItemDroppedOnto As BelnorexDragDropLinkInfo
            Get
                Return fItemDroppedOnto
            End Get
            Set(value As BelnorexDragDropLinkInfo)
                fItemDroppedOnto = value
            End Set
        End Property

    End Class

End Namespace
