''' <summary>
''' Filter entry whose type is always DealerType; it adds nothing else to the base item.
''' </summary>
Public Class EntityFilterItemDealerType : Inherits EntityFilterItem

    Public Sub New()
    End Sub

    Public Overrides Function GetFilterItemType() As FilterItemTypes
        Return FilterItemTypes.DealerType
    End Function

End Class
