' Stand-in for DevExpress.XtraBars.Docking: dock panels with a caption bar along a form edge, auto-hide as a narrow strip, or floating in a FloatForm.
Namespace DevExpress.XtraBars.Docking

    Public Enum DockingStyle
        Float = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        Fill = 5
    End Enum

    Public Enum DockVisibility
        Visible = 0
        Hidden = 1
        AutoHide = 2
    End Enum

    Public Class DockPanelCancelEventArgs
        Inherits CancelEventArgs
        Public Sub New(panel As DockPanel)
            Me.Panel = panel
        End Sub
        Public ReadOnly Property Panel As DockPanel
    End Class
    Public Delegate Sub DockPanelCancelEventHandler(sender As Object, e As DockPanelCancelEventArgs)

    Public Class DockPanelEventArgs
        Inherits EventArgs
        Public Sub New(panel As DockPanel)
            Me.Panel = panel
        End Sub
        Public ReadOnly Property Panel As DockPanel
    End Class
    Public Delegate Sub DockPanelEventHandler(sender As Object, e As DockPanelEventArgs)

    ''' <summary>The client area of a dock panel.</summary>
    Public Class ControlContainer
        Inherits Panel
        Public Sub New()
            Dock = DockStyle.Fill
        End Sub
    End Class

    Public Class FloatForm
        Inherits Form
        Public Sub New()
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            ShowInTaskbar = False
        End Sub
        Public Property FloatPanel As DockPanel
    End Class

    ''' <summary>A panel with a caption bar (close button) docked to a side of the manager's form.</summary>
    Public Class DockPanel
        Inherits Control

        Private Const CaptionHeight As Integer = 22, AutoHideWidth As Integer = 24
        Private fDock As DockingStyle = DockingStyle.Left
        Private fVisibility As DockVisibility = DockVisibility.Visible
        Private fExpanded As Boolean
        Private fFloat As FloatForm
        Friend fManager As DockManager

        Public Event ClosingPanel As DockPanelCancelEventHandler
        Public Event ClosedPanel As DockPanelEventHandler
        Public Event VisibilityChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Padding = New Padding(0, CaptionHeight, 0, 0)
            Size = New Size(200, 200)
        End Sub

        Public Property ID As Guid = Guid.NewGuid()
        ''' <summary>
        ''' Kept but never drawn here: the caption bar shows only the text and a close glyph,
        ''' whereas DevExpress paints the indexed image in the panel's caption.
        ''' </summary>
        Public Property ImageIndex As Integer = -1
        Public Property OriginalSize As Size
        Public Property SavedDock As DockingStyle
        Public Property SavedIndex As Integer
        Public Property SavedParent As DockPanel
        Public Property FloatSize As Size = New Size(300, 400)
        Public Property FloatLocation As Point
        Public Property Index As Integer

        Public ReadOnly Property DockManager As DockManager
            Get
                Return fManager
            End Get
        End Property

        Public ReadOnly Property FloatForm As FloatForm
            Get
                Return fFloat
            End Get
        End Property

        ''' <summary>The client area the content goes into (made on demand).</summary>
        Public ReadOnly Property ControlContainer As ControlContainer
            Get
                Dim c = Controls.OfType(Of ControlContainer)().FirstOrDefault()
                If c Is Nothing AndAlso Not IsDisposed Then
                    CreateControlContainer()
                    c = Controls.OfType(Of ControlContainer)().FirstOrDefault()
                End If
                Return c
            End Get
        End Property

        Protected Overridable Sub CreateControlContainer()
            If Not Controls.OfType(Of ControlContainer)().Any() Then Controls.Add(New ControlContainer())
        End Sub

        Public Shadows Property Dock As DockingStyle
            Get
                Return fDock
            End Get
            Set(value As DockingStyle)
                fDock = value
                ApplyDock()
            End Set
        End Property

        Public Property Visibility As DockVisibility
            Get
                Return fVisibility
            End Get
            Set(value As DockVisibility)
                If fVisibility = value Then Return
                fVisibility = value
                fExpanded = False
                ApplyDock()
                RaiseEvent VisibilityChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub ApplyDock()
            If OriginalSize.IsEmpty Then OriginalSize = Size
            If fDock = DockingStyle.Float Then
                If fFloat Is Nothing Then
                    fFloat = New FloatForm With {.FloatPanel = Me, .Text = Text, .Size = FloatSize, .StartPosition = FormStartPosition.Manual, .Location = FloatLocation}
                    fFloat.Owner = TryCast(fManager?.Form, Form)
                End If
                MyBase.Dock = DockStyle.Fill
                If Parent IsNot fFloat Then fFloat.Controls.Add(Me)
                If fVisibility <> DockVisibility.Hidden Then fFloat.Show()
                Return
            End If
            Dim host = fManager?.Form
            If host IsNot Nothing AndAlso Parent IsNot host Then
                host.Controls.Add(Me)
                ' Docked after the bars (a later child docks first), so a bar keeps the form's full width.
                Dim bars = host.Controls.OfType(Of BarDockControl)().Select(Function(b) host.Controls.GetChildIndex(b)).ToList()
                If bars.Count > 0 Then host.Controls.SetChildIndex(Me, bars.Min())
            End If
            If fFloat IsNot Nothing Then fFloat.Hide()
            Select Case fDock
                Case DockingStyle.Top : MyBase.Dock = DockStyle.Top
                Case DockingStyle.Bottom : MyBase.Dock = DockStyle.Bottom
                Case DockingStyle.Right : MyBase.Dock = DockStyle.Right
                Case DockingStyle.Fill : MyBase.Dock = DockStyle.Fill
                Case Else : MyBase.Dock = DockStyle.Left
            End Select
            Dim collapsed = fVisibility = DockVisibility.AutoHide AndAlso Not fExpanded
            If fDock = DockingStyle.Left OrElse fDock = DockingStyle.Right Then
                Width = If(collapsed, AutoHideWidth, OriginalSize.Width)
            ElseIf fDock <> DockingStyle.Fill Then
                Height = If(collapsed, CaptionHeight, OriginalSize.Height)
            End If
            For Each c As Control In Controls
                c.Visible = Not collapsed
            Next
            MyBase.Visible = fVisibility <> DockVisibility.Hidden
            Invalidate()
        End Sub

        ''' <summary>Collapses an auto-hidden panel at once.</summary>
        Public Sub HideImmediately()
            fExpanded = False
            ApplyDock()
        End Sub

        ''' <summary>
        ''' The panel widens at once inside the form's docking layout, so it pushes the other docked
        ''' content aside; DevExpress animates the slide and lays the expanded panel over the form's
        ''' content instead.
        ''' </summary>
        Public Sub ShowSliding()
            fExpanded = True
            ApplyDock()
        End Sub

        Public Shadows Sub Show()
            If fManager IsNot Nothing AndAlso fManager.ClosedPanels.Contains(Me) Then fManager.RestorePanel(Me)
            If fVisibility = DockVisibility.Hidden Then Visibility = DockVisibility.Visible
            If fVisibility = DockVisibility.AutoHide Then ShowSliding()
            fFloat?.Show()
            MyBase.Show()
            PerformLayout()
        End Sub

        Public Shadows Sub Hide()
            Visibility = DockVisibility.Hidden
        End Sub

        ''' <summary>Closes the panel unless a ClosingPanel handler cancels: it leaves the manager's Panels for ClosedPanels until shown again.</summary>
        Public Sub Close()
            Dim e As New DockPanelCancelEventArgs(Me)
            RaiseEvent ClosingPanel(Me, e)
            If Not e.Cancel AndAlso fManager IsNot Nothing Then fManager.RaiseClosingPanel(e)
            If e.Cancel Then Return
            fVisibility = DockVisibility.Hidden
            Dim m = fManager
            m?.RemovePanel(Me)
            m?.ClosedPanels.Add(Me)
            Parent?.Controls.Remove(Me)
            fFloat?.Hide()
            RaiseEvent ClosedPanel(Me, New DockPanelEventArgs(Me))
            m?.RaiseClosedPanel(Me)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If fFloat IsNot Nothing Then fFloat.Text = Text
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim collapsed = fVisibility = DockVisibility.AutoHide AndAlso Not fExpanded
            If collapsed AndAlso (fDock = DockingStyle.Left OrElse fDock = DockingStyle.Right) Then
                e.Graphics.FillRectangle(SystemBrushes.ControlLight, ClientRectangle)
                Using sf As New StringFormat(StringFormatFlags.DirectionVertical)
                    e.Graphics.DrawString(Text, Font, SystemBrushes.ControlText, New RectangleF(4, 4, Width - 4, Height - 8), sf)
                End Using
                Return
            End If
            Dim r As New Rectangle(0, 0, Width, CaptionHeight)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, r)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(4, 0, Width - 28, CaptionHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            TextRenderer.DrawText(e.Graphics, "×", Font, New Rectangle(Width - 20, 0, 16, CaptionHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
        End Sub

        ''' <summary>The content goes below the caption bar (Mono's docking leaves Padding out).</summary>
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim c = Controls.OfType(Of ControlContainer)().FirstOrDefault()
            If c IsNot Nothing Then c.Bounds = New Rectangle(0, CaptionHeight, Width, Math.Max(0, Height - CaptionHeight))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If fVisibility = DockVisibility.AutoHide AndAlso Not fExpanded Then
                ShowSliding()
            ElseIf e.Y < CaptionHeight AndAlso e.X > Width - 22 Then
                Close()
            ElseIf fVisibility = DockVisibility.AutoHide AndAlso e.Y < CaptionHeight Then
                HideImmediately()
            End If
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If fManager IsNot Nothing Then fManager.ActivePanel = Me
        End Sub
    End Class

    Public Class DockPanelCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of DockPanel)
        Friend Sub New(list As IList(Of DockPanel))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>Keeps the dock panels of a form.</summary>
    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly fPanels As New List(Of DockPanel)
        Private fActive As DockPanel
        Private fLock As Integer

        Public Sub New()
            Panels = New DockPanelCollection(fPanels)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Event ClosingPanel As DockPanelCancelEventHandler
        Public Event ClosedPanel As DockPanelEventHandler
        Public Event ActivePanelChanged As EventHandler

        Public Property Form As ContainerControl
        Public ReadOnly Property Panels As DockPanelCollection
        Public Property Controller As BarAndDockingController
        Public Property MenuManager As Object
        ''' <summary>
        ''' Stored but never read here, since ApplyDock orders panels only against BarDockControl
        ''' children; DevExpress keeps the controls whose type names are listed here above the dock
        ''' panels in z-order.
        ''' </summary>
        Public Property TopZIndexControls As New List(Of String)

        ''' <summary>
        ''' Returns a fresh copy of every panel the manager keeps, closed ones excluded; DevExpress
        ''' lists only the top-level panels, not those nested in split or tab containers.
        ''' </summary>
        Public ReadOnly Property RootPanels As List(Of DockPanel)
            Get
                Return fPanels.ToList()
            End Get
        End Property

        Public Property ActivePanel As DockPanel
            Get
                Return fActive
            End Get
            Set(value As DockPanel)
                If fActive Is value Then Return
                fActive = value
                If value IsNot Nothing AndAlso value.Visibility = DockVisibility.AutoHide Then value.ShowSliding()
                RaiseEvent ActivePanelChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Function AddPanel(dock As DockingStyle) As DockPanel
            Return AddPanel(dock, New DockPanel())
        End Function

        Public Function AddPanel(dock As DockingStyle, panel As DockPanel) As DockPanel
            panel.fManager = Me
            If Not fPanels.Contains(panel) Then fPanels.Add(panel)
            panel.Dock = dock
            Return panel
        End Function

        Public Function AddPanel(floatLocation As Point) As DockPanel
            Dim p As New DockPanel With {.FloatLocation = floatLocation}
            Return AddPanel(DockingStyle.Float, p)
        End Function

        Public ReadOnly Property ClosedPanels As New List(Of DockPanel)

        Friend Sub RestorePanel(panel As DockPanel)
            ClosedPanels.Remove(panel)
            If Not fPanels.Contains(panel) Then fPanels.Add(panel)
        End Sub

        Public Sub RemovePanel(panel As DockPanel)
            fPanels.Remove(panel)
            ClosedPanels.Remove(panel)
            If fActive Is panel Then fActive = Nothing
        End Sub

        Friend Sub RaiseClosingPanel(e As DockPanelCancelEventArgs)
            RaiseEvent ClosingPanel(Me, e)
        End Sub

        Friend Sub RaiseClosedPanel(panel As DockPanel)
            RaiseEvent ClosedPanel(Me, New DockPanelEventArgs(panel))
        End Sub

        Public Sub BeginUpdate()
            fLock += 1
            Form?.SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
            Form?.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Empty here, so each panel added before EndInit is docked and laid out as it arrives;
        ''' DevExpress defers that work until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
