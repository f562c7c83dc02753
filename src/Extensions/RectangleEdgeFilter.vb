' Picks rectangle corners as single bits; All is 1+2+4+8 = 15.
Namespace Extensions
    Public Enum RectangleEdgeFilter
        None = 0
        TopLeft = 1
        TopRight = 2
        BottomLeft = 4
        BottomRight = 8
        All = 15
    End Enum
End Namespace
