' Stand-in for DevExpress.XtraGrid.Views.Base event arguments and enums.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>
    ''' Imitates the DevExpress grid view event-argument classes, delegates and enums, and nothing
    ''' here raises the events. Each argument class keeps its constructor values in read-only
    ''' properties. Settable ones such as Handled, Valid, Allow, Value, DisplayText and Result carry
    ''' a handler's answer back to whoever raised the event. IsSetData and IsGroupSummary are the
    ''' negations of IsGetData and IsTotalSummary. Graphics is read through Cache, so it needs a
    ''' non-null cache. The row and field values of CustomSummaryEventArgs stay at zero and Nothing
    ''' until the Friend SetRow call fills them.
    ''' </summary>
    Public Enum ShowButtonModeEnum
        [Default]
        ShowAlways
        ShowForFocusedRow
        ShowForFocusedCell
        ShowOnlyInEditor
    End Enum

    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum

    Public Enum ScrollVisibility
        Never
        Always
        Auto
    End Enum

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle
            Me.FocusedRowHandle = focusedRowHandle
        End Sub
        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class
    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevFocusedColumn As GridColumn, focusedColumn As GridColumn)
            Me.PrevFocusedColumn = prevFocusedColumn
            Me.FocusedColumn = focusedColumn
        End Sub
        Public ReadOnly Property PrevFocusedColumn As GridColumn
        Public ReadOnly Property FocusedColumn As GridColumn
    End Class
    Public Delegate Sub FocusedColumnChangedEventHandler(sender As Object, e As FocusedColumnChangedEventArgs)

    Public Class CustomColumnDataEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, listSourceRowIndex As Integer, value As Object, isGetAction As Boolean, row As Object)
            Me.Column = column
            Me.ListSourceRowIndex = listSourceRowIndex
            Me.Value = value
            IsGetData = isGetAction
            Me.Row = row
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public Property Value As Object
        Public ReadOnly Property IsGetData As Boolean
        Public ReadOnly Property IsSetData As Boolean
            Get
                Return Not IsGetData
            End Get
        End Property
        Public ReadOnly Property Row As Object
    End Class
    Public Delegate Sub CustomColumnDataEventHandler(sender As Object, e As CustomColumnDataEventArgs)

    Public Class CustomColumnDisplayTextEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, value As Object, displayText As String, listSourceRowIndex As Integer, rowHandle As Integer)
            Me.Column = column
            Me.Value = value
            Me.DisplayText = displayText
            Me.ListSourceRowIndex = listSourceRowIndex
            GroupRowHandle = If(rowHandle < 0, rowHandle, 0)
            IsForGroupRow = rowHandle < 0 AndAlso rowHandle > GridControl.AutoFilterRowHandle
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property GroupRowHandle As Integer
        Public ReadOnly Property IsForGroupRow As Boolean
    End Class
    Public Delegate Sub CustomColumnDisplayTextEventHandler(sender As Object, e As CustomColumnDisplayTextEventArgs)

    Public Class CustomColumnSortEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, row1 As Object, row2 As Object, value1 As Object, value2 As Object, listSourceRowIndex1 As Integer, listSourceRowIndex2 As Integer)
            Me.Column = column
            RowObject1 = row1
            RowObject2 = row2
            Me.Value1 = value1
            Me.Value2 = value2
            Me.ListSourceRowIndex1 = listSourceRowIndex1
            Me.ListSourceRowIndex2 = listSourceRowIndex2
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property RowObject1 As Object
        Public ReadOnly Property RowObject2 As Object
        Public ReadOnly Property Value1 As Object
        Public ReadOnly Property Value2 As Object
        Public ReadOnly Property ListSourceRowIndex1 As Integer
        Public ReadOnly Property ListSourceRowIndex2 As Integer
        Public Property Handled As Boolean
        Public Property Result As Integer
    End Class
    Public Delegate Sub CustomColumnSortEventHandler(sender As Object, e As CustomColumnSortEventArgs)

    Public Class RowFilterEventArgs
        Inherits EventArgs
        Public Sub New(listSourceRow As Integer, visible As Boolean)
            Me.ListSourceRow = listSourceRow
            Me.Visible = visible
        End Sub
        Public ReadOnly Property ListSourceRow As Integer
        Public Property Visible As Boolean
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub RowFilterEventHandler(sender As Object, e As RowFilterEventArgs)

    Public Class CustomSummaryEventArgs
        Inherits EventArgs
        Public Sub New(item As Object, isTotal As Boolean, groupRowHandle As Integer)
            Me.Item = item
            IsTotalSummary = isTotal
            Me.GroupRowHandle = groupRowHandle
        End Sub
        Private fRowHandle As Integer
        Private fFieldValue As Object
        Friend Sub SetRow(rowHandle As Integer, value As Object)
            fRowHandle = rowHandle
            fFieldValue = value
        End Sub
        Public ReadOnly Property Item As Object
        Public ReadOnly Property IsTotalSummary As Boolean
        Public ReadOnly Property IsGroupSummary As Boolean
            Get
                Return Not IsTotalSummary
            End Get
        End Property
        Public ReadOnly Property GroupRowHandle As Integer
        Public ReadOnly Property RowHandle As Integer
            Get
                Return fRowHandle
            End Get
        End Property
        Public ReadOnly Property FieldValue As Object
            Get
                Return fFieldValue
            End Get
        End Property
        Public Property TotalValue As Object
        Public Property TotalValueReady As Boolean
        Public Property SummaryProcess As DevExpress.XtraGrid.CustomSummaryProcess
    End Class
    Public Delegate Sub CustomSummaryEventHandler(sender As Object, e As CustomSummaryEventArgs)

    Public Class RowObjectEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, row As Object)
            Me.RowHandle = rowHandle
            Me.Row = row
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object
    End Class
    Public Delegate Sub RowObjectEventHandler(sender As Object, e As RowObjectEventArgs)

    Public Class ValidateRowEventArgs
        Inherits RowObjectEventArgs
        Public Sub New(rowHandle As Integer, row As Object)
            MyBase.New(rowHandle, row)
        End Sub
        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
    End Class
    Public Delegate Sub ValidateRowEventHandler(sender As Object, e As ValidateRowEventArgs)

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Value = value
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
    End Class
    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)

    Public Class ColumnEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn)
            Me.Column = column
        End Sub
        Public ReadOnly Property Column As GridColumn
    End Class
    Public Delegate Sub ColumnEventHandler(sender As Object, e As ColumnEventArgs)

    Public Class SelectionChangedEventArgs
        Inherits EventArgs
        Public Sub New(action As CollectionChangeAction, controllerRow As Integer)
            Me.Action = action
            Me.ControllerRow = controllerRow
        End Sub
        Public ReadOnly Property Action As CollectionChangeAction
        Public ReadOnly Property ControllerRow As Integer
    End Class
    Public Delegate Sub SelectionChangedEventHandler(sender As Object, e As SelectionChangedEventArgs)

    Public Class BaseContainerValidateEditorEventArgs
        Inherits EventArgs
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public Property Value As Object
        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
    End Class
    Public Delegate Sub BaseContainerValidateEditorEventHandler(sender As Object, e As BaseContainerValidateEditorEventArgs)

    Public Class LayoutAllowEventArgs
        Inherits EventArgs
        Public Sub New(previousVersion As String)
            Me.PreviousVersion = previousVersion
        End Sub
        Public ReadOnly Property PreviousVersion As String
        Public Property Allow As Boolean = True
    End Class
    Public Delegate Sub LayoutAllowEventHandler(sender As Object, e As LayoutAllowEventArgs)

    Public Class RowAllowEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public Property Allow As Boolean = True
    End Class
    Public Delegate Sub RowAllowEventHandler(sender As Object, e As RowAllowEventArgs)

    Public Class ViewOperationEventArgs
        Inherits EventArgs
        Public Sub New(view As BaseView)
            Me.View = view
        End Sub
        Public ReadOnly Property View As BaseView
    End Class
    Public Delegate Sub ViewOperationEventHandler(sender As Object, e As ViewOperationEventArgs)

    Public Class CustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject)
            Me.Cache = cache
            Me.Bounds = bounds
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Cache As GraphicsCache
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache.Graphics
            End Get
        End Property
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub CustomDrawEventHandler(sender As Object, e As CustomDrawEventArgs)

    Public Class RowCellCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, rowHandle As Integer, column As GridColumn, cellValue As Object, displayText As String, cell As Grid.ViewInfo.GridCellInfo)
            MyBase.New(cache, bounds, appearance)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.CellValue = cellValue
            Me.DisplayText = displayText
            Me.Cell = cell
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property DisplayText As String
        Public ReadOnly Property Cell As Grid.ViewInfo.GridCellInfo
    End Class
    Public Delegate Sub RowCellCustomDrawEventHandler(sender As Object, e As RowCellCustomDrawEventArgs)

    Public Class RowObjectCustomDrawEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, rowHandle As Integer, info As Grid.ViewInfo.GridRowInfo, painter As ObjectPainter)
            MyBase.New(cache, bounds, appearance)
            Me.RowHandle = rowHandle
            Me.Info = info
            Me.Painter = painter
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Info As Grid.ViewInfo.GridRowInfo
        Public ReadOnly Property Painter As ObjectPainter
    End Class
    Public Delegate Sub RowObjectCustomDrawEventHandler(sender As Object, e As RowObjectCustomDrawEventArgs)

    Public Class CellToolTipInfo
        Public Sub New(rowHandle As Integer, column As GridColumn, obj As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Object = obj
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property [Object] As Object
    End Class

End Namespace
