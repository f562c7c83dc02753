Namespace Actions
    ''' <summary>Shows one item of the record once the form has opened (e.g. a mobile of a sale); Data is the item's id.</summary>
    Public Class ActionView
        Inherits BaseAction

        Public Enum ItemTypeEnum
            Mobiles
        End Enum

        Public Sub New(itemType As ItemTypeEnum, id As Integer)
            Me.ItemType = itemType
            Me.Data = id
        End Sub

        Public ReadOnly Property ItemType As ItemTypeEnum
    End Class
End Namespace
