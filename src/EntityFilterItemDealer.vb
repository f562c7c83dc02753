''' <summary>A dealer in the filter tree; its users are its children.</summary>
Public Class EntityFilterItemDealer : Inherits EntityFilterItem

    Public Property Inactive As Boolean

    Public Overrides Function GetFilterItemType() As FilterItemTypes
        Return FilterItemTypes.Dealer
    End Function
End Class
