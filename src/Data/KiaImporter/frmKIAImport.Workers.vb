Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects

Namespace Data.KiaImporter
    Partial Class frmKIAImport
        ''' <summary>
        ''' Batches run on their own threads, so this lock lets one thread at a time look up or
        ''' create the shared ClientDefault.
        ''' </summary>
        Private ReadOnly ClientDefaultLock As New Object

        ''' <summary>Imports one batch of Telstra's grouped payments: each sale (found or created as a historic KIA sale) and
        ''' Telstra's commission invoice for each posting date. Runs on its own thread in its own ImportSession.</summary>
        Private Function ProcessTelstraPaymentData(rows As tbsdcoreDataSet.TelstraDataGroupedRow(), batchIndex As Integer) As Boolean
            ' Log numbers are one-based, so batch index 0 shows as "Telstra Payments 1".
            Dim log As New ImportLog(batchIndex + 1, $"Telstra Payments {batchIndex + 1}", False, MainLog)
            AddLog(log)
            Try
                Using imp As New ImportSession()
                    ' One commission invoice per posting day, keyed by date only, so rows posted
                    ' at 09:00 and 15:00 on one day share an invoice. The dictionary lives per
                    ' batch, so other batches may add their own invoice for the same day.
                    Dim invoices As New Dictionary(Of Date, SupplierCommissionInvoice)
                    log.AddMessage($"Importing {rows.Length} rows", True)
                    For i = 0 To rows.Length - 1
                        ' Checked before every row. A cancel returns before CommitChanges is
                        ' reached, so this batch's new records are not committed.
                        If CancelRequested Then log.AddMessage("Cancelled", True) : Return False
                        Dim row = rows(i)
                        Dim sale = GetImportSale(imp, row.BMSSF, row.PostingDate, log)
                        ' Rows whose sale cannot be resolved, or that have no posting date, add no
                        ' invoice.
                        If sale IsNot Nothing AndAlso row.PostingDate.HasValue AndAlso Not invoices.ContainsKey(row.PostingDate.Value.Date) Then
                            Dim inv As New SupplierCommissionInvoice(imp.Session) With {.Supplier = imp.Telstra}
                            imp.NewSupplierCommissionInvoice.Add(inv)
                            invoices.Add(row.PostingDate.Value.Date, inv)
                        End If
                        ' The 64-bit multiply avoids overflow on large batches. For example, i = 2
                        ' of 8 rows gives 3 * 100 \ 8 = 37. An empty batch never enters the loop,
                        ' so there is no division by zero.
                        log.Progress = CInt((i + 1) * 100L \ rows.Length)
                    Next
                    ' New sales and invoices of the whole batch are committed together, once, at
                    ' the end.
                    imp.Session.CommitChanges()
                    log.Progress = 100
                    log.AddMessage($"Done: {imp.NewSales.Count} new sales, {imp.NewSupplierCommissionInvoice.Count} commission invoices", True)
                End Using
                Return True
            Catch ex As Exception
                log.AddMessage($"Failed: {ex.Message}", True)
                Return False
            End Try
        End Function

        ''' <summary>Imports one batch of dealer payments: each sale (found or created) and, per paid date, the dealer
        ''' payment run with one RCTI for each dealer paid in it.</summary>
        Private Function ProcessDealerPaymentData(rows As tbsdcoreDataSet.TelstraDataRow(), batchIndex As Integer) As Boolean
            Dim log As New ImportLog(batchIndex + 1, $"Dealer Payments {batchIndex + 1}", False, MainLog)
            AddLog(log)
            Try
                Using imp As New ImportSession()
                    ' Payment runs are cached per paid day within the batch. The store is searched
                    ' first, so an existing run for that day is reused rather than duplicated.
                    Dim runs As New Dictionary(Of Date, DealerPaymentRun)
                    ' Keys of paid day (yyyyMMdd) plus dealer ID, so each dealer gets at most one
                    ' RCTI per paid day in this batch. HashSet.Add returns False for a repeat.
                    Dim rctis As New HashSet(Of String)
                    log.AddMessage($"Importing {rows.Length} rows", True)
                    For i = 0 To rows.Length - 1
                        If CancelRequested Then log.AddMessage("Cancelled", True) : Return False
                        Dim row = rows(i)
                        Dim sale = GetImportSale(imp, row.BMSSF, row.PostingDate, log)
                        If sale IsNot Nothing AndAlso row.PaidDate.HasValue Then
                            Dim paid = row.PaidDate.Value.Date
                            Dim run As DealerPaymentRun = Nothing
                            If Not runs.TryGetValue(paid, run) Then
                                run = imp.Session.FindObject(Of DealerPaymentRun)(CriteriaOperator.Parse("RunDate = ?", paid))
                                If run Is Nothing Then
                                    run = New DealerPaymentRun(imp.Session) With {.RunDate = paid}
                                    imp.NewPaymentRuns.Add(run)
                                End If
                                runs.Add(paid, run)
                            End If
                            ' A sale without a dealer falls back to imp.TBSD. Only when that is
                            ' Nothing as well is the row logged without an RCTI.
                            Dim dealer = If(sale.Dealer, imp.TBSD)
                            If dealer Is Nothing Then
                                log.AddMessage($"Sale {row.BMSSF}: no dealer, no RCTI")
                            ElseIf rctis.Add($"{paid:yyyyMMdd}/{dealer.ID}") Then
                                imp.NewRCTIs.Add(New DealerRCTI(imp.Session) With {.Dealer = dealer})
                            End If
                        End If
                        log.Progress = CInt((i + 1) * 100L \ rows.Length)
                    Next
                    imp.Session.CommitChanges()
                    log.Progress = 100
                    log.AddMessage($"Done: {imp.NewSales.Count} new sales, {imp.NewPaymentRuns.Count} payment runs, {imp.NewRCTIs.Count} RCTIs", True)
                End Using
                Return True
            Catch ex As Exception
                log.AddMessage($"Failed: {ex.Message}", True)
                Return False
            End Try
        End Function

        ''' <summary>The sale a KIA row names (BMSSF is the BMS sale number); a sale BMS does not hold is created as an
        ''' archived historic KIA import for the default client, keeping the KIA number as client reference.</summary>
        Private Function GetImportSale(imp As ImportSession, bmssf As String, postingDate As Date?, log As ImportLog) As Sale
            ' Blank or whitespace-only references are logged and skipped, never turned into sales.
            If String.IsNullOrWhiteSpace(bmssf) Then log.AddMessage("Row without a sale skipped") : Return Nothing
            Dim id As Integer
            Dim sale As Sale = Nothing
            ' Look-up order: a numeric BMSSF as a Sale key, then sales created earlier in this
            ' batch, then stored import-category sales with that client reference, and only then a
            ' new sale. A non-numeric BMSSF skips the key step.
            If Integer.TryParse(bmssf, id) Then sale = imp.Session.GetObjectByKey(Of Sale)(id)
            ' Searching this batch's new sales first finds a sale created for an earlier row of
            ' the same batch before anything is committed.
            If sale Is Nothing Then sale = imp.NewSales.FirstOrDefault(Function(s) s.ClientReference = bmssf)
            If sale Is Nothing Then sale = imp.Session.FindObject(Of Sale)(CriteriaOperator.Parse("Category = ? AND ClientReference = ?", imp.SaleTypeImport, bmssf))
            If sale Is Nothing Then
                ' New sales are archived import-category sales for the default client. SaleDate
                ' falls back to today when the row has no posting date.
                sale = New Sale(imp.Session) With {
                    .Client = GetDefaultClient(imp), .Category = imp.SaleTypeImport, .Status = imp.SaleStatusArchived,
                    .ClientReference = bmssf, .SaleDate = If(postingDate, Date.Today)}
                imp.NewSales.Add(sale)
                log.AddMessage($"Sale {bmssf} created")
            End If
            Return sale
        End Function

        ''' <summary>The client of imported sales BMS does not know, created once (in its own session) for all batches.</summary>
        Private Function GetDefaultClient(imp As ImportSession) As Entity
            SyncLock ClientDefaultLock
                If ClientDefault Is Nothing Then
                    ' The default client is found or created and committed in its own session, so
                    ' it exists in the store before any batch commits. Later callers skip this
                    ' because ClientDefault is set.
                    Using s = CreateSession("KIA Import")
                        Dim c = s.FindObject(Of Entity)(CriteriaOperator.Parse("TradingName = ?", ClientDefaultDisplayName))
                        If c Is Nothing Then
                            c = New Entity(s) With {.TradingName = ClientDefaultDisplayName, .LegalName = ClientDefaultDisplayName}
                            s.CommitChanges()
                        End If
                        ClientDefault = c
                    End Using
                End If
                ' Each batch gets the client from its own session by ID, so a sale and its client
                ' belong to the same session.
                Return imp.Session.GetObjectByKey(Of Entity)(ClientDefault.ID)
            End SyncLock
        End Function
    End Class
End Namespace
