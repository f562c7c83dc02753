' Binding kinds; Key and NestedKey are negative, Normal and Object are not.
Namespace xUtils
Public Enum BindType
    Normal = 0
    Key = -1
    NestedKey = -2
    [Object] = 1
End Enum
End Namespace
