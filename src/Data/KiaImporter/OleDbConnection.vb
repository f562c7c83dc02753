Namespace Data.KiaImporter
    ''' <summary>
    ''' The KIA database connection. Mono has no OleDb, so this keeps only the connection string, whose
    ''' Data Source the table adapters read through mdbtools; frmKIAImport finds it before System.Data.OleDb's.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String

        ''' <summary>The database file the connection string names.</summary>
        Public ReadOnly Property DataSource As String
            Get
                Dim b As New Common.DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
                Return CStr(b("Data Source"))
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
