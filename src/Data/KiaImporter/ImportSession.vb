' Wraps one BelnorexSession for an import run, loading fixed lookup records by primary key and
' creating empty collections for the records the import produces. The constructor fills every
' property below except TBSD, which stays Nothing until a caller sets it. Dispose releases the
' session and drops the collections, so none of these objects should be used afterwards.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace Data.KiaImporter

    Public Class ImportSession
        Implements IDisposable

        Private disposedValue As Boolean ' To detect redundant calls

        Public Sub New()
            ' The session is created before any lookup, because every GetObjectByKey call and
            ' collection below is bound to it.
            Session = CreateSession()
            Telstra = Session.GetObjectByKey(Of Supplier)(147)
            ' Records with keys 36 and 60 must exist, since their properties are set with no
            ' Nothing check; these edits change only the in-memory objects held by this session.
            SaleStatusArchived = Session.GetObjectByKey(Of SaleStatus)(36)
            SaleStatusArchived.IsSold = True
            SaleTypeImport = Session.GetObjectByKey(Of SaleCategory)(60)
            SaleTypeImport.Title = "z-Historic KIA Import"
            SaleDefaultBand = Session.GetObjectByKey(Of DealerBand)(1)
            ' When no band has key 1, a new unsaved band is created in the same session as a
            ' fallback.
            If SaleDefaultBand Is Nothing Then
                SaleDefaultBand = New DealerBand(Session)
                SaleDefaultBand.Title = "Imported Deal - No preset band"
            End If
            ' Passing False disables loading, so each collection starts empty and never queries
            ' the database, holding only what the import adds.
            NewServices = New XPCollection(Of VendorService)(Session, False)
            NewClients = New XPCollection(Of Entity)(Session, False)
            NewSales = New XPCollection(Of Sale)(Session, False)
            NewPaymentRuns = New XPCollection(Of DealerPaymentRun)(Session, False)
            NewRCTIs = New XPCollection(Of DealerRCTI)(Session, False)
            NewSupplierCommissionInvoice = New XPCollection(Of SupplierCommissionInvoice)(Session, False)
            NewVendorServiceProduct = New XPCollection(Of VendorServiceProduct)(Session, False)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        Protected Overridable Sub Dispose(disposing As Boolean)
            ' This guard makes a second Dispose call do nothing; the flag is set even when
            ' disposing is False.
            If Not Me.disposedValue Then
                If disposing Then
                    Session.Dispose()
                    NewServices = Nothing
                    NewClients = Nothing
                    NewSales = Nothing
                    NewPaymentRuns = Nothing
                    NewRCTIs = Nothing
                    NewSupplierCommissionInvoice = Nothing
                    NewVendorServiceProduct = Nothing

                    GC.Collect()
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Property NewClients As XPCollection(Of Entity)

        Public Property NewPaymentRuns As XPCollection(Of DealerPaymentRun)

        Public Property NewRCTIs As XPCollection(Of DealerRCTI)

        Public Property NewSales As XPCollection(Of Sale)

        Public Property NewServices As XPCollection(Of VendorService)

        Public Property NewSupplierCommissionInvoice As XPCollection(Of SupplierCommissionInvoice)

        Public Property NewVendorServiceProduct As XPCollection(Of VendorServiceProduct)

        Public Property SaleDefaultBand As DealerBand

        Public Property SaleStatusArchived As SaleStatus

        Public Property SaleTypeImport As SaleCategory

        Public Property Session As BelnorexSession

        Public Property TBSD As Dealer

        Public Property Telstra As Supplier

    End Class

End Namespace
