''' <summary>A "loading" animation: a ring of dots turning in the middle of the control, with its Text below.</summary>
Public Class BelnorexLoading
    Inherits Control

    ''' <summary>
    ''' Ticks every 100 ms. Each tick moves fStep on by one, so the dark dot goes once round the
    ''' eight dots in 800 ms.
    ''' </summary>
    Private ReadOnly fTimer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Index, 0 to 7, of the dot drawn dark; the Mod 8 in the tick handler keeps it in that range.
    ''' </summary>
    Private fStep As Integer

    Public Sub New()
        ' Double buffering stops flicker from the repaint every 100 ms. ResizeRedraw repaints the
        ' whole control on resize, because the ring is centred.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        AddHandler fTimer.Tick, Sub()
                                    fStep = (fStep + 1) Mod 8
                                    Invalidate()
                                End Sub
    End Sub

    ''' <summary>The size of the ring of dots in pixels.</summary>
    Public Property ImageSize As Integer = 32

    ''' <summary>Whether the dots are turning.</summary>
    Public Property IsRunnning As Boolean
        Get
            ' Running is just the timer's state. When stopped, the control keeps showing its last
            ' frame.
            Return fTimer.Enabled
        End Get
        Set(value As Boolean)
            fTimer.Enabled = value
        End Set
    End Property

    Public Sub Start()
        IsRunnning = True
    End Sub

    Public Sub [Stop]()
        IsRunnning = False
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The centre sits a quarter of ImageSize above the middle, to leave room for the text.
        ' With ImageSize 32 in a 200×100 control it is (100, 42).
        Dim centre As New PointF(Width / 2.0F, Height / 2.0F - ImageSize / 4.0F)
        ' Dot diameter is an eighth of ImageSize but at least 2 px, so 32 gives 4.
        Dim dot = Math.Max(2.0F, ImageSize / 8.0F)
        For i = 0 To 7
            ' Dot 0 is at the top and the dots go clockwise, since screen Y grows downward.
            Dim a = Math.PI * 2 * i / 8 - Math.PI / 2
            Dim shade = If(i = fStep, 60, 190)
            Using b As New SolidBrush(Color.FromArgb(shade, shade, shade))
                ' Dots lie on a circle of radius ImageSize/2 − dot (12 for 32), so they stay
                ' inside the ImageSize square.
                e.Graphics.FillEllipse(b, CSng(centre.X + Math.Cos(a) * (ImageSize / 2.0F - dot) - dot / 2), CSng(centre.Y + Math.Sin(a) * (ImageSize / 2.0F - dot) - dot / 2), dot, dot)
            End Using
        Next
        Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
            e.Graphics.DrawString(Text, Font, SystemBrushes.GrayText, New RectangleF(0, centre.Y + ImageSize / 2.0F + 8, Width, Font.Height * 2), sf)
        End Using
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then fTimer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
