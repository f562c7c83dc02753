Namespace Data.KiaImporter
    ''' <summary>The KIA Access database's Telstra payment data: one row per payment (TelstraData) and per grouped payment (TelstraDataGrouped).</summary>
    Public Class tbsdcoreDataSet
        Inherits DataSet

        ''' <summary>
        ''' Both typed tables are added under their names: one row per payment (TelstraData) and one
        ''' per grouped payment (TelstraDataGrouped).
        ''' </summary>
        Public Sub New()
            DataSetName = "tbsdcoreDataSet"
            Tables.Add(New TelstraDataDataTable)
            Tables.Add(New TelstraDataGroupedDataTable)
        End Sub

        ''' <summary>
        ''' Columns are BMSSF as text, and PostingDate and PaidDate as dates. Any of them may be
        ''' null.
        ''' </summary>
        Public Class TelstraDataDataTable
            Inherits DataTable

            Public Sub New()
                MyBase.New("TelstraData")
                Columns.Add("BMSSF", GetType(String))
                Columns.Add("PostingDate", GetType(Date))
                Columns.Add("PaidDate", GetType(Date))
            End Sub

            ''' <summary>
            ''' With this override and GetRowType, the table creates TelstraDataRow instances, so
            ''' its rows can be cast to that type and read through its properties.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
                Return New TelstraDataRow(builder)
            End Function

            Protected Overrides Function GetRowType() As Type
                Return GetType(TelstraDataRow)
            End Function

        End Class

        ''' <summary>
        ''' Same as TelstraData but without PaidDate.
        ''' </summary>
        Public Class TelstraDataGroupedDataTable
            Inherits DataTable

            Public Sub New()
                MyBase.New("TelstraDataGrouped")
                Columns.Add("BMSSF", GetType(String))
                Columns.Add("PostingDate", GetType(Date))
            End Sub

            ''' <summary>
            ''' Rows come out as TelstraDataGroupedRow, which ProcessTelstraPaymentData's rows
            ''' parameter expects.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
                Return New TelstraDataGroupedRow(builder)
            End Function

            Protected Overrides Function GetRowType() As Type
                Return GetType(TelstraDataGroupedRow)
            End Function

        End Class

        Public Class TelstraDataRow
            Inherits DataRow

            ''' <summary>
            ''' Friend, so rows are made only through a table's DataRowBuilder.
            ''' </summary>
            Friend Sub New(builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub

            Public ReadOnly Property BMSSF As String
                Get
                    ' A DBNull cell gives Nothing instead of failing the string conversion.
                    Return If(IsNull("BMSSF"), Nothing, CStr(Me("BMSSF")))
                End Get
            End Property

            Public ReadOnly Property PostingDate As Date?
                Get
                    ' A null cell gives an empty Date?, so callers test HasValue before using the
                    ' date.
                    Return If(IsNull("PostingDate"), Nothing, CType(Me("PostingDate"), Date?))
                End Get
            End Property

            Public ReadOnly Property PaidDate As Date?
                Get
                    ' Same null handling. The dealer payment import adds no payment run for rows
                    ' where this is empty.
                    Return If(IsNull("PaidDate"), Nothing, CType(Me("PaidDate"), Date?))
                End Get
            End Property
        End Class

        Public Class TelstraDataGroupedRow
            Inherits DataRow

            Friend Sub New(builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub

            Public ReadOnly Property BMSSF As String
                Get
                    ' A DBNull cell gives Nothing, which GetImportSale treats as a row without a
                    ' sale.
                    Return If(IsNull("BMSSF"), Nothing, CStr(Me("BMSSF")))
                End Get
            End Property

            Public ReadOnly Property PostingDate As Date?
                Get
                    ' A null cell gives an empty Date?. Such rows add no commission invoice, and a
                    ' sale created for them is dated today.
                    Return If(IsNull("PostingDate"), Nothing, CType(Me("PostingDate"), Date?))
                End Get
            End Property
        End Class
    End Class
End Namespace
