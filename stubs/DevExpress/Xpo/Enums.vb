' Stand-in for DevExpress.Xpo enums, sorting types, event arguments and exceptions.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.DB

Namespace DevExpress.Xpo.DB

    Public Enum SortingDirection
        Ascending
        Descending
    End Enum

End Namespace

Namespace DevExpress.Xpo.DB.Exceptions

    ''' <summary>Raised when a record was changed by someone else since it was loaded.</summary>
    Public Class LockingException
        Inherits Exception

        Public Sub New()
            MyBase.New("The record was modified or deleted by another user.")
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Xpo

    Public Enum SortDirection
        None
        Ascending
        Descending
    End Enum

    Public Enum PersistentCriteriaEvaluationBehavior
        BeforeTransaction
        InTransaction
    End Enum

    Public Enum ObjectChangeReason
        PropertyChanged
        Reset
        BeginEdit
        EndEdit
        CancelEdit
    End Enum

    Public Enum XPCollectionChangedType
        BeforeAdd
        AfterAdd
        BeforeRemove
        AfterRemove
        SessionObjectsLoaded
    End Enum

    Public Class SortProperty
        Public Sub New()
        End Sub

        Public Sub New(propertyName As String, direction As SortingDirection)
            Me.New(CriteriaOperator.Parse(propertyName), direction)
        End Sub

        Public Sub New([property] As CriteriaOperator, direction As SortingDirection)
            Me.Property = [property]
            Me.Direction = direction
        End Sub

        Public Property [Property] As CriteriaOperator
        Public Property Direction As SortingDirection

        Public Property PropertyName As String
            Get
                Dim op = TryCast([Property], OperandProperty)
                Return If(op IsNot Nothing, op.PropertyName, CriteriaOperator.ToString([Property]))
            End Get
            Set(value As String)
                [Property] = CriteriaOperator.Parse(value)
            End Set
        End Property
    End Class

    Public Class SortingCollection
        Inherits System.Collections.ObjectModel.Collection(Of SortProperty)

        Public Sub New()
        End Sub

        Public Sub New(ParamArray sortProperties As SortProperty())
            AddRange(sortProperties)
        End Sub

        Public Sub AddRange(sortProperties As IEnumerable(Of SortProperty))
            For Each s In sortProperties
                Add(s)
            Next
        End Sub

        Public Event Changed As EventHandler

        Protected Overrides Sub InsertItem(index As Integer, item As SortProperty)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As SortProperty)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ObjectChangeEventArgs
        Inherits EventArgs

        Public Sub New(session As Session, obj As Object, reason As ObjectChangeReason, propertyName As String, oldValue As Object, newValue As Object)
            Me.Session = session
            Me.Object = obj
            Me.Reason = reason
            Me.PropertyName = propertyName
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public Sub New(reason As ObjectChangeReason)
            Me.Reason = reason
        End Sub

        Public ReadOnly Property Session As Session
        Public ReadOnly Property [Object] As Object
        Public ReadOnly Property Reason As ObjectChangeReason
        Public ReadOnly Property PropertyName As String
        Public ReadOnly Property OldValue As Object
        Public ReadOnly Property NewValue As Object
    End Class

    Public Delegate Sub ObjectChangeEventHandler(sender As Object, e As ObjectChangeEventArgs)

    Public Class SessionManipulationEventArgs
        Inherits EventArgs

        Public Sub New(session As Session)
            Me.Session = session
        End Sub

        Public ReadOnly Property Session As Session
    End Class

    Public Delegate Sub SessionManipulationEventHandler(sender As Object, e As SessionManipulationEventArgs)

    Public Class ObjectsManipulationEventArgs
        Inherits SessionManipulationEventArgs

        Public Sub New(session As Session, objects As ICollection)
            MyBase.New(session)
            Me.Objects = objects
        End Sub

        Public ReadOnly Property Objects As ICollection
    End Class

    Public Delegate Sub ObjectsManipulationEventHandler(sender As Object, e As ObjectsManipulationEventArgs)

    Public Class ObjectManipulationEventArgs
        Inherits SessionManipulationEventArgs

        Public Sub New(session As Session, obj As Object)
            MyBase.New(session)
            Me.Object = obj
        End Sub

        Public ReadOnly Property [Object] As Object
    End Class

    Public Delegate Sub ObjectManipulationEventHandler(sender As Object, e As ObjectManipulationEventArgs)

    Public Class XPCollectionChangedEventArgs
        Inherits EventArgs

        Public Sub New(collectionChangedType As XPCollectionChangedType, changedObject As Object, newIndex As Integer)
            Me.CollectionChangedType = collectionChangedType
            Me.ChangedObject = changedObject
            Me.NewIndex = newIndex
        End Sub

        Public ReadOnly Property CollectionChangedType As XPCollectionChangedType
        Public ReadOnly Property ChangedObject As Object
        Public ReadOnly Property NewIndex As Integer
    End Class

    Public Delegate Sub XPCollectionChangedEventHandler(sender As Object, e As XPCollectionChangedEventArgs)

    Public Interface ISessionProvider
        ReadOnly Property Session As Session
    End Interface

End Namespace
