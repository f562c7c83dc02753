Namespace Data.KiaImporter.tbsdcoreDataSetTableAdapters
    Public Class TelstraDataTableAdapter
        Inherits MdbTableAdapter

        ''' <summary>
        ''' Leaves Connection Nothing; it must be set before FillByWhere, which reads its
        ''' DataSource.
        ''' </summary>
        Public Sub New()
            MyBase.New(Nothing)
        End Sub

        Public Sub New(connection As OleDbConnection)
            MyBase.New(connection)
        End Sub

        ''' <summary>
        ''' Loads the table named by the typed table's TableName and keeps the rows matching where.
        ''' </summary>
        Public Function FillByWhere(table As tbsdcoreDataSet.TelstraDataDataTable, where As String) As Integer
            Return Fill(table, where)
        End Function
    End Class
End Namespace
