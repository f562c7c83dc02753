''' <summary>
''' Filter entry whose type is always DealerManager; it adds nothing else to the base item.
''' </summary>
Public Class EntityFilterItemDealerManager : Inherits EntityFilterItem

    Public Sub New()
    End Sub
    Public Overrides Function GetFilterItemType() As FilterItemTypes
        Return FilterItemTypes.DealerManager
    End Function

End Class
