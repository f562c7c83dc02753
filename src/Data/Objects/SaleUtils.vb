Namespace Data.Objects
    Public Module SaleUtils
        ''' <summary>
        ''' Rebuilds a service's vendor commissions, one per product it carries, at the product's
        ''' base commission times quantity and multiplier; each is split among the sale's dealers.
        ''' </summary>
        Public Sub RecalculateSaleVendorCommission(service As VendorService)
            ' Deletes every existing vendor commission first so a rerun does not add duplicates.
            ' It loops over a list snapshot so deletions do not disturb the live collection.
            For Each c In service.Commissions.ToList()
                c.Delete()
            Next
            ' Six fixed product slots in a fixed order. That order decides the order in which the
            ' new commissions are added.
            Dim products = {
                (VendorServiceCommission.ProductTypeEnum.Service, service.Product),
                (VendorServiceCommission.ProductTypeEnum.Aro, service.AroProduct),
                (VendorServiceCommission.ProductTypeEnum.Mro, service.MroProduct),
                (VendorServiceCommission.ProductTypeEnum.Device, service.DeviceProduct),
                (VendorServiceCommission.ProductTypeEnum.Bonus, service.BonusProduct),
                (VendorServiceCommission.ProductTypeEnum.Installation, service.InstallationProduct)}
            For Each p In products
                ' An empty slot gets no vendor commission and no dealer split.
                If p.Item2 Is Nothing Then Continue For
                ' The vendor amount is the base times quantity only, for example 30 × 2 = 60. The
                ' service's multiplier is applied later, on each dealer's SaleCommission.
                Dim c As New VendorServiceCommission(service.Session) With {.ProductType = p.Item1, .Product = p.Item2,
                    .Amount = p.Item2.TotalBaseSaleCommission * service.Quantity}
                service.Commissions.Add(c)
                ' Without a sale, the vendor commission is still kept, but no dealer commissions
                ' are made.
                If service.Sale Is Nothing Then Continue For
                ' Bonus and Installation slots map to their own kinds. Service, Aro, Mro and
                ' Device all become Standard.
                Dim type = If(p.Item1 = VendorServiceCommission.ProductTypeEnum.Bonus, SaleCommissionType.Bonus,
                              If(p.Item1 = VendorServiceCommission.ProductTypeEnum.Installation, SaleCommissionType.Installation, SaleCommissionType.Standard))
                ' Only assignments with a positive percent get a share. With base 30, percent 0.5,
                ' multiplier 1.2 and quantity 2, the row's Amount is 15 × 1.2 × 2 = 36.
                For Each a In service.Sale.DealerAssignments.Where(Function(x) x.AssignmentPercent > 0)
                    ' AddMonths keeps the date valid at month ends, so 31 January becomes the last
                    ' day of February.
                    Dim sc As New SaleCommission(service.Session) With {.SaleDealerAssignment = a, .Dealer = a.Dealer, .CommissionType = type,
                        .BaseSaleCommission = p.Item2.TotalBaseSaleCommission * a.AssignmentPercent, .Multiplier = service.SaleCommissionMultiplier,
                        .Quantity = service.Quantity, .DateExpected = service.GetBestSubmissionDate.AddMonths(1)}
                    ' The row joins both collections: this vendor commission's, and the
                    ' assignment's through the SaleDealerAssignment it was given.
                    c.SaleCommissions.Add(sc)
                Next
            Next
        End Sub
    End Module
End Namespace
