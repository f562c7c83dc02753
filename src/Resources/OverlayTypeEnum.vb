' Lists overlay kinds; Other is -1, outside the sequential 0 to 7 range.
Namespace Resources
Public Enum OverlayTypeEnum
    None = 0
    Add = 1
    Remove = 2
    Search = 3
    Monitor = 4
    Edit = 5
    Lock = 6
    Unlock = 7
    Other = -1
End Enum
End Namespace
