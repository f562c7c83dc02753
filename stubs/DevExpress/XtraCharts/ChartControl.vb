' Stand-in for DevExpress.XtraCharts: a placeholder chart control that holds the settings it is given.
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

    ''' <summary>Holds the chart settings and data source and paints a plain frame naming the view.</summary>
    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private fDataSource As Object
        Private fDiagram As Diagram = New XYDiagram

        Public Event BoundDataChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.White
            SeriesTemplate.Owner = Me
        End Sub

        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property SeriesTemplate As New SeriesBase
        Public Property SeriesDataMember As String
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
                fDataSource = value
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

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            TextRenderer.DrawText(e.Graphics, $"{SeriesTemplate.View.ViewType} chart", Font, ClientRectangle, SystemColors.GrayText,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Public Sub ExportToImage(fileName As String, format As ImageFormat)
            Using bmp = Render()
                bmp.Save(fileName, If(format.Equals(ImageFormat.Emf), ImageFormat.Png, format))
            End Using
        End Sub

        Public Sub ExportToImage(stream As Stream, format As ImageFormat)
            Using bmp = Render()
                If format.Equals(ImageFormat.Emf) Then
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
