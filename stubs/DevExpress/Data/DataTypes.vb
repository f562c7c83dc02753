' Stand-in for DevExpress.Data: shared enums and interfaces used by grids, filters and summaries.
Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        Custom
        None
    End Enum

    Public Enum UnboundColumnType
        Bound
        [Integer]
        [Decimal]
        DateTime
        [String]
        [Boolean]
        [Object]
    End Enum

    ''' <summary>A column a filter editor offers.</summary>
    Public Interface IBoundProperty
        ReadOnly Property Name As String
        ReadOnly Property DisplayName As String
        ReadOnly Property Type As Type
        ReadOnly Property Parent As IBoundProperty
    End Interface

    ''' <summary>An item of a tree a user picks from (filter editor columns).</summary>
    Public Interface ITreeSelectableItem
        ReadOnly Property Parent As ITreeSelectableItem
    End Interface

End Namespace
