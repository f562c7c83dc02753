' Stand-in for DevExpress.XtraGrid.Views.BandedGrid: grid views whose columns sit under band headers.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid.Views.BandedGrid

    Public Class BandedGridColumn
        Inherits GridColumn

        Private fOwnerBand As GridBand

        Public Property OwnerBand As GridBand
            Get
                Return fOwnerBand
            End Get
            Set(value As GridBand)
                If value Is fOwnerBand Then Return
                fOwnerBand?.Columns.Remove(Me)
                If value IsNot Nothing AndAlso Not value.Columns.Contains(Me) Then value.Columns.Add(Me) Else fOwnerBand = value
            End Set
        End Property

        Friend Sub SetOwnerBand(band As GridBand)
            fOwnerBand = band
        End Sub

        Public Property RowIndex As Integer
        Public Property RowCount As Integer = 1
        Public Property ColIndex As Integer
        Public Property AutoFillDown As Boolean
    End Class

    Public Class BandedGridColumnCollection
        Inherits GridColumnCollection
        Public Sub New(view As ColumnView)
            MyBase.New(view)
        End Sub
        Default Public Shadows ReadOnly Property Item(index As Integer) As BandedGridColumn
            Get
                Return CType(MyBase.Item(index), BandedGridColumn)
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(fieldName As String) As BandedGridColumn
            Get
                Return CType(If(ColumnByFieldName(fieldName), MyBase.ColumnByName(fieldName)), BandedGridColumn)
            End Get
        End Property
        Public Shadows Function ColumnByName(name As String) As BandedGridColumn
            Return CType(MyBase.ColumnByName(name), BandedGridColumn)
        End Function
        Public Shadows Function AddField(fieldName As String) As BandedGridColumn
            Return CType(MyBase.AddField(fieldName), BandedGridColumn)
        End Function
        Public Shadows Function AddVisible(fieldName As String, Optional caption As String = Nothing) As BandedGridColumn
            Return CType(MyBase.AddVisible(fieldName, caption), BandedGridColumn)
        End Function
        ' A column taken out of the view leaves its band too.
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = TryCast(Items(index), BandedGridColumn)
            MyBase.RemoveItem(index)
            c?.OwnerBand?.Columns.Remove(c)
        End Sub
        Protected Overrides Sub ClearItems()
            Dim cols = Items.OfType(Of BandedGridColumn).ToList()
            MyBase.ClearItems()
            For Each c In cols : c.OwnerBand?.Columns.Remove(c) : Next
        End Sub
    End Class

    ''' <summary>The columns of one band (kept in order of position).</summary>
    Public Class GridBandColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of BandedGridColumn)

        Private ReadOnly fBand As GridBand

        Friend Sub New(band As GridBand)
            fBand = band
        End Sub

        Public Sub AddRange(columns As BandedGridColumn())
            For Each c In columns : Add(c) : Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As BandedGridColumn
            Get
                Return Me.FirstOrDefault(Function(c) c.Name = name OrElse c.FieldName = name)
            End Get
        End Property

        Public Function MoveTo(newIndex As Integer, column As BandedGridColumn) As Boolean
            If Not Contains(column) Then Return False
            MyBase.RemoveItem(IndexOf(column))
            MyBase.InsertItem(Math.Min(newIndex, Count), column)
            fBand.View?.LayoutChanged()
            Return True
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As BandedGridColumn)
            If item.OwnerBand IsNot Nothing AndAlso item.OwnerBand IsNot fBand Then item.OwnerBand.Columns.Remove(item)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            item.SetOwnerBand(fBand)
            fBand.View?.LayoutChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            c.SetOwnerBand(Nothing)
            fBand.View?.LayoutChanged()
        End Sub
    End Class

    Public Class OptionsBand
        Public Property AllowHotTrack As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowPress As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property ShowCaption As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
    End Class

    Public Class GridBand
        Inherits Component

        Private fVisible As Boolean = True
        Private fWidth As Integer = 75

        Public Sub New()
            Columns = New GridBandColumnCollection(Me)
            Children = New GridBandCollection(Nothing) With {.ParentBand = Me}
        End Sub

        Friend Property View As BandedGridView
        Public Property ParentBand As GridBand
        Public ReadOnly Property Columns As GridBandColumnCollection
        Public ReadOnly Property Children As GridBandCollection
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Image As Image
        Public Property ImageAlignment As StringAlignment
        Public Property MinWidth As Integer = 10
        Public Property RowCount As Integer = 1
        Public Property VisibleIndex As Integer
        Public Property Tag As Object
        Public Property Fixed As FixedStyle
        Public Property AutoFillDown As Boolean
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsBand As New OptionsBand

        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value
                View?.LayoutChanged()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return fWidth
            End Get
            Set(value As Integer)
                fWidth = value
                View?.LayoutChanged()
            End Set
        End Property

        ''' <summary>
        ''' For a child band this stub gives -1, because its View's Bands holds only top-level
        ''' bands; DevExpress gives the band's position within whichever collection holds it.
        ''' </summary>
        Public ReadOnly Property Index As Integer
            Get
                Return If(View Is Nothing, -1, View.Bands.IndexOf(Me))
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class GridBandCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridBand)

        Private ReadOnly fView As BandedGridView
        Friend Property ParentBand As GridBand

        Public Sub New(view As BandedGridView)
            fView = view
        End Sub

        Public Sub AddRange(bands As GridBand())
            For Each b In bands : Add(b) : Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As GridBand
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name OrElse b.Caption = name)
            End Get
        End Property

        Public Overloads Function Add() As GridBand
            Dim b As New GridBand
            Add(b)
            Return b
        End Function

        Public Function AddBand(caption As String) As GridBand
            Dim b = Add()
            b.Caption = caption
            Return b
        End Function

        Public Function MoveTo(newIndex As Integer, band As GridBand) As Boolean
            If Not Contains(band) Then Return False
            MyBase.RemoveItem(IndexOf(band))
            MyBase.InsertItem(Math.Min(newIndex, Count), band)
            OwnerView?.LayoutChanged()
            Return True
        End Function

        Private ReadOnly Property OwnerView As BandedGridView
            Get
                Return If(fView, ParentBand?.View)
            End Get
        End Property

        Public Function FirstVisibleBand() As GridBand
            Return Me.FirstOrDefault(Function(b) b.Visible)
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridBand)
            MyBase.InsertItem(index, item)
            item.View = OwnerView
            item.ParentBand = ParentBand
            OwnerView?.LayoutChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            OwnerView?.LayoutChanged()
        End Sub
    End Class

    Public Class BandedGridView
        Inherits GridView

        Public Sub New()
            MyBase.New()
            Bands = New GridBandCollection(Me)
        End Sub

        Public Sub New(ownerGrid As GridControl)
            Me.New()
            GridControl = ownerGrid
        End Sub

        Public ReadOnly Property Bands As GridBandCollection
        Public Property BandPanelRowHeight As Integer = -1
        Public Property MinBandPanelRowCount As Integer = 1

        Protected Overrides Function CreateColumnCollection() As GridColumnCollection
            Return New BandedGridColumnCollection(Me)
        End Function

        Public Shadows ReadOnly Property Columns As BandedGridColumnCollection
            Get
                Return CType(MyBase.Columns, BandedGridColumnCollection)
            End Get
        End Property

        Protected Friend Overrides Function CreateColumn() As GridColumn
            Return New BandedGridColumn
        End Function

        Public Shadows Property FocusedColumn As BandedGridColumn
            Get
                Return TryCast(MyBase.FocusedColumn, BandedGridColumn)
            End Get
            Set(value As BandedGridColumn)
                MyBase.FocusedColumn = value
            End Set
        End Property

        Private Iterator Function AllBands(list As IEnumerable(Of GridBand)) As IEnumerable(Of GridBand)
            For Each b In list
                Yield b
                For Each c In AllBands(b.Children)
                    Yield c
                Next
            Next
        End Function

        ''' <summary>The bottom-level visible bands in display order.</summary>
        Friend Function LeafBands() As List(Of GridBand)
            Dim result As New List(Of GridBand)
            For Each b In OrderBands(Bands)
                AddLeaves(b, result)
            Next
            Return result
        End Function

        Private Shared Function OrderBands(list As IEnumerable(Of GridBand)) As IEnumerable(Of GridBand)
            Return list.Where(Function(b) b.Visible).OrderBy(Function(b) If(b.Fixed = FixedStyle.Left, 0, If(b.Fixed = FixedStyle.Right, 2, 1)))
        End Function

        Private Sub AddLeaves(b As GridBand, result As List(Of GridBand))
            If b.Children.Count = 0 Then
                result.Add(b)
            Else
                For Each c In OrderBands(b.Children)
                    AddLeaves(c, result)
                Next
            End If
        End Sub

        ' Columns of a band's lower rows are shown in one row here, so they keep their widths and scroll.
        Protected Friend Overrides Function AutoWidthApplies() As Boolean
            Return MyBase.AutoWidthApplies() AndAlso Not Columns.OfType(Of BandedGridColumn).Any(Function(c) c.Visible AndAlso c.RowIndex > 0)
        End Function

        Protected Friend Overrides Function GetDisplayColumns() As GridColumn()
            Dim leaves = LeafBands()
            If leaves.Count = 0 Then Return MyBase.GetDisplayColumns()
            Dim result As New List(Of GridColumn)
            For Each b In leaves
                Dim cols = b.Columns.Where(Function(c) c.Visible AndAlso (OptionsView.ShowGroupedColumns OrElse c.GroupIndex < 0)).
                    OrderBy(Function(c) c.RowIndex).ThenBy(Function(c) c.ColIndex).ThenBy(Function(c) c.VisibleIndex).ToList()
                result.AddRange(cols)
            Next
            For Each c In MyBase.GetDisplayColumns()
                If Not result.Contains(c) AndAlso TryCast(c, BandedGridColumn)?.OwnerBand Is Nothing AndAlso Bands.Count = 0 Then result.Add(c)
            Next
            Return result.ToArray()
        End Function

        Private ReadOnly Property ShowsBands As Boolean
            Get
                Return OptionsView.ShowBands AndAlso Bands.Any(Function(b) b.Visible AndAlso b.OptionsBand.ShowCaption AndAlso b.Caption <> "")
            End Get
        End Property

        Protected Friend Overrides Sub AdjustHeaderHeight()
            If fDgv Is Nothing Then Return
            fDgv.ColumnHeadersHeight = If(ColumnPanelRowHeight > 0, ColumnPanelRowHeight, 24) + If(ShowsBands, If(BandPanelRowHeight > 0, BandPanelRowHeight, 22), 0)
        End Sub

        Protected Friend Overrides Sub PaintHeader(e As DataGridViewCellPaintingEventArgs)
            If Not ShowsBands OrElse e.ColumnIndex < 0 Then Return
            Dim bandHeight = If(BandPanelRowHeight > 0, BandPanelRowHeight, 22)
            Dim r = e.CellBounds
            Dim lower As New Rectangle(r.X, r.Y + bandHeight, r.Width, r.Height - bandHeight)
            e.Graphics.FillRectangle(SystemBrushes.Control, r)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, lower.X, lower.Y, lower.Width - 1, lower.Height - 1)
            TextRenderer.DrawText(e.Graphics, CStr(If(e.Value, "")), If(e.CellStyle.Font, fDgv.Font), New Rectangle(lower.X + 3, lower.Y, lower.Width - 6, lower.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            e.Handled = True
        End Sub

        Friend Overrides Sub OnDgvPainted(e As PaintEventArgs)
            MyBase.OnDgvPainted(e)
            If fDgv Is Nothing OrElse Not ShowsBands OrElse Not fDgv.ColumnHeadersVisible Then Return
            Dim bandHeight = If(BandPanelRowHeight > 0, BandPanelRowHeight, 22)
            For Each b In LeafBands()
                Dim left = Integer.MaxValue, right = Integer.MinValue
                For Each c In b.Columns
                    Dim i = DgvIndexOf(c)
                    If i < 0 Then Continue For
                    Dim r = fDgv.GetColumnDisplayRectangle(i, False)
                    If r.Width <= 0 Then Continue For
                    left = Math.Min(left, r.Left)
                    right = Math.Max(right, r.Right)
                Next
                If left >= right Then Continue For
                Dim box As New Rectangle(left, 0, right - left, bandHeight)
                e.Graphics.FillRectangle(SystemBrushes.Control, box)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, box.X, box.Y, box.Width - 1, box.Height - 1)
                If b.OptionsBand.ShowCaption Then
                    Using f As New Font(fDgv.Font, FontStyle.Bold)
                        TextRenderer.DrawText(e.Graphics, b.Caption, f, box, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    End Using
                End If
            Next
        End Sub

        Protected Overrides Sub SaveLayoutCore(root As XElement)
            MyBase.SaveLayoutCore(root)
            For Each b In AllBands(Bands)
                root.Add(New XElement("Band", New XAttribute("Name", b.Name), New XAttribute("Caption", b.Caption), New XAttribute("Visible", b.Visible), New XAttribute("Width", b.Width),
                                      New XAttribute("Columns", String.Join(";", b.Columns.Select(Function(c) If(c.Name <> "", c.Name, c.FieldName)))),
                                      New XAttribute("Rows", String.Join(";", b.Columns.Select(Function(c) c.RowIndex)))))
            Next
        End Sub

        Protected Overrides Sub RestoreLayoutCore(root As XElement, options As OptionsLayoutGrid)
            MyBase.RestoreLayoutCore(root, options)
            Dim all = AllBands(Bands).ToList()
            For Each x In root.Elements("Band")
                Dim b = all.FirstOrDefault(Function(k) k.Name = CStr(x.Attribute("Name")) AndAlso k.Name <> "")
                If b Is Nothing Then b = all.FirstOrDefault(Function(k) k.Caption = CStr(x.Attribute("Caption")))
                If b Is Nothing Then Continue For
                b.Visible = CBool(x.Attribute("Visible"))
                b.Width = CInt(x.Attribute("Width"))
                Dim i = 0
                Dim rows = If(CStr(x.Attribute("Rows")), "").Split(";"c)
                For Each key In CStr(x.Attribute("Columns")).Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim c = Columns.FirstOrDefault(Function(k) k.Name = key OrElse (k.Name = "" AndAlso k.FieldName = key))
                    If c Is Nothing Then Continue For
                    If i < rows.Length AndAlso IsNumeric(rows(i)) Then CType(c, BandedGridColumn).RowIndex = CInt(rows(i))
                    If CType(c, BandedGridColumn).OwnerBand IsNot b Then b.Columns.Add(CType(c, BandedGridColumn))
                    b.Columns.MoveTo(i, CType(c, BandedGridColumn))
                    i += 1
                Next
            Next
        End Sub
    End Class

    Public Class AdvBandedGridView
        Inherits BandedGridView

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ownerGrid As GridControl)
            MyBase.New(ownerGrid)
        End Sub

        ''' <summary>Moves a column into its band at a row and position.</summary>
        Public Sub SetColumnPosition(column As BandedGridColumn, rowIndex As Integer, colIndex As Integer)
            If column Is Nothing Then Return
            column.RowIndex = rowIndex
            column.ColIndex = colIndex
            If column.OwnerBand IsNot Nothing Then
                Dim same = column.OwnerBand.Columns.Where(Function(c) c.RowIndex = rowIndex AndAlso c IsNot column).ToList()
                Dim pos = 0
                For Each c In column.OwnerBand.Columns.ToList()
                    If c.RowIndex < rowIndex Then pos += 1
                Next
                column.OwnerBand.Columns.MoveTo(Math.Min(pos + colIndex, column.OwnerBand.Columns.Count - 1), column)
                For i = 0 To same.Count - 1
                    same(i).ColIndex = If(i < colIndex, i, i + 1)
                Next
            End If
            column.Visible = True
            LayoutChanged()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid.ViewInfo

    Public Class BandedGridViewInfo
        Inherits DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo
        Public Sub New(view As BandedGridView)
            MyBase.New(view)
        End Sub

        Protected Overridable Function GetFooterPanelHeight() As Integer
            Return If(View.FooterPanelHeight > 0, View.FooterPanelHeight, 22)
        End Function

        Public ReadOnly Property FooterPanelHeight As Integer
            Get
                Return GetFooterPanelHeight()
            End Get
        End Property
    End Class

    Public Class AdvBandedGridViewInfo
        Inherits BandedGridViewInfo
        Public Sub New(view As AdvBandedGridView)
            MyBase.New(view)
        End Sub
    End Class

End Namespace
