' Base class for the entries of a filter tree. Each item carries an ID, title, type, reminder
' count, its own child collection and the collection it belongs to (Parent). A change to Reminders
' passes the difference to the parent collection, so totals roll upward. The item then asks its
' parent collection to reset its entry so bound views redraw it. Property changes raise
' PropertyChanged, and Type comes from the subclass's GetFilterItemType.
Imports System.ComponentModel

Public MustInherit Class EntityFilterItem : Implements INotifyPropertyChanged
    Friend fChildren As EntityFilterItems
    Friend fID As Integer
    Friend fParent As EntityFilterItems
    Private fReminders As Integer
    Friend fTitle As String
    Friend fType As FilterItemTypes
    Public Sub New()
        ' This overridable call runs before any subclass constructor body, so overrides must not
        ' depend on subclass state; the overrides shown return constants.
        Me.fType = Me.GetFilterItemType
        Me.fParent = Nothing
        ' The child collection is given this item as its owner.
        Me.fChildren = New EntityFilterItems(Me)
        Me.fTitle = String.Empty
        Me.fID = 0
    End Sub

    ''' <summary>
    ''' Goes through the Reminders setter so that roll-up and notifications happen; for example, 3
    ''' plus 2 gives 5 and passes a difference of 2 to the parent.
    ''' </summary>
    Public Sub AddReminders(ByVal Reminders As Integer)
        Me.Reminders += Reminders
    End Sub

    Public MustOverride Function GetFilterItemType() As FilterItemTypes
    ''' <summary>
    ''' Locates this item in its parent collection with IndexOf and resets that entry; items with no
    ''' parent are skipped.
    ''' </summary>
    Friend Sub OnReminderCountChanged()
        If (Not Me.Parent Is Nothing) Then
            Dim index As Integer = Me.Parent.IndexOf(Me)
            Me.Parent.ResetItem(index)
        End If
    End Sub

    Protected Sub OnChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    <Browsable(False)>
    Public ReadOnly Property Children As EntityFilterItems
        Get
            Return Me.fChildren
        End Get
    End Property

    Public Property ID As Integer
        Get
            Return Me.fID
        End Get
        Set(ByVal value As Integer)
            If (Me.fID <> value) Then
                Me.fID = value
                Me.OnChanged("ID")
                Me.OnReminderCountChanged()
            End If
        End Set
    End Property

    <Browsable(False)>
    Public Property Parent As EntityFilterItems
        Get
            Return Me.fParent
        End Get
        Set(ByVal value As EntityFilterItems)
            ' Unlike ID, Reminders and Title, this setter has no equality check, so it always
            ' raises PropertyChanged.
            Me.fParent = value
            Me.OnChanged("Parent")
        End Set
    End Property

    Public Property Reminders As Integer
        Get
            Return Me.fReminders
        End Get
        Set(ByVal value As Integer)
            If (value = Me.fReminders) Then
                Return
            End If

            ' Going from 3 to 7 passes 4 to the parent, and going from 7 to 3 passes -4; an
            ' unchanged value returned early above, with no events.
            Dim difference As Integer = value - Me.fReminders
            Me.fReminders = value
            Me.OnChanged("Reminders")

            If (Not Me.Parent Is Nothing) Then
                Me.Parent.AddReminders(difference)
            End If

            Me.OnReminderCountChanged()
        End Set
    End Property

    Public Property Title As String
        Get
            Return Me.fTitle
        End Get
        Set(ByVal value As String)
            If Me.fTitle = value Then
                Return
            End If

            Me.fTitle = value
            Me.OnChanged("Title")
            Me.OnReminderCountChanged()
        End Set
    End Property

    Public Property Type As FilterItemTypes
        Get
            Return Me.fType
        End Get
        Set(ByVal value As FilterItemTypes)
            ' Type has no equality check and does not reset the entry in the parent collection.
            Me.fType = value
            Me.OnChanged("Type")
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
End Class
