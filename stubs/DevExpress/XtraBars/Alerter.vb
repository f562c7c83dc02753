' Stand-in for DevExpress.XtraBars.Alerter: a small toast form with caption, text and a link, closed after a delay.
Namespace DevExpress.XtraBars.Alerter

    Public Class AlertInfo
        Public Sub New(caption As String, text As String)
            Me.Caption = caption : Me.Text = text
        End Sub
        Public Sub New(caption As String, text As String, hotTrackedText As String, image As Image, tag As Object)
            Me.New(caption, text)
            Me.HotTrackedText = hotTrackedText : Me.Image = image : Me.Tag = tag
        End Sub
        Public Property Caption As String
        Public Property Text As String
        Public Property HotTrackedText As String
        Public Property Image As Image
        Public Property Tag As Object
    End Class

    Public Class AlertButton
        Public Property Name As String
        Public Property Hint As String
        Public Property Image As Image
        Public Property Tag As Object
    End Class

    Public Class AlertClickEventArgs
        Inherits EventArgs
        Public Sub New(info As AlertInfo, form As AlertForm)
            Me.Info = info : Me.AlertForm = form
        End Sub
        Public ReadOnly Property Info As AlertInfo
        Public ReadOnly Property AlertForm As AlertForm
    End Class
    Public Delegate Sub AlertClickEventHandler(sender As Object, e As AlertClickEventArgs)

    Public Class AlertButtonClickEventArgs
        Inherits AlertClickEventArgs
        Public Sub New(button As AlertButton, info As AlertInfo, form As AlertForm)
            MyBase.New(info, form)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As AlertButton
        Public ReadOnly Property ButtonName As String
            Get
                Return Button?.Name
            End Get
        End Property
    End Class
    Public Delegate Sub AlertButtonClickEventHandler(sender As Object, e As AlertButtonClickEventArgs)

    Public Class AlertFormEventArgs
        Inherits EventArgs
        Public Sub New(form As AlertForm)
            AlertForm = form
            Location = form.Location
        End Sub
        Public ReadOnly Property AlertForm As AlertForm
        Public Property Location As Point
        Public ReadOnly Property Info As AlertInfo
            Get
                Return AlertForm.Info
            End Get
        End Property
    End Class
    Public Delegate Sub AlertFormEventHandler(sender As Object, e As AlertFormEventArgs)

    Public Class AlertFormLoadEventArgs
        Inherits AlertFormEventArgs
        Public Sub New(form As AlertForm)
            MyBase.New(form)
        End Sub
    End Class
    Public Delegate Sub AlertFormLoadEventHandler(sender As Object, e As AlertFormLoadEventArgs)

    ''' <summary>The toast: caption, text and the hot-tracked link; a click anywhere runs AlertClick.</summary>
    Public Class AlertForm
        Inherits Form

        Public ReadOnly Property Info As AlertInfo
        Private ReadOnly fOwnerControl As AlertControl

        Friend Sub New(owner As AlertControl, info As AlertInfo)
            fOwnerControl = owner
            Me.Info = info
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            Size = New Size(320, 110)
            Me.Text = info.Caption
            Dim body = If(info.Text, "")
            ' With AllowHtmlText set, this stub turns each <br> into a line break and strips every
            ' other tag, so the toast shows plain text. DevExpress instead renders the supported
            ' tags as formatting.
            If owner.AllowHtmlText Then body = System.Text.RegularExpressions.Regex.Replace(body.Replace("<br>", vbCrLf), "<[^>]*>", "")
            Dim pic As New PictureBox With {.Image = info.Image, .SizeMode = PictureBoxSizeMode.Zoom, .Bounds = New Rectangle(8, 8, 32, 32), .Visible = info.Image IsNot Nothing}
            Dim lbl As New Label With {.Text = body, .Bounds = New Rectangle(If(info.Image Is Nothing, 8, 48), 8, 256, 50)}
            Dim link As New LinkLabel With {.Text = If(info.HotTrackedText, ""), .Bounds = New Rectangle(lbl.Left, 58, 256, 18), .Visible = Not String.IsNullOrEmpty(info.HotTrackedText)}
            Controls.AddRange({pic, lbl, link})
            Dim x = 8
            For Each b In owner.Buttons
                Dim btn As New Button With {.Text = If(b.Image Is Nothing, b.Name, ""), .Image = b.Image, .Bounds = New Rectangle(x, 80, 24, 22)}
                Dim ab = b
                AddHandler btn.Click, Sub() fOwnerControl.RaiseButtonClick(Me, ab)
                Controls.Add(btn)
                x += 28
            Next
            ' Raised once the click's mouse-up has finished, as the handler may close this form.
            For Each c In New Control() {pic, lbl, link}
                AddHandler c.Click, Sub() BeginInvoke(New Action(Sub() fOwnerControl.RaiseAlertClick(Me)))
            Next
            AddHandler Click, Sub() fOwnerControl.RaiseAlertClick(Me)
        End Sub
    End Class

    Public Class AlertControl
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Event AlertClick As AlertClickEventHandler
        Public Event ButtonClick As AlertButtonClickEventHandler
        Public Event BeforeFormShow As AlertFormEventHandler
        Public Event FormLoad As AlertFormLoadEventHandler
        Public Event FormClosing As EventHandler

        Public Property AllowHtmlText As Boolean
        ''' <summary>
        ''' This stub's AlertForm never reads ShowPinButton, ShowCloseButton or AutoHeight. So no
        ''' pin or close button appears, and every toast stays 320 by 110. The DevExpress alert
        ''' window shows those buttons when the flags are set and can size itself to its text.
        ''' </summary>
        Public Property ShowPinButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property AutoFormDelay As Integer = 7000
        Public Property AutoHeight As Boolean
        Public ReadOnly Property Buttons As New List(Of AlertButton)
        Public ReadOnly Property AlertFormList As New List(Of AlertForm)

        Public Sub Show(owner As Form, caption As String, text As String)
            Show(owner, New AlertInfo(caption, text))
        End Sub

        Public Sub Show(owner As Form, caption As String, text As String, image As Image)
            Show(owner, New AlertInfo(caption, text, Nothing, image, Nothing))
        End Sub

        Public Sub Show(owner As Form, caption As String, text As String, hotTrackedText As String)
            Show(owner, New AlertInfo(caption, text, hotTrackedText, Nothing, Nothing))
        End Sub

        Public Sub Show(owner As Form, caption As String, text As String, hotTrackedText As String, image As Image, tag As Object)
            Show(owner, New AlertInfo(caption, text, hotTrackedText, image, tag))
        End Sub

        ''' <summary>Shows the toast at the bottom right of the screen (or where BeforeFormShow puts it).</summary>
        Public Sub Show(owner As Form, info As AlertInfo)
            Dim f As New AlertForm(Me, info)
            Dim area = Screen.FromControl(If(CType(owner, Control), f)).WorkingArea
            f.Location = New Point(area.Right - f.Width - 8, area.Bottom - f.Height - 8 - AlertFormList.Count * (f.Height + 4))
            RaiseEvent FormLoad(Me, New AlertFormLoadEventArgs(f))
            Dim e As New AlertFormEventArgs(f)
            RaiseEvent BeforeFormShow(Me, e)
            f.Location = e.Location
            AlertFormList.Add(f)
            Dim t As New Timer With {.Interval = Math.Max(1, AutoFormDelay)}
            AddHandler t.Tick, Sub()
                                   t.Dispose()
                                   If Not f.IsDisposed Then f.Close()
                               End Sub
            AddHandler f.FormClosed, Sub()
                                         t.Dispose()
                                         AlertFormList.Remove(f)
                                         RaiseEvent FormClosing(Me, EventArgs.Empty)
                                     End Sub
            f.Show()
            t.Start()
        End Sub

        Friend Sub RaiseAlertClick(f As AlertForm)
            RaiseEvent AlertClick(Me, New AlertClickEventArgs(f.Info, f))
        End Sub

        Friend Sub RaiseButtonClick(f As AlertForm, b As AlertButton)
            RaiseEvent ButtonClick(Me, New AlertButtonClickEventArgs(b, f.Info, f))
        End Sub
    End Class

End Namespace
