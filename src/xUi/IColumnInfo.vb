Imports DevExpress.Data
Imports DevExpress.XtraEditors.Repository

Namespace xUi
    ''' <summary>A column a grid can show: its field, caption, editor, sorting and summary.</summary>
    Public Interface IColumnInfo
        Inherits DevExpress.XtraEditors.Controls.IViewFieldsAdapter
        Property Caption As String
        Property ColumnCaption As String
        Property Edit As RepositoryItem
        Property Field As String
        Property IsOperatorField As Boolean
        Property Name As String
        Property ParentItem As IColumnInfo
        Property Summary As SummaryItemType
    End Interface
End Namespace
