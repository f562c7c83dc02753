Imports Belnorex.Data.KiaImporter
Imports Belnorex.Data.KiaImporter.tbsdcoreDataSetTableAdapters

Namespace Data.Db
    ''' <summary>Creates the KIA dataset's table adapters on a connection.</summary>
    Public Module DataAdapterHelper
        Public Function CreateTelstraDataTableAdapter(connection As OleDbConnection) As TelstraDataTableAdapter
            Return New TelstraDataTableAdapter(connection)
        End Function

        Public Function CreateTelstraDataGroupedTableAdapter(connection As OleDbConnection) As TelstraDataGroupedTableAdapter
            Return New TelstraDataGroupedTableAdapter(connection)
        End Function
    End Module
End Namespace
