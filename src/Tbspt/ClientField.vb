Namespace Tbspt
    ''' <summary>One differing client detail and which side to keep.</summary>
    Public Class ClientField
        Public Property FieldTitle As String
        Public Property EntityProperty As String
        Public Property ClientProperty As String
        Public Property BMSValue As String
        Public Property TBSPTValue As String
        Public Property FieldSelectionRaw As Integer
    End Class
End Namespace
