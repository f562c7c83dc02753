Imports Belnorex.ABR.ABRSearch

Namespace ABR
    ''' <summary>One business found by a register search; ExtendedInfo holds its full record once fetched.</summary>
    Public Class ABRSearchResult
        Public Property ABN As String
        Public Property Name As String
        Public Property Postcode As String
        Public Property State As String
        Public Property ExtendedInfo As New List(Of ResponseBusinessEntity)

        ''' <summary>Fetches the business's full record from the register, once.</summary>
        Public Sub GetExtendedInfo(abr As BelnorexABR)
            If ExtendedInfo.Count > 0 Then Return
            Dim e = abr.GetBusinessEntity(ABN)
            If e IsNot Nothing Then ExtendedInfo.Add(e)
        End Sub
    End Class
End Namespace
