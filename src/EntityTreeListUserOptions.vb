Imports System.ComponentModel

''' <summary>Which user groups (sales, service, admin) the client/user filter tree offers.</summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class EntityTreeListUserOptions
    Public Property SalesGroup As Boolean = True
    Public Property ServiceGroup As Boolean = True
    Public Property AdminGroup As Boolean = True
End Class
