' Builds lookup-editor columns from criteria properties, so lookups can be declared from the same
' OperandProperty values used elsewhere.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.Controls

Namespace Extensions
    Public Module DataExtensions

        <System.Runtime.CompilerServices.Extension>
        Public Function ToLookupColumn(prop As OperandProperty, Optional Caption As String = Nothing, Optional SortOrder As Windows.Forms.SortOrder = Windows.Forms.SortOrder.None) As LookUpColumnInfo

            ' A null or empty caption falls back to SplitPascalCaseString applied to the property
            ' name.
            Return New LookUpColumnInfo With {.FieldName = prop.PropertyName,
                .Caption = If(String.IsNullOrEmpty(Caption), prop.PropertyName.SplitPascalCaseString, Caption),
                .SortOrder = SortOrder}
        End Function

    End Module
End Namespace
