' Makes a DevExpress bar submenu usable as an IColumnInfo, so a menu that holds other items
' carries the same column metadata as ViewBarButtonItem. Because ParentItem is typed as
' IColumnInfo, this submenu can also be assigned as another item's parent. Caption and Name
' forward to the base BarSubItem, while every other member reads and writes a field of this
' instance without side effects. IsLoaded and ReferenceDataType are not part of the interface, and
' no code here sets or reads them.
Imports DevExpress.XtraBars, DevExpress.XtraEditors.Repository, DevExpress.Data

Namespace xUi
Public Class ViewBarSubItem
    Inherits BarSubItem
    Implements IColumnInfo

#Region " Class Implementation "
    Private fColumnCaption As String
    Private fField As String
    Private fIsLoaded As Boolean
    Private fParentItem As IColumnInfo
    Private fReferenceDataType As Type
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Forwards to MyBase, so interface users and the bar item share one caption. ColumnCaption is
    ''' held in its own field, so the two captions can differ.
    ''' </summary>
    Public Overloads Property Caption As String Implements IColumnInfo.Caption
        Get
            Return MyBase.Caption
        End Get
        Set(ByVal value As String)
            MyBase.Caption = value
        End Set
    End Property
    Public Overloads Property ColumnCaption As String Implements IColumnInfo.ColumnCaption
        Get
            Return fColumnCaption
        End Get
        Set(ByVal Value As String)
            fColumnCaption = Value
        End Set
    End Property
    Public Overloads Property Edit As RepositoryItem Implements IColumnInfo.Edit
    Public Overloads Property Field As String Implements IColumnInfo.Field
        Get
            Return fField
        End Get
        Set(ByVal Value As String)
            fField = Value
        End Set
    End Property
    ''' <summary>
    ''' A plain flag that starts False. Setting it triggers nothing here, so any caller that relies
    ''' on it has to keep it in step itself.
    ''' </summary>
    Public Property IsLoaded As Boolean
        Get
            Return fIsLoaded
        End Get
        Set(ByVal value As Boolean)
            fIsLoaded = value
        End Set
    End Property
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
    ''' <summary>
    ''' Links to another IColumnInfo, such as an enclosing ViewBarSubItem. It is Nothing until
    ''' assigned, so a walk up the chain ends at the first item whose ParentItem is Nothing.
    ''' </summary>
    Public Property ParentItem As IColumnInfo Implements IColumnInfo.ParentItem
        Get
            Return fParentItem
        End Get
        Set(ByVal Value As IColumnInfo)
            fParentItem = Value
        End Set
    End Property
    Public Property ReferenceDataType As Type
        Get
            Return fReferenceDataType
        End Get
        Set(ByVal Value As Type)
            fReferenceDataType = Value
        End Set
    End Property
    Private fSorting As DevExpress.Data.ColumnSortOrder
    Public Property Sorting() As DevExpress.Data.ColumnSortOrder Implements DevExpress.XtraEditors.Controls.IViewFieldsAdapter.Sorting
        Get
            Return fSorting
        End Get
        Set(ByVal value As ColumnSortOrder)
            fSorting = value
        End Set
    End Property
    ''' <summary>
    ''' Starts at -1 rather than 0, as in ViewBarButtonItem, so an unset sort position is not read
    ''' as the first key.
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
