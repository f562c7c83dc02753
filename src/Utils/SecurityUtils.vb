Imports Belnorex.Security

Namespace Utils
    Public Module SecurityUtils
        ''' <summary>Whether the signed-in user may do what the permission guards (super users may do all).</summary>
        Public Function Allowed(item As SecurityItem) As Boolean
            Return SecuritySystem.IsAllowed(item, Data.DataModule.CurrentUserId)
        End Function
    End Module
End Namespace
