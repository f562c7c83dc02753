' Stand-in for DevExpress.XtraCharts: a chart control that holds the settings it is given and draws its bound series plainly.
Imports System.Drawing.Imaging
Imports System.IO

Namespace DevExpress.XtraCharts

    Public Enum ViewType
        Bar
        StackedBar
        Point
        Line
        StepLine
        Spline
        Area
        StackedArea
        Pie
        Doughnut
        Bar3D
        Line3D
        Area3D
        Pie3D
    End Enum

    Public Enum ScaleType
        Auto
        Qualitative
        Numerical
        DateTime
    End Enum

    Public Class AxisLabel
        Public Property TextPattern As String = String.Empty
    End Class

    Public Class Axis
        Public Property VisibleInPanesSerializable As String
        Public ReadOnly Property Label As New AxisLabel
    End Class

    Public Class Diagram
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class XYDiagram
        Inherits Diagram
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Diagram3D
        Inherits Diagram
        ''' <summary>
        ''' Runtime rotation, scrolling and zooming are only stored. The stub offers no mouse
        ''' interaction with a 3D diagram.
        ''' </summary>
        Public Property RuntimeRotation As Boolean
        Public Property RuntimeScrolling As Boolean
        Public Property RuntimeZooming As Boolean
    End Class

    Public Class SeriesViewBase
        Implements ISupportInitialize
        Public Sub New()
        End Sub
        Friend Sub New(type As ViewType)
            ViewType = type
        End Sub
        Friend Property ViewType As ViewType
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LineSeriesView
        Inherits SeriesViewBase
        Public Sub New()
            MyBase.New(ViewType.Line)
        End Sub
    End Class

    Public Class SeriesBase
        Friend Owner As ChartControl
        Public Property ArgumentDataMember As String
        Public Property ArgumentScaleType As ScaleType
        Public Property SeriesColorizer As Object
        Public Property SeriesDataMember As String
        Public Property ValueDataMembersSerializable As String
        Public Property View As SeriesViewBase = New LineSeriesView
        Private fLabelsVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property LabelsVisibility As DevExpress.Utils.DefaultBoolean
            Get
                Return fLabelsVisibility
            End Get
            Set(value As DevExpress.Utils.DefaultBoolean)
                fLabelsVisibility = value
                Owner?.Invalidate()
            End Set
        End Property

        Public Sub ChangeView(type As ViewType)
            View = If(type = ViewType.Line, New LineSeriesView, New SeriesViewBase(type))
            Owner?.OnViewChanged()
        End Sub
    End Class

    Public Class Series
        Inherits SeriesBase
        Public Sub New()
        End Sub
        Public Sub New(name As String, type As ViewType)
            Me.Name = name
            ChangeView(type)
        End Sub
        Public Property Name As String
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property MaxHorizontalPercentage As Double = 100
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>
    ''' Holds the chart settings and data source. The series template is bound to the data source's rows (a series per
    ''' SeriesDataMember value, a point per row from ArgumentDataMember and the first value member); the points are drawn
    ''' as bars, or as lines for the line, spline, area and point views, over their argument labels with a value scale.
    ''' </summary>
    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private fDataSource As Object
        Private fDiagram As Diagram = New XYDiagram
        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Chocolate, Color.Teal, Color.HotPink}

        Public Event BoundDataChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.White
            SeriesTemplate.Owner = Me
        End Sub

        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property SeriesTemplate As New SeriesBase
        Public Property SeriesDataMember As String
        ''' <summary>
        ''' Series given here are stored but never drawn, since painting uses only the series
        ''' template bound to DataSource. DevExpress also draws these series.
        ''' </summary>
        Public Property SeriesSerializable As Series() = {}

        Public Property Diagram As Diagram
            Get
                Return fDiagram
            End Get
            Set(value As Diagram)
                fDiagram = value
                Invalidate()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                Dim old = TryCast(ListBindingHelper.GetList(fDataSource), IBindingList)
                If old IsNot Nothing Then RemoveHandler old.ListChanged, AddressOf Data_ListChanged
                fDataSource = value
                Dim list = TryCast(ListBindingHelper.GetList(value), IBindingList)
                If list IsNot Nothing Then AddHandler list.ListChanged, AddressOf Data_ListChanged
                Invalidate()
                RaiseEvent BoundDataChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub OnViewChanged()
            Dim is3D = SeriesTemplate.View.ViewType.ToString().EndsWith("3D")
            If is3D AndAlso Not TypeOf fDiagram Is Diagram3D Then fDiagram = New Diagram3D
            If Not is3D AndAlso Not TypeOf fDiagram Is XYDiagram Then fDiagram = New XYDiagram
            Invalidate()
            RaiseEvent BoundDataChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Data_ListChanged(sender As Object, e As ListChangedEventArgs)
            Invalidate()
        End Sub

        ''' <summary>The points of the series template over the data source: per series name its values by argument; the arguments in row order.</summary>
        Private Function BoundSeries(arguments As List(Of String)) As Dictionary(Of String, Dictionary(Of String, Double))
            Dim series As New Dictionary(Of String, Dictionary(Of String, Double))
            Dim list = TryCast(ListBindingHelper.GetList(fDataSource), IList)
            If list Is Nothing Then Return series
            Dim props = ListBindingHelper.GetListItemProperties(list)
            Dim find = Function(name As String) If(String.IsNullOrEmpty(name), Nothing, props.Find(name.Split(";"c)(0), True))
            Dim seriesMember = find(If(String.IsNullOrEmpty(SeriesDataMember), SeriesTemplate.SeriesDataMember, SeriesDataMember))
            Dim argumentMember = find(SeriesTemplate.ArgumentDataMember), valueMember = find(SeriesTemplate.ValueDataMembersSerializable)
            If argumentMember Is Nothing OrElse valueMember Is Nothing Then Return series
            For Each row In list
                Dim value = valueMember.GetValue(row)
                If Not IsNumeric(value) Then Continue For
                Dim name = If(seriesMember Is Nothing, String.Empty, Convert.ToString(seriesMember.GetValue(row)))
                Dim argument = Convert.ToString(argumentMember.GetValue(row))
                If Not series.ContainsKey(name) Then series(name) = New Dictionary(Of String, Double)
                series(name)(argument) = CDbl(value)
                If Not arguments.Contains(argument) Then arguments.Add(argument)
            Next
            Return series
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Dim arguments As New List(Of String)
            Dim series = BoundSeries(arguments)
            Dim type = SeriesTemplate.View.ViewType
            If series.Count = 0 Then
                TextRenderer.DrawText(g, $"{type} chart", Font, ClientRectangle, SystemColors.GrayText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Return
            End If
            Dim values = series.Values.SelectMany(Function(p) p.Values).ToList()
            Dim top = Math.Max(0, values.Max()), bottom = Math.Min(0, values.Min())
            If top = bottom Then top = bottom + 1
            ' Scale and point labels always use this fixed number format, and
            ' AxisY.Label.TextPattern is not applied, unlike DevExpress.
            Dim label = Function(v As Double) v.ToString("#,0.##")
            Dim lineHeight = Font.Height
            Dim legendWidth = If(Legend.Visible, CInt(Math.Min(Width * Legend.MaxHorizontalPercentage / 100, series.Keys.Max(Function(k) TextRenderer.MeasureText(k, Font).Width) + 28)), 0)
            Dim scaleWidth = Math.Max(TextRenderer.MeasureText(label(top), Font).Width, TextRenderer.MeasureText(label(bottom), Font).Width) + 6
            Dim plot = Rectangle.FromLTRB(8 + scaleWidth, 8 + lineHeight \ 2, Width - 8 - legendWidth, Height - 12 - lineHeight)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim y = Function(v As Double) CInt(plot.Bottom - (v - bottom) / (top - bottom) * plot.Height)
            For i = 0 To 4
                Dim v = bottom + (top - bottom) * i / 4
                g.DrawLine(Pens.Gainsboro, plot.Left, y(v), plot.Right, y(v))
                TextRenderer.DrawText(g, label(v), Font, New Rectangle(0, y(v) - lineHeight \ 2, plot.Left - 4, lineHeight), ForeColor, TextFormatFlags.Right)
            Next
            g.DrawLine(SystemPens.ControlDark, plot.Left, y(0), plot.Right, y(0))
            g.DrawLine(SystemPens.ControlDark, plot.Left, plot.Top, plot.Left, plot.Bottom)
            Dim slot = plot.Width / arguments.Count
            For a = 0 To arguments.Count - 1
                TextRenderer.DrawText(g, arguments(a), Font, New Rectangle(CInt(plot.Left + a * slot), plot.Bottom + 4, CInt(slot), lineHeight), ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.EndEllipsis)
            Next
            ' Every other view type is drawn as side-by-side bars, Pie and Doughnut included.
            ' Stacked and 3D views are neither stacked nor drawn in depth here, unlike DevExpress.
            Dim asLines = {ViewType.Point, ViewType.Line, ViewType.StepLine, ViewType.Spline, ViewType.Area, ViewType.StackedArea, ViewType.Line3D, ViewType.Area3D}.Contains(type)
            Dim barWidth = slot * 0.8 / series.Count
            Dim s = 0
            For Each item In series
                Dim color = Palette(s Mod Palette.Length)
                Dim points = arguments.Select(Function(arg, a) New With {.Argument = arg, .Index = a}).Where(Function(p) item.Value.ContainsKey(p.Argument)).
                    Select(Function(p) New Point(CInt(plot.Left + (p.Index + 0.5) * slot), y(item.Value(p.Argument)))).ToArray()
                If asLines Then
                    Using pen As New Pen(color, 2)
                        If points.Length > 1 Then g.DrawLines(pen, points)
                    End Using
                    Using brush As New SolidBrush(color)
                        For Each p In points
                            g.FillEllipse(brush, p.X - 3, p.Y - 3, 7, 7)
                        Next
                    End Using
                Else
                    Using brush As New SolidBrush(color)
                        For a = 0 To arguments.Count - 1
                            If Not item.Value.ContainsKey(arguments(a)) Then Continue For
                            Dim v = y(item.Value(arguments(a)))
                            g.FillRectangle(brush, CInt(plot.Left + a * slot + slot * 0.1 + s * barWidth), Math.Min(v, y(0)), Math.Max(1, CInt(barWidth) - 1), Math.Abs(v - y(0)))
                        Next
                    End Using
                End If
                If SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True Then
                    For a = 0 To arguments.Count - 1
                        If item.Value.ContainsKey(arguments(a)) Then TextRenderer.DrawText(g, label(item.Value(arguments(a))), Font, New Rectangle(CInt(plot.Left + a * slot), y(item.Value(arguments(a))) - lineHeight - 4, CInt(slot), lineHeight), color, TextFormatFlags.HorizontalCenter)
                    Next
                End If
                If legendWidth > 0 Then
                    Using brush As New SolidBrush(color)
                        g.FillRectangle(brush, plot.Right + 12, plot.Top + s * lineHeight + 2, lineHeight - 4, lineHeight - 4)
                    End Using
                    TextRenderer.DrawText(g, item.Key, Font, New Rectangle(plot.Right + 12 + lineHeight, plot.Top + s * lineHeight, legendWidth - 16 - lineHeight, lineHeight), ForeColor, TextFormatFlags.EndEllipsis)
                End If
                s += 1
            Next
        End Sub

        Public Sub ExportToImage(fileName As String, format As ImageFormat)
            Using bmp = Render()
                ' An Emf request to a file saves PNG data under the given name, unlike DevExpress,
                ' which writes a metafile. Only the stream overload writes EMF.
                bmp.Save(fileName, If(format.Equals(ImageFormat.Emf), ImageFormat.Png, format))
            End Using
        End Sub

        Public Sub ExportToImage(stream As Stream, format As ImageFormat)
            Using bmp = Render()
                If format.Equals(ImageFormat.Emf) Then
                    ' The metafile wraps the rendered bitmap, so the exported picture is raster
                    ' rather than the vector drawing DevExpress records.
                    WriteEmf(stream, bmp)
                Else
                    bmp.Save(stream, format)
                End If
            End Using
        End Sub

        ''' <summary>An enhanced metafile holding the picture as one bitmap record (GDI+ here cannot record one).</summary>
        Private Shared Sub WriteEmf(stream As Stream, bmp As Bitmap)
            Dim w = bmp.Width, h = bmp.Height, nb = w * h * 4, rec = 120 + nb
            Dim o As New BinaryWriter(stream)
            For Each v In {1, 88, 0, 0, w - 1, h - 1, 0, 0, w * 2645 \ 100, h * 2645 \ 100, &H464D4520, &H10000, 88 + rec + 20, 3, 1, 0, 0, 0, 1024, 768, 320, 240,
                           81, rec, 0, 0, w - 1, h - 1, 0, 0, 0, 0, w, h, 80, 40, 120, nb, 0, &HCC0020, w, h, 40, w, h, &H200001, 0, nb, 0, 0, 0, 0}
                o.Write(CInt(v))
            Next
            Dim data = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Dim row(w * 4 - 1) As Byte
            For y = h - 1 To 0 Step -1
                Runtime.InteropServices.Marshal.Copy(data.Scan0 + y * data.Stride, row, 0, row.Length)
                o.Write(row)
            Next
            bmp.UnlockBits(data)
            For Each v In {14, 20, 0, 16, 20}
                o.Write(v)
            Next
            o.Flush()
        End Sub

        Private Function Render() As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Return bmp
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraCharts.Native

    Public NotInheritable Class SeriesViewFactory
        Public Shared Function GetViewType(view As SeriesViewBase) As ViewType
            Return If(view Is Nothing, ViewType.Line, view.ViewType)
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraCharts.Designer

    ''' <summary>Shows the chart's series template settings in a property grid.</summary>
    Public Class ChartDesigner
        Private ReadOnly fChart As ChartControl

        Public Sub New(chart As ChartControl)
            fChart = chart
        End Sub

        Public Function ShowDialog() As DialogResult
            Using f As New Form With {.Text = "Chart Designer", .Size = New Size(420, 480), .StartPosition = FormStartPosition.CenterParent}
                f.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = fChart.SeriesTemplate})
                Dim r = f.ShowDialog(fChart.FindForm())
                fChart.Invalidate()
                Return r
            End Using
        End Function
    End Class

End Namespace
