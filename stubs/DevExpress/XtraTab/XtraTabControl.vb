' Stand-in for DevExpress.XtraTab: a tab control that paints its headers and shows the selected page.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraTab.Buttons

    Public Class CustomHeaderButton
        Public Sub New()
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, imageOptions As Object, appearance As Object, toolTip As String, tag As Object, superTip As Object)
            Me.Kind = kind : Me.Caption = caption : Me.Width = width : Me.Enabled = enabled : Me.Visible = visible
            Me.ImageOptions = imageOptions : Me.Appearance = appearance : Me.ToolTip = toolTip : Me.Tag = tag : Me.SuperTip = superTip
        End Sub

        Public Property Kind As ButtonPredefines
        Public Property Caption As String
        Public Property Width As Integer = -1
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property ImageOptions As Object
        Public Property Appearance As Object
        Public Property ToolTip As String
        Public Property Tag As Object
        Public Property SuperTip As Object
    End Class

End Namespace

Namespace DevExpress.XtraTab.ViewInfo

    Public Class CustomHeaderButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As Buttons.CustomHeaderButton, page As Object)
            Me.Button = button : Me.ActivePage = page
        End Sub
        Public ReadOnly Property Button As Buttons.CustomHeaderButton
        Public ReadOnly Property ActivePage As Object
    End Class
    Public Delegate Sub CustomHeaderButtonEventHandler(sender As Object, e As CustomHeaderButtonEventArgs)

    Public Class ClosePageButtonEventArgs
        Inherits EventArgs
        Public Sub New(page As XtraTabPage)
            Me.Page = page
        End Sub
        Public ReadOnly Property Page As XtraTabPage
    End Class

End Namespace

