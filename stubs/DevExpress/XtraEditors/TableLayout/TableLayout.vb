' Stand-in for DevExpress.XtraEditors.TableLayout: table templates (columns, rows, spans, elements) for tiles and list items.
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.TableLayout

    Public Enum TableDefinitionLengthType
        [Default]
        Pixel
        Star
        Percent
    End Enum

    Public Class TableDefinitionLength
        Public Property Type As TableDefinitionLengthType = TableDefinitionLengthType.Star
        Public Property Value As Double = 1
    End Class

    Public Class TableColumnDefinition
        Public ReadOnly Property Length As New TableDefinitionLength
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
    End Class

    Public Class TableRowDefinition
        Public ReadOnly Property Length As New TableDefinitionLength
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
    End Class

    Public Class TableSpan
        Public Property RowIndex As Integer
        Public Property ColumnIndex As Integer
        Public Property RowSpan As Integer = 1
        Public Property ColumnSpan As Integer = 1
    End Class

    Public Class TemplatedItemImageOptions
        Public Property ImageAlignment As TileItemContentAlignment
        Public Property ImageScaleMode As TileItemImageScaleMode
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
    End Class

    Public Class TileItemElementAppearances
        Public ReadOnly Property Normal As New AppearanceObject
        Public ReadOnly Property Hovered As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
        Public ReadOnly Property Selected As New AppearanceObject
    End Class

    ''' <summary>A text or field element placed in a cell of a table template.</summary>
    Public Class TemplatedItemElement
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Text As String = ""
        Public Property RowIndex As Integer
        Public Property ColumnIndex As Integer
        Public Property TextLocation As Point
        Public Property TextAlignment As TileItemContentAlignment
        Public Property AnchorAlignment As AnchorAlignment
        Public Property Visible As Boolean = True
        Public ReadOnly Property Appearance As New TileItemElementAppearances
        Public ReadOnly Property ImageOptions As New TemplatedItemImageOptions
    End Class

    Public Class TemplatedItemElementCollection
        Inherits System.Collections.ObjectModel.Collection(Of TemplatedItemElement)
        Default Public Overloads ReadOnly Property Item(name As String) As TemplatedItemElement
            Get
                Return Me.FirstOrDefault(Function(e) e.Name = name OrElse e.FieldName = name)
            End Get
        End Property
    End Class

    Public Class TableColumnDefinitionCollection
        Inherits System.Collections.ObjectModel.Collection(Of TableColumnDefinition)
    End Class

    Public Class TableRowDefinitionCollection
        Inherits System.Collections.ObjectModel.Collection(Of TableRowDefinition)
    End Class

    Public Class TableSpanCollection
        Inherits System.Collections.ObjectModel.Collection(Of TableSpan)
    End Class

    ''' <summary>A table template: column and row sizes, spans and the elements placed in its cells.</summary>
    Public Class ItemTemplateBase
        Public Property Name As String = ""
        Public ReadOnly Property Columns As New TableColumnDefinitionCollection
        Public ReadOnly Property Rows As New TableRowDefinitionCollection
        Public ReadOnly Property Spans As New TableSpanCollection
        Public ReadOnly Property Elements As New TemplatedItemElementCollection

        ''' <summary>Lays the elements out in a TableLayoutPanel; getText gives each element's text.</summary>
        Public Function CreateControl(getText As Func(Of TemplatedItemElement, String)) As TableLayoutPanel
            Return BuildTable(Columns, Rows, Spans, Elements, getText)
        End Function

        Friend Shared Function BuildTable(cols As IList(Of TableColumnDefinition), rows As IList(Of TableRowDefinition), spans As IList(Of TableSpan), elements As IEnumerable(Of TemplatedItemElement), getText As Func(Of TemplatedItemElement, String)) As TableLayoutPanel
            Dim t As New TableLayoutPanel With {.ColumnCount = Math.Max(cols.Count, 1), .RowCount = Math.Max(rows.Count, 1), .Margin = Padding.Empty, .Padding = New Padding(2)}
            For Each c In cols
                t.ColumnStyles.Add(If(c.Length.Type = TableDefinitionLengthType.Pixel, New ColumnStyle(SizeType.Absolute, CSng(c.Length.Value)), New ColumnStyle(SizeType.Percent, CSng(c.Length.Value))))
            Next
            If cols.Count = 0 Then t.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            For Each r In rows
                t.RowStyles.Add(If(r.Length.Type = TableDefinitionLengthType.Pixel, New RowStyle(SizeType.Absolute, CSng(r.Length.Value)), New RowStyle(SizeType.Percent, CSng(r.Length.Value))))
            Next
            If rows.Count = 0 Then t.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            For Each el In elements
                If Not el.Visible Then Continue For
                ' Each visible element becomes a plain text Label, and its ImageOptions,
                ' AnchorAlignment and Hovered, Pressed and Selected appearances are not used here,
                ' whereas DevExpress template elements can also show images and change appearance
                ' with the item's state.
                Dim lbl As New Label With {.Text = getText(el), .Dock = DockStyle.Fill, .AutoEllipsis = True, .Margin = New Padding(el.TextLocation.X, el.TextLocation.Y, 0, 0)}
                Select Case el.TextAlignment
                    ' Top, middle and bottom alignments are all reduced to a vertically centred
                    ' alignment here, while DevExpress places template text at the top, middle or
                    ' bottom as the alignment names.
                    Case TileItemContentAlignment.MiddleRight, TileItemContentAlignment.TopRight, TileItemContentAlignment.BottomRight
                        lbl.TextAlign = ContentAlignment.MiddleRight
                    Case TileItemContentAlignment.MiddleCenter, TileItemContentAlignment.TopCenter, TileItemContentAlignment.BottomCenter
                        lbl.TextAlign = ContentAlignment.MiddleCenter
                    Case Else
                        lbl.TextAlign = ContentAlignment.MiddleLeft
                End Select
                If el.Appearance.Normal.Options.UseFont Then lbl.Font = el.Appearance.Normal.Font
                If Not el.Appearance.Normal.ForeColor.IsEmpty Then lbl.ForeColor = el.Appearance.Normal.ForeColor
                t.Controls.Add(lbl, Math.Min(el.ColumnIndex, t.ColumnCount - 1), Math.Min(el.RowIndex, t.RowCount - 1))
                Dim sp = spans.FirstOrDefault(Function(s) s.RowIndex = el.RowIndex AndAlso s.ColumnIndex = el.ColumnIndex)
                If sp IsNot Nothing Then
                    t.SetColumnSpan(lbl, Math.Max(1, sp.ColumnSpan))
                    t.SetRowSpan(lbl, Math.Max(1, sp.RowSpan))
                End If
            Next
            Return t
        End Function
    End Class

End Namespace
