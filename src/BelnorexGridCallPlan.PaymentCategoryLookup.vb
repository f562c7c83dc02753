Imports Belnorex.Data.Objects

Partial Class BelnorexGridCallPlan

    ''' <summary>Once loaded, the payments' category column lists the payment categories.</summary>
    Private Sub BelnorexGridCallPlan_Load(sender As Object, e As EventArgs)
        If DesignMode Then Return
        SetupLookupEdit(Of PaymentCategory)(rlePaymentCategory, Nothing, False, False)
    End Sub

End Class
