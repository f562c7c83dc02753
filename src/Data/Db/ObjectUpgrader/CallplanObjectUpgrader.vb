Imports Belnorex.Data.Objects

Namespace Data.Db.ObjectUpgrader
    ''' <summary>Brings a call plan recorded the old way up to date from its product.</summary>
    Public Class CallplanObjectUpgrader
        ''' <summary>True when the plan was changed; an upgraded plan or one without a product is left.</summary>
        Public Function Upgrade(plan As CallPlan) As Boolean
            If plan Is Nothing OrElse plan.IsMigrated OrElse plan.Product Is Nothing Then Return False
            With plan
                .ProductDescription = .Product.Description
                If .Period = 0 Then .Period = .Product.PlanPeriod
                If .RepGrossProfit = 0 Then .RepGrossProfit = .Product.RepGrossProfit
                If .TotalRevenue = 0 Then .TotalRevenue = .Product.TotalRevenue
                .IsMigrated = True
            End With
            Return True
        End Function
    End Class
End Namespace
