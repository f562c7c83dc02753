' Stand-in for DevExpress.Utils tool tips: SuperToolTip items and controllers that show their hints through a WinForms ToolTip.
Imports System.Text.RegularExpressions

Namespace DevExpress.Utils

    Public MustInherit Class BaseToolTipItem
        Public Overridable ReadOnly Property PlainText As String
            Get
                Return String.Empty
            End Get
        End Property
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property Text As String
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property LeftIndent As Integer
        Public Property Image As Image
        Public ReadOnly Property ImageOptions As New ToolTipItemImageOptions
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Overrides ReadOnly Property PlainText As String
            Get
                Return Regex.Replace(If(Text, String.Empty).Replace("<br>", vbLf), "<[^>]*>", "")
            End Get
        End Property
    End Class

    Public Class ToolTipItemImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class ToolTipSeparatorItem
        Inherits BaseToolTipItem
        Public Overrides ReadOnly Property PlainText As String
            Get
                Return "――――"
            End Get
        End Property
    End Class

    Public Class ToolTipItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseToolTipItem)
        Public Overloads Function Add(text As String) As ToolTipItem
            Dim i As New ToolTipItem With {.Text = text}
            Add(i)
            Return i
        End Function
        Public Function AddTitle(text As String) As ToolTipTitleItem
            Dim i As New ToolTipTitleItem With {.Text = text}
            Add(i)
            Return i
        End Function
        Public Function AddSeparator() As ToolTipSeparatorItem
            Dim i As New ToolTipSeparatorItem
            Add(i)
            Return i
        End Function
        Public Sub AddRange(items As IEnumerable(Of BaseToolTipItem))
            For Each i In items : Add(i) : Next
        End Sub
    End Class

    ''' <summary>A tool tip made of title, text and separator items.</summary>
    Public Class SuperToolTip
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property FixedTooltipWidth As Boolean
        Public Property MaxWidth As Integer
        Public ReadOnly Property Items As New ToolTipItemCollection
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return Items.Count = 0
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return String.Join(vbLf, Items.Select(Function(i) i.PlainText))
        End Function
    End Class

    ''' <summary>What a controller shows for the object under the mouse.</summary>
    Public Class ToolTipControlInfo
        Public Sub New()
        End Sub
        Public Sub New([object] As Object, text As String)
            Me.Object = [object] : Me.Text = text
        End Sub
        Public Sub New([object] As Object, text As String, title As String)
            Me.New([object], text)
            Me.Title = title
        End Sub
        Public Property [Object] As Object
        Public Property Text As String
        Public Property Title As String
        Public Property SuperTip As SuperToolTip
        Public Property ToolTipType As ToolTipType
        Public Property HideHintOnMouseMove As Boolean = True
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property ToolTipLocation As ToolTipLocation
        Public Property Interval As Integer = -1
        Public Function GetText() As String
            If SuperTip IsNot Nothing AndAlso (ToolTipType = ToolTipType.SuperTip OrElse String.IsNullOrEmpty(Text)) Then Return SuperTip.ToString()
            Return Regex.Replace(If(Text, String.Empty).Replace("<br>", vbLf), "<[^>]*>", "")
        End Function
    End Class

    Public Class ToolTipControllerGetActiveObjectInfoEventArgs
        Inherits EventArgs
        Public Sub New(control As Control, [object] As Object, info As ToolTipControlInfo, controlMousePosition As Point)
            SelectedControl = control : SelectedObject = [object] : Me.Info = info : Me.ControlMousePosition = controlMousePosition
        End Sub
        Public ReadOnly Property SelectedControl As Control
        Public ReadOnly Property SelectedObject As Object
        Public ReadOnly Property ControlMousePosition As Point
        Public Property Info As ToolTipControlInfo
    End Class

    Public Delegate Sub ToolTipControllerGetActiveObjectInfoEventHandler(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs)

    Public Class ToolTipControllerShowEventArgs
        Inherits EventArgs
        Public Sub New()
        End Sub
        Public Property ToolTip As String
        Public Property Title As String
        Public Property SuperTip As SuperToolTip
        Public Property ToolTipType As ToolTipType
        Public Property AllowHtmlText As DefaultBoolean
        Public Property ToolTipLocation As ToolTipLocation
        Public Property SelectedControl As Control
        Public Property SelectedObject As Object
    End Class

    Public Class ToolTipControllerCalcSizeEventArgs
        Inherits EventArgs
        Public Sub New(showArgs As ToolTipControllerShowEventArgs, size As Size)
            Me.ShowInfo = showArgs : Me.Size = size
        End Sub
        Public ReadOnly Property ShowInfo As ToolTipControllerShowEventArgs
        Public Property Size As Size
        Public Property Position As Point
    End Class

    Public Delegate Sub ToolTipControllerCalcSizeEventHandler(sender As Object, e As ToolTipControllerCalcSizeEventArgs)

    Public Class ToolTipControllerStyle
        Public Property Font As Font = Control.DefaultFont
    End Class

    ''' <summary>Shows hints for the client controls it is attached to, asking GetActiveObjectInfo what to show.</summary>
    Public Class ToolTipController
        Inherits Component

        Public Event GetActiveObjectInfo As ToolTipControllerGetActiveObjectInfoEventHandler
        Public Event CalcSize As ToolTipControllerCalcSizeEventHandler
        Public Event BeforeShow As EventHandler

        Private ReadOnly fTip As New System.Windows.Forms.ToolTip
        Private ReadOnly fClients As New List(Of Control)
        Private fLastObject As Object

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Private Shared fDefaultController As ToolTipController
        Public Shared ReadOnly Property DefaultController As ToolTipController
            Get
                If fDefaultController Is Nothing Then fDefaultController = New ToolTipController
                Return fDefaultController
            End Get
        End Property

        Public Property AllowHtmlText As Boolean
        Public Property Active As Boolean = True
        Public Property AutoPopDelay As Integer
            Get
                Return fTip.AutoPopDelay
            End Get
            Set(value As Integer)
                fTip.AutoPopDelay = value
            End Set
        End Property
        ''' <summary>
        ''' The value goes to the WinForms ToolTip, but mouse-move hints appear at once through
        ''' ToolTip.Show, so the delay has no effect there, unlike DevExpress, which waits this long
        ''' before showing a hint.
        ''' </summary>
        Public Property InitialDelay As Integer
            Get
                Return fTip.InitialDelay
            End Get
            Set(value As Integer)
                fTip.InitialDelay = value
            End Set
        End Property
        Public Property ReshowDelay As Integer
            Get
                Return fTip.ReshowDelay
            End Get
            Set(value As Integer)
                fTip.ReshowDelay = value
            End Set
        End Property
        ''' <summary>
        ''' KeepWhileHovered, CloseOnClick, ToolTipType and ToolTipLocation are stored but never
        ''' read in this stub, unlike DevExpress, where they change how and where hints show.
        ''' </summary>
        Public Property KeepWhileHovered As Boolean
        Public Property CloseOnClick As DefaultBoolean
        Public Property ToolTipType As ToolTipType
        Public Property ToolTipLocation As ToolTipLocation
        ''' <summary>
        ''' Appearance, AppearanceTitle and Style are never read here, so hints keep the plain
        ''' WinForms ToolTip look, unlike DevExpress, which draws hints with them.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceTitle As New AppearanceObject
        Public ReadOnly Property Style As New ToolTipControllerStyle

        ''' <summary>Starts showing hints for the control's mouse position.</summary>
        Public Sub AddClientControl(control As Control)
            If control Is Nothing OrElse fClients.Contains(control) Then Return
            fClients.Add(control)
            AddHandler control.MouseMove, AddressOf Client_MouseMove
            AddHandler control.MouseLeave, AddressOf Client_MouseLeave
        End Sub

        Public Sub RemoveClientControl(control As Control)
            If Not fClients.Remove(control) Then Return
            RemoveHandler control.MouseMove, AddressOf Client_MouseMove
            RemoveHandler control.MouseLeave, AddressOf Client_MouseLeave
        End Sub

        Private Sub Client_MouseMove(sender As Object, e As MouseEventArgs)
            If Not Active Then Return
            Dim c = DirectCast(sender, Control)
            Dim args As New ToolTipControllerGetActiveObjectInfoEventArgs(c, Nothing, Nothing, e.Location)
            RaiseEvent GetActiveObjectInfo(Me, args)
            Dim info = args.Info
            If info Is Nothing Then
                If fLastObject IsNot Nothing Then fTip.Hide(c) : fLastObject = Nothing
                Return
            End If
            If Object.Equals(info.Object, fLastObject) Then Return
            fLastObject = info.Object
            ' The Title, ToolTipLocation and Interval of info are ignored in this stub, unlike
            ' DevExpress, which shows the title and uses the location and delay.
            fTip.Show(info.GetText(), c, e.X + 12, e.Y + 18, If(AutoPopDelay > 0, AutoPopDelay, 5000))
        End Sub

        Private Sub Client_MouseLeave(sender As Object, e As EventArgs)
            fLastObject = Nothing
            fTip.Hide(DirectCast(sender, Control))
        End Sub

        Public Sub ShowHint(text As String, screenPoint As Point)
            Dim target = Form.ActiveForm
            If target Is Nothing OrElse String.IsNullOrEmpty(text) Then Return
            Dim p = target.PointToClient(screenPoint)
            ' Tags are stripped rather than rendered. When no form is active, nothing is shown,
            ' unlike DevExpress, which shows the hint at the screen point.
            fTip.Show(Regex.Replace(text.Replace("<br>", vbLf), "<[^>]*>", ""), target, p.X + 12, p.Y + 18, If(AutoPopDelay > 0, AutoPopDelay, 5000))
        End Sub

        Public Sub ShowHint(text As String)
            ShowHint(text, Control.MousePosition)
        End Sub

        Public Sub ShowHint(info As ToolTipControlInfo)
            ShowHint(info.GetText(), Control.MousePosition)
        End Sub

        Public Sub ShowHint(args As ToolTipControllerShowEventArgs, screenPoint As Point)
            Dim text = If(args.SuperTip IsNot Nothing, args.SuperTip.ToString(), args.ToolTip)
            Dim ce As New ToolTipControllerCalcSizeEventArgs(args, Size.Empty)
            ' A Size or Position that a CalcSize handler sets is ignored here, unlike DevExpress,
            ' which sizes and places the hint with them.
            RaiseEvent CalcSize(Me, ce)
            ShowHint(text, screenPoint)
        End Sub

        Public Sub ShowHint(args As ToolTipControllerShowEventArgs)
            ShowHint(args, Control.MousePosition)
        End Sub

        Public Function CreateShowArgs() As ToolTipControllerShowEventArgs
            Return New ToolTipControllerShowEventArgs
        End Function

        Public Sub HideHint()
            For Each c In fClients : fTip.Hide(c) : Next
            If Form.ActiveForm IsNot Nothing Then fTip.Hide(Form.ActiveForm)
        End Sub

        Public Sub SetToolTip(control As Control, text As String)
            fTip.SetToolTip(control, text)
        End Sub

        Public Sub SetSuperTip(control As Control, superTip As SuperToolTip)
            fTip.SetToolTip(control, superTip?.ToString())
        End Sub

        ''' <summary>
        ''' The title is dropped in this stub, unlike DevExpress, which shows it above the control's
        ''' hint.
        ''' </summary>
        Public Sub SetTitle(control As Control, title As String)
        End Sub

        ''' <summary>
        ''' The value is ignored in this stub, and tags are always stripped, unlike DevExpress,
        ''' which renders HTML formatting in the control's hint when this is enabled.
        ''' </summary>
        Public Sub SetAllowHtmlText(control As Control, value As DefaultBoolean)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each c In fClients.ToList() : RemoveClientControl(c) : Next
                fTip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The form-wide controller: every control registered with SetAllowHtmlText (and its children) shows its hints.</summary>
    Public Class DefaultToolTipController
        Inherits Component

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property DefaultController As New ToolTipController

        Private Sub Attach(control As Control)
            DefaultController.AddClientControl(control)
            For Each c As Control In control.Controls : Attach(c) : Next
            AddHandler control.ControlAdded, Sub(s, e) Attach(e.Control)
        End Sub

        ''' <summary>
        ''' The value is ignored here. The call only registers the control, its current children and
        ''' any child added later for mouse-move hints, unlike DevExpress, where it sets whether the
        ''' control's hint is read as HTML.
        ''' </summary>
        Public Sub SetAllowHtmlText(control As Control, value As DefaultBoolean)
            Attach(control)
        End Sub

        Public Sub SetToolTip(control As Control, text As String)
            DefaultController.SetToolTip(control, text)
        End Sub

        Public Sub SetSuperTip(control As Control, superTip As SuperToolTip)
            DefaultController.SetSuperTip(control, superTip)
        End Sub

        ''' <summary>
        ''' The title is dropped in this stub, unlike DevExpress, which shows it in the control's
        ''' hint.
        ''' </summary>
        Public Sub SetTitle(control As Control, title As String)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.ToolTip.ViewInfo
    ''' <summary>Lays out a hint's text; CalcHtmlText measures formatted text.</summary>
    Public Class ToolTipViewInfo
        Public Sub New()
        End Sub
        Protected Overridable Function CalcHtmlText(text As String, appearance As DevExpress.Utils.AppearanceObject) As DevExpress.Utils.Text.StringInfo
            Return DevExpress.Utils.Text.StringPainter.Default.Calculate(DevExpress.Utils.Drawing.GraphicsInfo.Default.Graphics, appearance, appearance.TextOptions, text, New Rectangle(0, 0, 400, Integer.MaxValue))
        End Function
    End Class
End Namespace
