' Holds the settings for one grid column as a plain IColumnInfo data object: the bound field, two
' captions, the editor, the lock flag, the parent item, sorting and a summary type.
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace xUi
Public Class ColumnInfo
    Implements IColumnInfo
#Region "Implementation of IColumnInfo"
    Sub New()
    End Sub

    ''' <summary>
    ''' The same caption fills both Caption and ColumnCaption. Set ColumnCaption afterwards if the
    ''' two should differ.
    ''' </summary>
    Sub New(ByVal [field] As String, ByVal caption As String, ByVal name As String)
        Me.Field = [field]
        Me.Caption = caption
        Me.ColumnCaption = caption
        Me.Name = name
    End Sub

    Public Property Caption As String Implements IColumnInfo.Caption
    Public Property ColumnCaption As String Implements IColumnInfo.ColumnCaption
    Public Property Edit As RepositoryItem Implements IColumnInfo.Edit
    Public Property Field As String Implements IColumnInfo.Field
    Public Property IsOperatorField As Boolean Implements IColumnInfo.IsOperatorField
    Public Property Locked As Boolean Implements IColumnInfo.Locked
    Public Property Name As String Implements IColumnInfo.Name
    Public Property ParentItem As IColumnInfo Implements IColumnInfo.ParentItem
    Public Property Sorting As ColumnSortOrder Implements IColumnInfo.Sorting
    ''' <summary>
    ''' This defaults to -1 and Summary defaults to None with either constructor. All other
    ''' properties keep their type defaults.
    ''' </summary>
    Public Property SortingIndex As Integer = -1 Implements IColumnInfo.SortingIndex
    Public Property Summary As SummaryItemType = SummaryItemType.None Implements IColumnInfo.Summary

#End Region
End Class
End Namespace
