Namespace Data
    ''' <summary>A data type that is not a persistent record (grids skip its member checks).</summary>
    Public Interface IDataObject
    End Interface
End Namespace
