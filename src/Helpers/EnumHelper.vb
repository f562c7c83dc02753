Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace Helpers
    Public Module EnumHelper

        ''' <summary>
        ''' One list item per value of an enum type, titled by its Description attribute or else by
        ''' its name split into words (AwaitingApproval gives "Awaiting Approval").
        ''' </summary>
        <Extension>
        Public Function GetEnumList(enumType As Type) As List(Of xUi.EnumListItem)
            Dim list As New List(Of xUi.EnumListItem)
            For Each name In [Enum].GetNames(enumType)
                Dim field = enumType.GetField(name)
                Dim desc = field.GetCustomAttributes(GetType(DescriptionAttribute), False).OfType(Of DescriptionAttribute).FirstOrDefault
                list.Add(New xUi.EnumListItem(If(desc IsNot Nothing, desc.Description, Extensions.ExtensionModule.SplitPascalCaseString(name)), [Enum].Parse(enumType, name)))
            Next
            Return list
        End Function

        ''' <summary>The item type GetEnumList returns (its member names serve as display and value members).</summary>
        Public Class EnumListItem
            Inherits xUi.EnumListItem
        End Class

    End Module
End Namespace
