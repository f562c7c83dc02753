''' <summary>
''' Filter entry whose type is always Supervisor; it adds nothing else to the base item.
''' </summary>
Public Class EntityFilterItemSupervisor : Inherits EntityFilterItem

    Public Sub New()
    End Sub
    Public Overrides Function GetFilterItemType() As FilterItemTypes
        Return FilterItemTypes.Supervisor
    End Function

End Class
