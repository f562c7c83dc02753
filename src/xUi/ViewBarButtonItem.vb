' Makes a DevExpress bar button usable wherever an IColumnInfo is expected, so it carries column
' metadata (field, caption, editor, sorting, summary) alongside the normal bar item. Caption and
' Name forward to the base BarButtonItem, so the interface and the bar item share one value. The
' other members are stored on the instance, and no code here reacts when they change. The class
' declares only IColumnInfo yet implements IViewFieldsAdapter members, so IColumnInfo must inherit
' that interface.
Imports DevExpress.XtraBars, DevExpress.XtraEditors.Repository, DevExpress.Data

Namespace xUi
Public Class ViewBarButtonItem
    Inherits BarButtonItem
    Implements IColumnInfo
#Region " Public Properties "
    ''' <summary>
    ''' Overloads hides the base Caption by name, but both accessors forward to MyBase. Setting the
    ''' caption through IColumnInfo therefore changes the text the bar item itself shows.
    ''' </summary>
    Public Overloads Property Caption As String Implements IColumnInfo.Caption
        Get
            Return MyBase.Caption
        End Get
        Set(ByVal value As String)
            MyBase.Caption = value
        End Set
    End Property
    Public Property ColumnCaption As String Implements IColumnInfo.ColumnCaption
    Public Overloads Property Edit As RepositoryItem Implements IColumnInfo.Edit
    Public Overloads Property Field As String Implements IColumnInfo.Field
    Public Property IsOperatorField As Boolean Implements IColumnInfo.IsOperatorField
    Private fLocked As Boolean
    Public Overloads Property Locked() As Boolean Implements DevExpress.XtraEditors.Controls.IViewFieldsAdapter.Locked
        Get
            Return fLocked
        End Get
        Set(ByVal Value As Boolean)
            fLocked = Value
        End Set
    End Property
    Public Overloads Property Name As String Implements IColumnInfo.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property
    Public Overloads Property ParentItem As IColumnInfo Implements IColumnInfo.ParentItem
    Private fSorting As ColumnSortOrder
    Public Property Sorting() As DevExpress.Data.ColumnSortOrder Implements DevExpress.XtraEditors.Controls.IViewFieldsAdapter.Sorting
        Get
            Return fSorting
        End Get
        Set(ByVal value As DevExpress.Data.ColumnSortOrder)
            fSorting = value
        End Set
    End Property
    ''' <summary>
    ''' Starts at -1 rather than 0, so an item whose sort position was never set is not mistaken for
    ''' the first sort key.
    ''' </summary>
    Private fSortingIndex As Int32 = -1
    Public Property SortingIndex() As Int32 Implements DevExpress.XtraEditors.Controls.IViewFieldsAdapter.SortingIndex
        Get
            Return fSortingIndex
        End Get
        Set(ByVal value As Int32)
            fSortingIndex = value
        End Set
    End Property
    Private fSummary As SummaryItemType = SummaryItemType.None
    Public Overloads Property Summary() As DevExpress.Data.SummaryItemType Implements IColumnInfo.Summary
        Get
            Return fSummary
        End Get
        Set(ByVal value As DevExpress.Data.SummaryItemType)
            fSummary = value
        End Set
    End Property
#End Region
End Class

End Namespace
