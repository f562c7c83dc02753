Namespace Core
    Public Module CoreModule

        ''' <summary>
        ''' True when two record ids are the same id: equal values, or equal text when one of them
        ''' came as a string or another numeric type (1, 1L and "1" match). Nothing matches nothing.
        ''' </summary>
        Public Function MatchId(id1 As Object, id2 As Object) As Boolean
            If id1 Is Nothing OrElse id2 Is Nothing Then Return id1 Is Nothing AndAlso id2 Is Nothing
            If id1.Equals(id2) Then Return True
            Return String.Equals(Convert.ToString(id1, Globalization.CultureInfo.InvariantCulture).Trim(), Convert.ToString(id2, Globalization.CultureInfo.InvariantCulture).Trim(), StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function GetVersionNumber(Of T)() As Version
            Return GetType(T).Assembly.GetName().Version
        End Function

        ''' <summary>The version as shown to users: major.minor.build.</summary>
        Public Function GetVersion(version As Version) As String
            Return If(version Is Nothing, "", version.ToString(3))
        End Function

        ''' <summary>Whether the signed-in user may do what the permission guards (super users may do all).</summary>
        Public Function Allowed(item As Security.SecurityItem) As Boolean
            Return Security.SecuritySystem.IsAllowed(item, Data.DataModule.CurrentUserId)
        End Function

    End Module
End Namespace
