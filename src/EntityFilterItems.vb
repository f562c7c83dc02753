Imports System.ComponentModel

''' <summary>
''' The entries under one entry of the filter tree (or at its top, with no owner); an entry added
''' takes this list as its Parent. Reminders is the total the entries have reported to the list.
''' </summary>
Public Class EntityFilterItems
    Inherits BindingList(Of EntityFilterItem)

    Public Sub New(owner As EntityFilterItem)
        Me.Owner = owner
    End Sub

    Public ReadOnly Property Owner As EntityFilterItem
    Public Property Reminders As Integer

    ''' <summary>Takes a count an entry reported; the owning entry shows the sum of its entries (and passes it up in turn).</summary>
    Public Sub AddReminders(count As Integer)
        Reminders += count
        If Owner IsNot Nothing Then Owner.Reminders = Me.Sum(Function(i) i.Reminders)
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As EntityFilterItem)
        MyBase.InsertItem(index, item)
        item.Parent = Me
    End Sub
End Class
