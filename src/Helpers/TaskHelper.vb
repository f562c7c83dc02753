Imports Belnorex.Data.Objects

Namespace Helpers
    Public Module TaskHelper
        ''' <summary>The link type item fields and values carry for records of this type (Sale gives Sale).</summary>
        Public Function GetTaskLinkType(dataType As Type) As ItemValue.ItemValueLinkTypeEnum
            Dim t = dataType
            While t IsNot Nothing
                Dim value As ItemValue.ItemValueLinkTypeEnum
                If [Enum].TryParse(t.Name, value) Then Return value
                t = t.BaseType
            End While
            Throw New ArgumentException($"{dataType?.Name} records carry no item fields", NameOf(dataType))
        End Function
    End Module
End Namespace
