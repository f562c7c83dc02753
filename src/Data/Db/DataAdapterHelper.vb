Imports Belnorex.Data.KiaImporter
Imports Belnorex.Data.KiaImporter.tbsdcoreDataSetTableAdapters

Namespace Data.Db
    ''' <summary>Table adapters of the KIA database on a given connection.</summary>
    Public Module DataAdapterHelper
        ''' <summary>
        ''' Each call builds a new adapter on the caller's connection. The caller keeps ownership of
        ''' that connection and disposes it.
        ''' </summary>
        Public Function CreateTelstraDataTableAdapter(connection As OleDbConnection) As TelstraDataTableAdapter
            Return New TelstraDataTableAdapter() With {.Connection = connection}
        End Function

        ''' <summary>
        ''' Same as above for the grouped table, whose rows hold only BMSSF and PostingDate.
        ''' </summary>
        Public Function CreateTelstraDataGroupedTableAdapter(connection As OleDbConnection) As TelstraDataGroupedTableAdapter
            Return New TelstraDataGroupedTableAdapter() With {.Connection = connection}
        End Function
    End Module
End Namespace
