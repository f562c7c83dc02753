' Stand-in for DevExpress.XtraGrid.Views.Grid.ViewInfo: hit information and the geometry of a drawn grid view (grid control coordinates).
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base.ViewInfo

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Enum GridHitTest
        None
        Column
        ColumnEdge
        ColumnPanel
        RowIndicator
        RowCell
        Row
        RowGroupButton
        MasterRowButton
        EmptyRow
        GroupPanel
        Footer
        RowFooter
        FilterPanel
        Band
        VScrollBar
        HScrollBar
    End Enum

    Public Class GridHitInfo
        Inherits BaseHitInfo
        Public Property View As GridView
        Public Property HitTest As GridHitTest
        Public Property RowHandle As Integer = GridControl.InvalidRowHandle
        Public Property Column As GridColumn
        Public Property Band As Object
        Friend Property IsCheckBoxSelector As Boolean

        Public ReadOnly Property InRow As Boolean
            Get
                Return HitTest = GridHitTest.RowCell OrElse HitTest = GridHitTest.Row OrElse HitTest = GridHitTest.RowIndicator OrElse HitTest = GridHitTest.RowGroupButton OrElse HitTest = GridHitTest.MasterRowButton
            End Get
        End Property

        Public ReadOnly Property InRowCell As Boolean
            Get
                Return HitTest = GridHitTest.RowCell
            End Get
        End Property

        Public ReadOnly Property InDataRow As Boolean
            Get
                Return InRow AndAlso View IsNot Nothing AndAlso View.IsDataRow(RowHandle)
            End Get
        End Property

        Public ReadOnly Property InGroupRow As Boolean
            Get
                Return InRow AndAlso View IsNot Nothing AndAlso View.IsGroupRow(RowHandle)
            End Get
        End Property

        Public ReadOnly Property InColumn As Boolean
            Get
                Return HitTest = GridHitTest.Column
            End Get
        End Property

        Public ReadOnly Property InColumnPanel As Boolean
            Get
                Return HitTest = GridHitTest.Column OrElse HitTest = GridHitTest.ColumnPanel OrElse HitTest = GridHitTest.ColumnEdge
            End Get
        End Property

        Public ReadOnly Property InFooter As Boolean
            Get
                Return HitTest = GridHitTest.Footer
            End Get
        End Property

        Public ReadOnly Property IsValid As Boolean
            Get
                Return HitTest <> GridHitTest.None
            End Get
        End Property
    End Class

    ''' <summary>The rectangles of the drawn parts of a view.</summary>
    Public Class GridViewRects
        Public Property Rows As Rectangle
        Public Property EmptyRows As Rectangle
        Public Property ColumnPanel As Rectangle
        Public Property Footer As Rectangle
        Public Property ColumnTotalWidth As Integer
        Public Property MinIndicatorWidth As Integer
        Public Property IndicatorWidth As Integer
        Public Property Client As Rectangle
    End Class

    Public Class GridViewInfo
        Inherits BaseViewInfo

        Public Sub New(view As GridView)
            MyBase.New(view)
            CalcViewInfo()
        End Sub

        Public Shadows ReadOnly Property View As GridView
            Get
                Return CType(MyBase.View, GridView)
            End Get
        End Property

        Public ReadOnly Property ViewRects As New GridViewRects
        Public ReadOnly Property PaintAppearance As GridViewAppearances
            Get
                Return View.PaintAppearance
            End Get
        End Property

        Public ReadOnly Property RowsInfo As New List(Of GridRowInfo)

        Public ReadOnly Property Painter As GridViewPainter = New GridViewPainter

        ''' <summary>
        ''' Geometry here is read from the WinForms DataGridView behind the view and shifted by the
        ''' view's origin in the grid control. That includes the header height, the row header width
        ''' and the rectangles of the displayed rows. The real GridViewInfo computes its own layout,
        ''' since the DevExpress grid draws its rows itself.
        ''' </summary>
        Public Overrides Sub CalcViewInfo()
            Dim dgv = View.DataView
            RowsInfo.Clear()
            If dgv Is Nothing OrElse View.GridControl Is Nothing Then Return
            Dim origin = View.ToGridPoint(Point.Empty)
            Dim top = If(dgv.ColumnHeadersVisible, dgv.ColumnHeadersHeight, 0)
            Dim indicator = If(dgv.RowHeadersVisible, dgv.RowHeadersWidth, 0)
            Dim total = 0
            For Each c As DataGridViewColumn In dgv.Columns
                If c.Visible Then total += c.Width
            Next
            Dim rowsRect As New Rectangle(origin.X, origin.Y + top, dgv.ClientSize.Width, dgv.ClientSize.Height - top)
            Dim lastBottom = rowsRect.Top
            For i = Math.Max(dgv.FirstDisplayedScrollingRowIndex, 0) To dgv.RowCount - 1
                Dim r = dgv.GetRowDisplayRectangle(i, False)
                If r.Height = 0 Then Exit For
                r.Offset(origin)
                r.Height = Math.Min(r.Height, View.BaseRowHeight())
                ' In this stub every displayed row becomes a GridDataRowInfo, group rows included,
                ' whereas the real view info gives group rows a GridGroupRowInfo.
                RowsInfo.Add(New GridDataRowInfo(View.HandleAt(i), r, View))
                lastBottom = r.Bottom
            Next
            ViewRects.Rows = rowsRect
            ViewRects.EmptyRows = New Rectangle(rowsRect.Left, lastBottom, rowsRect.Width, Math.Max(0, rowsRect.Bottom - lastBottom))
            ViewRects.ColumnPanel = New Rectangle(origin.X, origin.Y, dgv.ClientSize.Width, top)
            ViewRects.ColumnTotalWidth = total
            ViewRects.MinIndicatorWidth = indicator
            ViewRects.IndicatorWidth = indicator
            ViewRects.Client = New Rectangle(origin, dgv.ClientSize)
            Bounds = ViewRects.Client
        End Sub

        Public Function GetGridRowInfo(rowHandle As Integer) As GridRowInfo
            Return RowsInfo.FirstOrDefault(Function(r) r.RowHandle = rowHandle)
        End Function

        Public Function GetGridCellInfo(rowHandle As Integer, column As GridColumn) As GridCellInfo
            Dim ri = GetGridRowInfo(rowHandle)
            Dim r = View.GetCellBounds(rowHandle, column)
            If r.IsEmpty AndAlso ri Is Nothing Then Return Nothing
            r.Offset(View.ToGridPoint(Point.Empty))
            Return New GridCellInfo(rowHandle, column, r, ri)
        End Function

        Public Function GetGridCellInfo(hitInfo As GridHitInfo) As GridCellInfo
            Return GetGridCellInfo(hitInfo.RowHandle, hitInfo.Column)
        End Function

        ''' <summary>The preview section height of a row.</summary>
        Public Function CalcRowPreviewHeight(rowHandle As Integer) As Integer
            Return If(View.IsDataRow(rowHandle), View.PreviewHeight(), 0)
        End Function
    End Class

    Public Class GridViewPainter
        Public ReadOnly Property ElementsPainter As New GridElementsPainter
    End Class

    Public Class GridElementsPainter
        Public ReadOnly Property DetailButton As New ObjectPainter
        Public ReadOnly Property Indicator As New ObjectPainter
        Public ReadOnly Property Column As New ObjectPainter
    End Class

    Public Class GridRowInfo
        Inherits ObjectInfoArgs
        Public Sub New(rowHandle As Integer, bounds As Rectangle, view As GridView)
            Me.RowHandle = rowHandle
            Me.Bounds = bounds
            Me.View = view
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property View As GridView
        Public ReadOnly Property ViewInfo As GridViewInfo
            Get
                ' Each read builds and calculates a new GridViewInfo for the view, unlike
                ' DevExpress, where a row info refers to the view info that holds it.
                Return New GridViewInfo(View)
            End Get
        End Property
        Public ReadOnly Property IsMasterRowEmpty As Boolean
            Get
                Return View Is Nothing OrElse Not View.IsMasterRow(RowHandle)
            End Get
        End Property
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property Paint As New RowPaint
    End Class

    Public Class GridDataRowInfo
        Inherits GridRowInfo
        Public Sub New(rowHandle As Integer, bounds As Rectangle, view As GridView)
            MyBase.New(rowHandle, bounds, view)
        End Sub
    End Class

    Public Class GridGroupRowInfo
        Inherits GridRowInfo
        Public Sub New(rowHandle As Integer, bounds As Rectangle, view As GridView)
            MyBase.New(rowHandle, bounds, view)
            GroupText = view.GetGroupRowText(rowHandle)
            ButtonBounds = New Rectangle(bounds.X + 4, bounds.Y + (bounds.Height - 9) \ 2, 9, 9)
        End Sub
        Public Property GroupText As String
        Public Property ButtonBounds As Rectangle
        Public ReadOnly Property Column As GridColumn
            Get
                Return View.GroupOf(RowHandle)?.Column
            End Get
        End Property
    End Class

    ''' <summary>Fills a row's background in an appearance.</summary>
    Public Class RowPaint
        Public Sub FillRectangle(cache As GraphicsCache, appearance As AppearanceObject, bounds As Rectangle)
            Using b As New SolidBrush(If(appearance Is Nothing OrElse appearance.BackColor.IsEmpty, SystemColors.Control, appearance.BackColor))
                cache.Graphics.FillRectangle(b, bounds)
            End Using
        End Sub
    End Class

    Public Class GridCellInfo
        Public Sub New(rowHandle As Integer, column As GridColumn, bounds As Rectangle, rowInfo As GridRowInfo)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Bounds = bounds
            Me.RowInfo = rowInfo
            CellValueRect = bounds
            CellButtonRect = Rectangle.Empty
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property CellValueRect As Rectangle
        Public ReadOnly Property CellButtonRect As Rectangle
        Public ReadOnly Property RowInfo As GridRowInfo
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class IndicatorObjectInfoArgs
        Inherits ObjectInfoArgs
        Public Property ImageCollection As Object
        Public Property ImageIndex As Integer = -1
        Public Property IsRowIndicator As Boolean = True
    End Class

    Public Class GridColumnInfoArgs
        Inherits ObjectInfoArgs
        Public ReadOnly Property InnerElements As New List(Of Object)
        Public Property Column As GridColumn
    End Class

End Namespace
