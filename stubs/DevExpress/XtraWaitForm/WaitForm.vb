' Stand-in for DevExpress.XtraWaitForm: the wait form with caption and description, and the progress panel control.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Namespace DevExpress.XtraWaitForm

    ''' <summary>An animated "wait" indicator with a caption and a description.</summary>
    Public Class ProgressPanel
        Inherits Control

        Private ReadOnly fTimer As New Timer With {.Interval = 80}
        Private fStep As Integer
        Private fCaption As String = "Please Wait"
        Private fDescription As String = "Loading ..."

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
            AddHandler fTimer.Tick, Sub()
                                        fStep = (fStep + 1) Mod 8
                                        Invalidate()
                                    End Sub
        End Sub

        ''' <summary>
        ''' Appearance, AppearanceCaption, AppearanceDescription, AutoHeight and AutoWidth are
        ''' stored but never read in this stub; OnPaint draws both texts in the control's Font and
        ''' ForeColor. In DevExpress, the caption and description are painted with their own
        ''' appearances.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property AppearanceDescription As New AppearanceObject
        Public Property AutoHeight As Boolean
        Public Property AutoWidth As Boolean
        Public Property StyleController As Object
        Public Property ShowCaption As Boolean = True
        Public Property ShowDescription As Boolean = True
        Public Property AnimationToTextDistance As Integer = 10
        Public Property BarAnimationElementThickness As Integer

        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = value : Invalidate()
            End Set
        End Property

        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                fDescription = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            fTimer.Enabled = Visible
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim cy = Height \ 2
            For i = 0 To 7
                Dim a = i * Math.PI / 4
                Dim c = If(i = fStep, Color.SteelBlue, Color.LightGray)
                Using b As New SolidBrush(c)
                    e.Graphics.FillEllipse(b, CSng(18 + Math.Cos(a) * 10 - 3), CSng(cy + Math.Sin(a) * 10 - 3), 6.0F, 6.0F)
                End Using
            Next
            Dim x = 36 + AnimationToTextDistance
            Dim r As New Rectangle(x, 0, Math.Max(0, Width - x), Height)
            Dim text = If(ShowCaption, fCaption, String.Empty) & If(ShowDescription AndAlso Not String.IsNullOrEmpty(fDescription), vbCrLf & fDescription, String.Empty)
            TextRenderer.DrawText(e.Graphics, text, Font, r, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then fTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A wait form: SetCaption/SetDescription change its texts.</summary>
    Public Class WaitForm
        Inherits XtraForm

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
        End Sub

        Public Overridable Sub SetCaption(caption As String)
            Text = caption
        End Sub

        Public Overridable Sub SetDescription(description As String)
        End Sub

        Public Overridable Sub ProcessCommand(cmd As [Enum], arg As Object)
        End Sub
    End Class

    ''' <summary>The wait form shown by ShowDefaultWaitForm: a ProgressPanel and an optional progress bar.</summary>
    Public Class DefaultWaitForm
        Inherits WaitForm

        Private ReadOnly fPanel As New ProgressPanel With {.Dock = DockStyle.Fill}
        Private ReadOnly fBar As New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 12, .Visible = False}

        Public Sub New()
            ClientSize = New Size(260, 66)
            BackColor = Color.White
            Padding = New Padding(6)
            Controls.Add(fPanel)
            Controls.Add(fBar)
        End Sub

        Public Overrides Sub SetCaption(caption As String)
            MyBase.SetCaption(caption)
            fPanel.Caption = caption
        End Sub

        Public Overrides Sub SetDescription(description As String)
            fPanel.Description = description
        End Sub

        Friend Sub ShowProgress(show As Boolean)
            fBar.Visible = show
        End Sub

        Friend Sub SetProgress(value As Integer)
            fBar.Visible = True
            fBar.Value = Math.Max(0, Math.Min(100, value))
            Refresh()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.Silver, ButtonBorderStyle.Solid)
        End Sub
    End Class

End Namespace
