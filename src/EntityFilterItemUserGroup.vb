''' <summary>
''' Filter entry of type UserGroup whose shadowed ID reads and writes the base integer ID as
''' UserGroupEnum (Office 0, Sales 1, Technician 2); access through an EntityFilterItem reference
''' still sees the integer.
''' </summary>
Public Class EntityFilterItemUserGroup : Inherits EntityFilterItem

    Public Enum UserGroupEnum
        Office = 0
        Sales = 1
        Technician = 2
    End Enum
    Public Sub New()
    End Sub

    Public Overrides Function GetFilterItemType() As FilterItemTypes
        Return FilterItemTypes.UserGroup
    End Function
    Public Shadows Property ID As UserGroupEnum
        Get
            Return CType(MyBase.ID, UserGroupEnum)
        End Get
        Set(value As UserGroupEnum)
            MyBase.ID = value
        End Set
    End Property
End Class
