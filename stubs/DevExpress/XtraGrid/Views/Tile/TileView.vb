' Stand-in for DevExpress.XtraGrid.Views.Tile: the tile view; each row is a tile laid out by the tile template (or a template chosen per item).
Imports DevExpress.XtraEditors.TableLayout
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Tile.ViewInfo

Namespace DevExpress.XtraGrid.Views.Tile

    Public Enum TileViewLayoutMode
        [Default]
        List
        Kanban
        Table
    End Enum

    Public Class TileViewItemElement
        Inherits TemplatedItemElement
        Public Property Column As GridColumn
        Public Property StretchHorizontal As Boolean
        Public Property StretchVertical As Boolean
    End Class

    Public Class TileViewElementCollection
        Inherits System.Collections.ObjectModel.Collection(Of TileViewItemElement)
        Default Public Overloads ReadOnly Property Item(name As String) As TileViewItemElement
            Get
                Return Me.FirstOrDefault(Function(e) e.Name = name OrElse e.FieldName = name OrElse (e.Column IsNot Nothing AndAlso e.Column.FieldName = name))
            End Get
        End Property
    End Class

    Public Class ItemTemplate
        Inherits ItemTemplateBase
    End Class

    Public Class ItemTemplateCollection
        Inherits System.Collections.ObjectModel.Collection(Of ItemTemplate)
        Default Public Overloads ReadOnly Property Item(name As String) As ItemTemplate
            Get
                Return Me.FirstOrDefault(Function(t) t.Name = name)
            End Get
        End Property
    End Class

    Public Class TileViewOptionsTiles
        Public Property GroupTextPadding As Padding
        Public Property IndentBetweenGroups As Integer = 20
        Public Property IndentBetweenItems As Integer = 10
        Public Property ItemSize As Size = New Size(248, 120)
        Public Property LayoutMode As TileViewLayoutMode
        Public Property Orientation As Orientation = Orientation.Horizontal
        Public Property Padding As Padding
        Public Property RowCount As Integer
        Public Property ColumnCount As Integer
    End Class

    Public Class TileViewCustomItemTemplateEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, templates As ItemTemplateCollection)
            Me.RowHandle = rowHandle
            Me.Templates = templates
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Templates As ItemTemplateCollection
        Public Property Template As ItemTemplate
    End Class
    Public Delegate Sub TileViewCustomItemTemplateEventHandler(sender As Object, e As TileViewCustomItemTemplateEventArgs)

    Public Class TileViewItemClickEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
    End Class
    Public Delegate Sub TileViewItemClickEventHandler(sender As Object, e As TileViewItemClickEventArgs)

    Public Class TileView
        Inherits ColumnView

        Private fPanel As CardPanel
        Private fInfo As TileViewInfo

        Public Event CustomItemTemplate As TileViewCustomItemTemplateEventHandler
        Public Event ItemClick As TileViewItemClickEventHandler
        Public Event ItemDoubleClick As TileViewItemClickEventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ownerGrid As GridControl)
            Me.New()
            GridControl = ownerGrid
        End Sub

        Public ReadOnly Property OptionsTiles As New TileViewOptionsTiles
        Public ReadOnly Property Templates As New ItemTemplateCollection
        Public ReadOnly Property TileColumns As New TableColumnDefinitionCollection
        Public ReadOnly Property TileRows As New TableRowDefinitionCollection
        Public ReadOnly Property TileSpans As New TableSpanCollection
        Public ReadOnly Property TileTemplate As New TileViewElementCollection

        Protected Friend Overrides Function CreateColumn() As GridColumn
            Return New TileViewColumn
        End Function

        Protected Overrides Function CreateHostControl() As Control
            fPanel = New CardPanel(Me, AddressOf BuildTile)
            AddHandler fPanel.CardDoubleClick, Sub(h) RaiseEvent ItemDoubleClick(Me, New TileViewItemClickEventArgs(h))
            AddHandler fPanel.CardClick, Sub(h) RaiseEvent ItemClick(Me, New TileViewItemClickEventArgs(h))
            Rebuild()
            Return fPanel
        End Function

        ''' <summary>
        ''' Tiles get ItemSize, half of IndentBetweenItems as their margin, and the view's full
        ''' width when Orientation is vertical. LayoutMode, RowCount, ColumnCount and the group
        ''' settings are not read here, whereas the real TileView arranges its items by LayoutMode.
        ''' </summary>
        Friend Sub Rebuild()
            If fPanel Is Nothing Then Return
            fPanel.CardMargin = Math.Max(OptionsTiles.IndentBetweenItems \ 2, 1)
            fPanel.StretchToWidth = OptionsTiles.Orientation = Orientation.Vertical
            fPanel.CardSize = OptionsTiles.ItemSize
            fPanel.Rebuild()
        End Sub

        Private Function ElementText(rowHandle As Integer, el As TemplatedItemElement) As String
            Dim tile = TryCast(el, TileViewItemElement)
            If tile IsNot Nothing AndAlso tile.Column IsNot Nothing Then Return GetRowCellDisplayText(rowHandle, tile.Column)
            If el.FieldName <> "" Then
                Dim c = Columns.ColumnByFieldName(el.FieldName)
                Return If(c IsNot Nothing, GetRowCellDisplayText(rowHandle, c), Convert.ToString(GetFieldValue(GetRow(rowHandle), el.FieldName)))
            End If
            Return el.Text
        End Function

        ''' <summary>One tile: the template CustomItemTemplate picks, or the tile template.</summary>
        Private Function BuildTile(rowHandle As Integer) As Control
            ' Each tile is a WinForms TableLayoutPanel, built anew whenever the panel rebuilds,
            ' and CustomItemTemplate is raised once per build. The real TileView paints its tiles
            ' rather than hosting one control per item.
            Dim e As New TileViewCustomItemTemplateEventArgs(rowHandle, Templates)
            RaiseEvent CustomItemTemplate(Me, e)
            Dim t As TableLayoutPanel
            If e.Template IsNot Nothing Then
                t = e.Template.CreateControl(Function(el) ElementText(rowHandle, el))
            Else
                t = ItemTemplateBase.BuildTable(TileColumns, TileRows, TileSpans, TileTemplate.Cast(Of TemplatedItemElement)(), Function(el) ElementText(rowHandle, el))
            End If
            t.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Return t
        End Function

        Protected Overrides Sub OnRowsRebuilt()
            If fUpdating = 0 Then Rebuild()
        End Sub

        Public Overrides Sub LayoutChanged()
            If fUpdating = 0 AndAlso fInitializing = 0 Then Rebuild()
        End Sub

        Protected Overrides Sub OnFocusedRowMoved()
            fPanel?.ShowFocus()
        End Sub

        Protected Overrides Sub OnRowRefresh(rowHandle As Integer)
            Rebuild()
        End Sub

        Public Overrides Sub Focus()
            fPanel?.Focus()
        End Sub

        Public Shadows Function GetViewInfo() As TileViewInfo
            If fInfo Is Nothing Then fInfo = New TileViewInfo(Me)
            fInfo.ViewInfo.Bounds = If(fPanel Is Nothing, Rectangle.Empty, fPanel.ClientRectangle)
            Return fInfo
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Tile.ViewInfo

    Public Class TileViewInfo
        Inherits DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo
        Public Sub New(view As TileView)
            MyBase.New(view)
            ViewInfo = New TileViewInfoCore(view)
        End Sub
        Public ReadOnly Property ViewInfo As TileViewInfoCore
    End Class

    ''' <summary>The tiles' layout; with NeedClearVisibleItems set, CalcViewInfo builds the tiles again.</summary>
    Public Class TileViewInfoCore
        Private ReadOnly fView As TileView
        Friend Sub New(view As TileView)
            fView = view
        End Sub
        Public Property Bounds As Rectangle
        Public Property NeedClearVisibleItems As Boolean
        ''' <summary>
        ''' This only stores the bounds and, when NeedClearVisibleItems is set, rebuilds every tile.
        ''' It computes no item positions, unlike the real view info.
        ''' </summary>
        Public Sub CalcViewInfo(bounds As Rectangle)
            Me.Bounds = bounds
            If NeedClearVisibleItems Then
                NeedClearVisibleItems = False
                fView.Rebuild()
            End If
        End Sub
    End Class

End Namespace
