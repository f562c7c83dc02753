' Stand-in for DevExpress.XtraGrid.Views.Grid options, appearances, enums and event arguments.
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Grid

    ''' <summary>
    ''' Imitates the DevExpress GridView option, appearance and enum types and the grid-level
    ''' event-argument classes. The options and appearance classes are plain property bags with
    ''' fixed defaults. The event classes store their constructor values, and a handler writes back
    ''' through settable members such as Allow, Handled, ChildList, RelationCount, RelationName,
    ''' IsEmpty and RepositoryItem. The master-row argument classes share RowHandle and
    ''' RelationIndex through MasterRowEventArgsBase. RowClickEventArgs and RowCellClickEventArgs
    ''' copy the button, clicks, position and delta of the given MouseEventArgs.
    ''' </summary>
    Public Enum DrawFocusRectStyle
        None
        CellFocus
        RowFocus
        RowFullFocus
    End Enum

    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum

    Public Enum GridMenuType
        User
        Summary
        Column
        Group
        Row
        AutoFilter
    End Enum

    Public Enum DetailMode
        [Default]
        Classic
        Embedded
    End Enum

    Public Enum DetailBelnorexButtonMode
        [Default]
        AlwaysEnabled
        CheckDefaultDetail
        CheckAllDetails
    End Enum

    Public Enum GridMultiSelectMode
        RowSelect
        CellSelect
        CheckBoxRowSelect
    End Enum

    Public Enum GroupFooterShowMode
        Hidden
        VisibleIfExpanded
        VisibleAlways
    End Enum

    <Flags>
    Public Enum GridRowCellState
        [Default] = 0
        Focused = 1
        Selected = 2
        GridFocused = 4
        Dirty = 8
        Even = 16
        Odd = 32
        FocusedCell = 64
    End Enum

    ''' <summary>
    ''' Setting an option in this stub only stores the value. In DevExpress, option classes notify
    ''' their owning view when a property changes, so the view updates its layout.
    ''' </summary>
    Public Class GridOptionsView
        Public Property AllowHtmlDrawHeaders As Boolean
        Public Property AllowCellMerge As Boolean
        Public Property AutoCalcPreviewLineCount As Boolean
        Public Property BestFitMaxRowCount As Integer = -1
        Public Property ColumnAutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property GroupFooterShowMode As GroupFooterShowMode = GroupFooterShowMode.VisibleIfExpanded
        Public Property NewItemRowPosition As NewItemRowPosition = NewItemRowPosition.None
        Public Property RowAutoHeight As Boolean
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowBands As Boolean = True
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowFooter As Boolean
        Public Property ShowGroupBelnorexCollapseButtons As Boolean = True
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowGroupedColumns As Boolean
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowIndicator As Boolean = True
        Public Property ShowPreview As Boolean
        Public Property ShowPreviewRowLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVertLines As Boolean = True
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowViewCaption As Boolean
        Public Property ShowChildrenInGroupPanel As Boolean
        Public Property ShowEmptyPreviewRows As Boolean = True
        Public Property WaitAnimationOptions As Integer
    End Class

    Public Class GridOptionsDetail
        Public Property AllowBelnorexEmptyDetails As Boolean
        Public Property AllowOnlyOneMasterRowExpanded As Boolean
        Public Property AllowZoomDetail As Boolean = True
        Public Property DetailMode As DetailMode
        Public Property EnableMasterViewMode As Boolean = True
        Public Property ShowDetailTabs As Boolean = True
        Public Property ShowEmbeddedDetailIndent As DefaultBoolean = DefaultBoolean.Default
        Public Property SmartDetailBelnorexButtonMode As DetailBelnorexButtonMode
        Public Property SmartDetailHeight As Boolean
        Public Property AutoZoomDetail As Boolean
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowAddNewSummaryItem As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowAutoFilterRowItem As Boolean = True
        Public Property ShowConditionalFormattingItem As Boolean
        Public Property ShowDateTimeGroupIntervalItems As Boolean = True
        Public Property ShowFooterItem As Boolean
        Public Property ShowGroupSortSummaryItems As Boolean = True
        Public Property ShowGroupSummaryEditorItem As Boolean
        Public Property ShowSplitItem As Boolean = True
    End Class

    Public Class GridOptionsNavigation
        Public Property EnterMoveNextColumn As Boolean
        Public Property AutoFocusNewRow As Boolean
        Public Property AutoMoveRowFocus As Boolean = True
        Public Property UseTabKey As Boolean = True
    End Class

    Public Class GridOptionsPrint
        Public Property AutoWidth As Boolean = True
        Public Property PrintHeader As Boolean = True
        Public Property PrintFooter As Boolean = True
        Public Property PrintGroupFooter As Boolean = True
        Public Property ExpandAllDetails As Boolean
        Public Property PrintDetails As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowRowSizing As Boolean
        Public Property AllowChangeColumnParent As Boolean
        Public Property AllowBandMoving As Boolean = True
        Public Property AllowBandResizing As Boolean = True
        Public Property AllowChangeBandParent As Boolean
        Public Property ShowBandsInCustomizationForm As Boolean = True
    End Class

    Public Class GridOptionsHint
        Public Property ShowCellHints As Boolean = True
        Public Property ShowColumnHeaderHints As Boolean = True
        Public Property ShowFooterHints As Boolean = True
    End Class

    Public Class GridOptionsClipboard
        Public Property CopyColumnHeaders As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowCopy As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property Empty As New AppearanceObject
        Public ReadOnly Property EvenRow As New AppearanceObject
        Public ReadOnly Property OddRow As New AppearanceObject
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property Preview As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property RowSeparator As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property ViewCaption As New AppearanceObject
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property GroupPanel As New AppearanceObject
        Public ReadOnly Property GroupFooter As New AppearanceObject
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property FilterPanel As New AppearanceObject
        Public ReadOnly Property TopNewRow As New AppearanceObject
        Public ReadOnly Property BandPanel As New AppearanceObject
        Public ReadOnly Property HeaderPanelBackground As New AppearanceObject
        Public ReadOnly Property DetailTip As New AppearanceObject
        Public ReadOnly Property HorzLine As New AppearanceObject
        Public ReadOnly Property VertLine As New AppearanceObject
        Public ReadOnly Property FixedLine As New AppearanceObject
    End Class

    Public Class InitNewRowEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
    End Class
    Public Delegate Sub InitNewRowEventHandler(sender As Object, e As InitNewRowEventArgs)

    Public Class RowEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
    End Class
    Public Delegate Sub RowEventHandler(sender As Object, e As RowEventArgs)

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menuType As GridMenuType, menu As DXPopupMenu, hitInfo As GridHitInfo, point As Point)
            Me.MenuType = menuType
            Me.Menu = menu
            Me.HitInfo = hitInfo
            Me.Point = point
        End Sub
        Public ReadOnly Property MenuType As GridMenuType
        Public Property Menu As DXPopupMenu
        Public ReadOnly Property HitInfo As GridHitInfo
        Public ReadOnly Property Point As Point
        Public Property Allow As Boolean = True
    End Class
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    Public Class RowCellStyleEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, cellValue As Object, appearance As AppearanceObject)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.CellValue = cellValue
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property State As GridRowCellState
    End Class
    Public Delegate Sub RowCellStyleEventHandler(sender As Object, e As RowCellStyleEventArgs)

    Public Class RowStyleEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, appearance As AppearanceObject, state As GridRowCellState)
            Me.RowHandle = rowHandle
            Me.Appearance = appearance
            Me.State = state
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property State As GridRowCellState
        Public Property HighPriority As Boolean
    End Class
    Public Delegate Sub RowStyleEventHandler(sender As Object, e As RowStyleEventArgs)

    Public Class CustomRowCellEditEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, repositoryItem As RepositoryItem, cellValue As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.RepositoryItem = repositoryItem
            Me.CellValue = cellValue
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property RepositoryItem As RepositoryItem
    End Class
    Public Delegate Sub CustomRowCellEditEventHandler(sender As Object, e As CustomRowCellEditEventArgs)

    Public Class MasterRowEventArgsBase
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            Me.RowHandle = rowHandle
            Me.RelationIndex = relationIndex
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property RelationIndex As Integer
    End Class

    Public Class CustomMasterRowEventArgs
        Inherits MasterRowEventArgsBase
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            MyBase.New(rowHandle, relationIndex)
        End Sub
    End Class
    Public Delegate Sub CustomMasterRowEventHandler(sender As Object, e As CustomMasterRowEventArgs)

    Public Class MasterRowCanBelnorexEventArgs
        Inherits MasterRowEventArgsBase
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            MyBase.New(rowHandle, relationIndex)
        End Sub
        Public Property Allow As Boolean = True
    End Class
    Public Delegate Sub MasterRowCanBelnorexEventHandler(sender As Object, e As MasterRowCanBelnorexEventArgs)

    Public Class MasterRowGetChildListEventArgs
        Inherits MasterRowEventArgsBase
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            MyBase.New(rowHandle, relationIndex)
        End Sub
        Public Property ChildList As IList
    End Class
    Public Delegate Sub MasterRowGetChildListEventHandler(sender As Object, e As MasterRowGetChildListEventArgs)

    Public Class MasterRowGetRelationCountEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public Property RelationCount As Integer
    End Class
    Public Delegate Sub MasterRowGetRelationCountEventHandler(sender As Object, e As MasterRowGetRelationCountEventArgs)

    Public Class MasterRowGetRelationNameEventArgs
        Inherits MasterRowEventArgsBase
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            MyBase.New(rowHandle, relationIndex)
        End Sub
        Public Property RelationName As String = ""
    End Class
    Public Delegate Sub MasterRowGetRelationNameEventHandler(sender As Object, e As MasterRowGetRelationNameEventArgs)

    Public Class MasterRowEmptyEventArgs
        Inherits MasterRowEventArgsBase
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            MyBase.New(rowHandle, relationIndex)
        End Sub
        Public Property IsEmpty As Boolean
    End Class
    Public Delegate Sub MasterRowEmptyEventHandler(sender As Object, e As MasterRowEmptyEventArgs)

    Public Class MasterRowGetLevelDefaultViewEventArgs
        Inherits MasterRowEventArgsBase
        Public Sub New(rowHandle As Integer, relationIndex As Integer, defaultView As BaseView)
            MyBase.New(rowHandle, relationIndex)
            Me.DefaultView = defaultView
        End Sub
        Public Property DefaultView As BaseView
    End Class
    Public Delegate Sub MasterRowGetLevelDefaultViewEventHandler(sender As Object, e As MasterRowGetLevelDefaultViewEventArgs)

    Public Class RowClickEventArgs
        Inherits MouseEventArgs
        Public Sub New(e As MouseEventArgs, rowHandle As Integer)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub RowClickEventHandler(sender As Object, e As RowClickEventArgs)

    Public Class RowCellClickEventArgs
        Inherits MouseEventArgs
        Public Sub New(e As MouseEventArgs, rowHandle As Integer, column As GridColumn, cellValue As Object)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.CellValue = cellValue
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)

    Public Class RowIndicatorCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, rowHandle As Integer, info As IndicatorObjectInfoArgs)
            MyBase.New(cache, bounds, appearance)
            Me.RowHandle = rowHandle
            Me.Info = info
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Info As IndicatorObjectInfoArgs
        ''' <summary>
        ''' Painter is never assigned, so it is always Nothing in this stub. In DevExpress, the grid
        ''' passes the indicator painter to handlers through this property.
        ''' </summary>
        Public ReadOnly Property Painter As ObjectPainter
    End Class
    Public Delegate Sub RowIndicatorCustomDrawEventHandler(sender As Object, e As RowIndicatorCustomDrawEventArgs)

    Public Class ColumnHeaderCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, column As GridColumn, info As GridColumnInfoArgs, painter As ObjectPainter)
            MyBase.New(cache, bounds, appearance)
            Me.Column = column
            Me.Info = info
            Me.Painter = painter
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Info As GridColumnInfoArgs
        Public ReadOnly Property Painter As ObjectPainter
    End Class
    Public Delegate Sub ColumnHeaderCustomDrawEventHandler(sender As Object, e As ColumnHeaderCustomDrawEventArgs)

    Public Class FooterCellCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, rowHandle As Integer, column As GridColumn)
            MyBase.New(cache, bounds, appearance)
            Me.RowHandle = rowHandle
            Me.Column = column
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
    End Class
    Public Delegate Sub FooterCellCustomDrawEventHandler(sender As Object, e As FooterCellCustomDrawEventArgs)

End Namespace
