Namespace Data.Db
    ''' <summary>Opens the program's data store for tools that run outside the program (imports).</summary>
    Public Class DbLayer
        Public Event LogInfo(message As String)

        Private ReadOnly fConnectionString As String

        Public Sub New(connectionString As String, createSchema As Boolean, logActivity As Boolean)
            fConnectionString = connectionString
        End Sub

        ''' <summary>Opens the store (the program's data file) and reports it.</summary>
        Public Sub Initialize()
            RaiseEvent LogInfo("Opening data store")
            If DataModule.DataFilePath Is Nothing Then DataModule.Initialize()
            Using s = DataModule.CreateSession("DbLayer")
                RaiseEvent LogInfo($"Data store {DataModule.DataFilePath} open, {s.GetObjectCount(Of Objects.Sale)(Nothing, True)} sales")
            End Using
        End Sub
    End Class
End Namespace
