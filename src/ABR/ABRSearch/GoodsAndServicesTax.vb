Namespace ABR.ABRSearch
    ''' <summary>A GST registration; effectiveTo is empty (Date.MinValue) while it lasts.</summary>
    Public Class GoodsAndServicesTax
        Public Property effectiveFrom As Date
        Public Property effectiveTo As Date
    End Class
End Namespace
