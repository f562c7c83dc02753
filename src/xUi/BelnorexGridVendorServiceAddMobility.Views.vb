Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace xUi
    Partial Class BelnorexGridVendorServiceAddMobility

        ''' <summary>A view on the panel's session of the products matching the criteria, with the columns its lookups show.</summary>
        Private Function ProductView(criteria As CriteriaOperator) As XPView
            Return New XPView(fSession.This, GetType(VendorServiceProduct), "ID;Title;Description;TotalBaseSaleCommission", criteria)
        End Function

    End Class
End Namespace
