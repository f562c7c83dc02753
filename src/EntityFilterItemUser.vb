''' <summary>A user in the filter tree.</summary>
Public Class EntityFilterItemUser : Inherits EntityFilterItem

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Inactive users get a "(!) " prefix in Title so they stand out in the tree; ID and Inactive
    ''' are copied from the user.
    ''' </summary>
    Public Sub New(user As UserInfo)
        ID = user.ID
        Title = If(user.Inactive, "(!) ", String.Empty) & user.Fullname
        Inactive = user.Inactive
    End Sub

    Public Property Inactive As Boolean

    Public Overrides Function GetFilterItemType() As FilterItemTypes
        Return FilterItemTypes.User
    End Function
End Class