Namespace DevExpress.XtraTab

    Public Enum ClosePageButtonShowMode
        [Default] = 0
        InActiveTabPageHeader = 1
        InAllTabPageHeaders = 2
        InAllTabPagesAndTabControlHeader = 3
    End Enum

    Public Enum TabHeaderLocation
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage : Me.Page = page
        End Sub
        Public ReadOnly Property Page As XtraTabPage
        Public ReadOnly Property PrevPage As XtraTabPage
    End Class
    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    Public Class XtraTabPage
        Inherits Panel

        Private fPageVisible As Boolean = True

        Public Property PageVisible As Boolean
            Get
                Return fPageVisible
            End Get
            Set(value As Boolean)
                fPageVisible = value
                TabControl?.LayoutPages()
            End Set
        End Property

        ''' <summary>
        ''' Held only in this stub, whereas DevExpress shows it as the tooltip of the page's header.
        ''' </summary>
        Public Property Tooltip As String

        Public ReadOnly Property TabControl As XtraTabControl
            Get
                Return TryCast(Parent, XtraTabControl)
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            TabControl?.Invalidate()
        End Sub
    End Class

    Public Class XtraTabPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of XtraTabPage)

        Private ReadOnly fOwner As XtraTabControl

        Public Event CollectionChanged As System.ComponentModel.CollectionChangeEventHandler

        Friend Sub New(owner As XtraTabControl)
            fOwner = owner
        End Sub

        Public Sub AddRange(pages As XtraTabPage())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Public Overloads Function Add(text As String) As XtraTabPage
            Dim p As New XtraTabPage With {.Text = text}
            Add(p)
            Return p
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            If item.Parent IsNot fOwner Then fOwner.Controls.Add(item)
            fOwner.LayoutPages()
            RaiseEvent CollectionChanged(Me, New System.ComponentModel.CollectionChangeEventArgs(System.ComponentModel.CollectionChangeAction.Add, item))
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            Dim wasSelected = fOwner.SelectedTabPage Is p
            MyBase.RemoveItem(index)
            fOwner.Controls.Remove(p)
            If wasSelected Then fOwner.SelectedTabPage = fOwner.VisiblePages().FirstOrDefault()
            fOwner.LayoutPages()
            RaiseEvent CollectionChanged(Me, New System.ComponentModel.CollectionChangeEventArgs(System.ComponentModel.CollectionChangeAction.Remove, p))
        End Sub

        Protected Overrides Sub ClearItems()
            For Each p In Me.ToList()
                fOwner.Controls.Remove(p)
            Next
            MyBase.ClearItems()
            fOwner.SelectedTabPage = Nothing
            RaiseEvent CollectionChanged(Me, New System.ComponentModel.CollectionChangeEventArgs(System.ComponentModel.CollectionChangeAction.Refresh, Nothing))
        End Sub
    End Class

    ''' <summary>Pages one at a time under a row of headers; clicking a header selects its page.</summary>
    Public Class XtraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22
        Private fSelected As XtraTabPage
        Private fShowTabHeader As DefaultBoolean = DefaultBoolean.Default
        Private ReadOnly fHeaders As New List(Of Tuple(Of Rectangle, XtraTabPage))
        Private ReadOnly fButtons As New List(Of Tuple(Of Rectangle, Buttons.CustomHeaderButton))

        Public Event SelectedPageChanged As TabPageChangedEventHandler
        ''' <summary>
        ''' This stub declares SelectedPageChanging as a plain EventHandler and never raises it,
        ''' unlike DevExpress, which raises it before the selected page changes and passes arguments
        ''' that let a handler cancel the change.
        ''' </summary>
        Public Event SelectedPageChanging As EventHandler
        Public Event CloseButtonClick As EventHandler
        Public Event CustomHeaderButtonClick As ViewInfo.CustomHeaderButtonEventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            TabPages = New XtraTabPageCollection(Me)
        End Sub

        Public ReadOnly Property TabPages As XtraTabPageCollection
        Public ReadOnly Property CustomHeaderButtons As New List(Of Buttons.CustomHeaderButton)
        ''' <summary>
        ''' BorderStyle, BorderStylePage, LookAndFeel and Appearance are held only in this stub, so
        ''' painting always uses system colors and a plain dark border, whereas DevExpress paints
        ''' the control with them.
        ''' </summary>
        Public Property BorderStyle As BorderStyles
        Public Property BorderStylePage As BorderStyles
        Public Property ClosePageButtonShowMode As ClosePageButtonShowMode
        ''' <summary>
        ''' Held only: this stub always draws the headers across the top, whereas DevExpress places
        ''' them on the side this value names.
        ''' </summary>
        Public Property HeaderLocation As TabHeaderLocation
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property ShowTabHeader As DefaultBoolean
            Get
                Return fShowTabHeader
            End Get
            Set(value As DefaultBoolean)
                fShowTabHeader = value
                LayoutPages()
            End Set
        End Property

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return fSelected
            End Get
            Set(value As XtraTabPage)
                If fSelected Is value Then Return
                Dim prev = fSelected
                fSelected = value
                LayoutPages()
                If fInitializing Then Return
                RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, value))
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return TabPages.IndexOf(fSelected)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < TabPages.Count Then SelectedTabPage = TabPages(value)
            End Set
        End Property

        Friend Function VisiblePages() As IEnumerable(Of XtraTabPage)
            Return TabPages.Where(Function(p) p.PageVisible)
        End Function

        Private Function HeaderShown() As Boolean
            Return fShowTabHeader <> DefaultBoolean.False
        End Function

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim top = If(HeaderShown(), HeaderHeight, 0)
                Return New Rectangle(1, top + 1, Math.Max(0, Width - 2), Math.Max(0, Height - top - 2))
            End Get
        End Property

        Friend Sub LayoutPages()
            If fSelected IsNot Nothing AndAlso (Not fSelected.PageVisible OrElse Not TabPages.Contains(fSelected)) Then fSelected = Nothing
            If fSelected Is Nothing Then fSelected = VisiblePages().FirstOrDefault()
            For Each p In TabPages
                p.Bounds = DisplayRectangle
                p.Visible = p Is fSelected
            Next
            Invalidate()
        End Sub

        Private fArranging As Boolean

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If fArranging Then Return
            fArranging = True
            Try
                LayoutPages()
            Finally
                fArranging = False
            End Try
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, XtraTabPage)
            If p IsNot Nothing AndAlso Not TabPages.Contains(p) Then TabPages.Add(p)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            fHeaders.Clear() : fButtons.Clear()
            If Not HeaderShown() Then Return
            Dim x = 0
            For Each p In VisiblePages()
                Dim w = TextRenderer.MeasureText(p.Text, Font).Width + If(ClosePageButtonShowMode = ClosePageButtonShowMode.InAllTabPageHeaders, 34, 16)
                Dim r As New Rectangle(x, 0, w, HeaderHeight)
                fHeaders.Add(Tuple.Create(r, p))
                If p Is fSelected Then e.Graphics.FillRectangle(SystemBrushes.Window, r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                TextRenderer.DrawText(e.Graphics, p.Text, Font, New Rectangle(r.X + 6, r.Y, r.Width - 12, r.Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                ' Only InAllTabPageHeaders draws a close glyph here, and the other modes draw
                ' none, so a click on a header only selects it; DevExpress also shows a close
                ' button on the active page's header for InActiveTabPageHeader.
                If ClosePageButtonShowMode = ClosePageButtonShowMode.InAllTabPageHeaders Then TextRenderer.DrawText(e.Graphics, "×", Font, New Rectangle(r.Right - 18, r.Y, 14, r.Height), ForeColor, TextFormatFlags.VerticalCenter)
                x += w
            Next
            Dim bx = Width
            For Each b In CustomHeaderButtons.Where(Function(cb) cb.Visible)
                Dim w = If(b.Width > 0, b.Width, TextRenderer.MeasureText(If(b.Caption, ""), Font).Width + 12)
                bx -= w
                Dim r As New Rectangle(bx, 1, w, HeaderHeight - 2)
                fButtons.Add(Tuple.Create(r, b))
                ' Only the caption is drawn, and a disabled button looks the same as an enabled
                ' one; Kind, ImageOptions, ToolTip and SuperTip are held only, whereas DevExpress
                ' draws the predefined glyph for Kind, grays disabled buttons and shows the images
                ' and tips.
                ControlPaint.DrawButton(e.Graphics, r, ButtonState.Normal)
                TextRenderer.DrawText(e.Graphics, b.Caption, Font, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, HeaderHeight - 1, Width - 1, Height - HeaderHeight)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For Each b In fButtons
                If b.Item1.Contains(e.Location) AndAlso b.Item2.Enabled Then
                    RaiseEvent CustomHeaderButtonClick(Me, New ViewInfo.CustomHeaderButtonEventArgs(b.Item2, fSelected))
                    Return
                End If
            Next
            For Each h In fHeaders
                If h.Item1.Contains(e.Location) Then
                    If ClosePageButtonShowMode = ClosePageButtonShowMode.InAllTabPageHeaders AndAlso e.X > h.Item1.Right - 20 Then
                        RaiseEvent CloseButtonClick(Me, New ViewInfo.ClosePageButtonEventArgs(h.Item2))
                    Else
                        SelectedTabPage = h.Item2
                    End If
                    Return
                End If
            Next
        End Sub

        Private fInitializing As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fInitializing = False
            LayoutPages()
        End Sub
    End Class

End Namespace
