Imports System.ComponentModel

''' <summary>Which groups the client/user filter tree shows.</summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class EntityTreeListGroupOptions
    ''' <summary>
    ''' By default, the My, Supervised, Dealers and Users groups show; dealer category and user
    ''' groups show only when set. The converter lets a property grid expand these options.
    ''' </summary>
    Public Property ShowMy As Boolean = True
    Public Property ShowSupervised As Boolean = True
    Public Property ShowDealers As Boolean = True
    Public Property ShowDealerCategory As Boolean
    Public Property ShowUsers As Boolean = True
    Public Property ShowUserGroups As Boolean
End Class
