' Stand-in for DevExpress.Utils.FlyoutPanel: a panel shown over its OwnerControl by ShowPopup and hidden by HidePopup, with a button panel.
Imports DevExpress.Utils.Win
Imports DevExpress.XtraEditors

Namespace DevExpress.Utils

    ''' <summary>
    ''' In this stub, AnimationType, CloseOnOuterClick, HorzIndent and VertIndent are stored but
    ''' never read. So the panel does not animate, does not close on an outside click and is not
    ''' offset by the indents, as the DevExpress FlyoutPanel does with these settings.
    ''' </summary>
    Public Class FlyoutPanelOptions
        Public Property AnchorType As PopupToolWindowAnchor = PopupToolWindowAnchor.Bottom
        Public Property AnimationType As PopupToolWindowAnimation
        Public Property Location As Point
        Public Property CloseOnOuterClick As Boolean
        Public Property HorzIndent As Integer
        Public Property VertIndent As Integer
    End Class

    Public Class FlyoutPanelBeakOptions
        Public Property AnimationType As PopupToolWindowAnimation
        Public Property Opacity As Double = 1
        Public Property BeakLocation As Integer
    End Class

    Public Class FlyoutPanelButtonOptions
        Public Property ButtonPanelLocation As FlyoutPanelButtonPanelLocation
        Public Property ShowButtonPanel As Boolean
        Public Property ButtonPanelHeight As Integer = 30
        Public ReadOnly Property Buttons As New DevExpress.XtraEditors.ButtonPanel.BaseButtonCollection
        Public ReadOnly Property AppearanceButton As New AppearanceObject
    End Class

    ''' <summary>A panel that pops up over OwnerControl; its button panel raises ButtonClick.</summary>
    Public Class FlyoutPanel
        Inherits XtraUserControl
        Implements ISupportInitialize

        Public Event ButtonClick As FlyoutPanelButtonClickEventHandler
        Public Event Showing As FlyoutPanelEventHandler
        Public Event Shown As FlyoutPanelEventHandler
        Public Event Hiding As FlyoutPanelEventHandler
        Public Event Hidden As EventHandler

        Private fButtonBar As FlowLayoutPanel
        Private fHomeParent As Control
        Private fHomeBounds As Rectangle

        Public Sub New()
            Visible = False
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        Public Property OwnerControl As Control
        Public ReadOnly Property Options As New FlyoutPanelOptions
        ''' <summary>
        ''' OptionsBeakPanel is never read in this stub, so its settings have no effect. In
        ''' DevExpress, these settings style the panel when it is shown with a beak.
        ''' </summary>
        Public ReadOnly Property OptionsBeakPanel As New FlyoutPanelBeakOptions
        Public ReadOnly Property OptionsButtonPanel As New FlyoutPanelButtonOptions
        Public Property AlignmentTarget As Control

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return Visible
            End Get
        End Property

        ''' <summary>Shows the panel over the owner's form, placed by Options.AnchorType.</summary>
        Public Sub ShowPopup()
            Dim owner = If(OwnerControl, Parent)
            If owner Is Nothing Then Return
            Dim host As Control = If(owner.FindForm(), owner)
            Dim e As New FlyoutPanelEventArgs
            RaiseEvent Showing(Me, e)
            If e.Cancel Then Return
            If fHomeParent Is Nothing Then
                fHomeParent = Parent
                fHomeBounds = Bounds
            End If
            BuildButtonBar()
            If Parent IsNot host Then Parent = host
            Dim ownerRect = host.RectangleToClient(owner.RectangleToScreen(owner.ClientRectangle))
            Dim p As Point
            Select Case Options.AnchorType
                Case PopupToolWindowAnchor.Manual : p = host.PointToClient(owner.PointToScreen(Options.Location))
                Case PopupToolWindowAnchor.TopLeft : p = ownerRect.Location
                Case PopupToolWindowAnchor.TopRight : p = New Point(ownerRect.Right - Width, ownerRect.Top)
                Case PopupToolWindowAnchor.BottomLeft : p = New Point(ownerRect.Left, ownerRect.Bottom - Height)
                Case PopupToolWindowAnchor.BottomRight : p = New Point(ownerRect.Right - Width, ownerRect.Bottom - Height)
                Case PopupToolWindowAnchor.Left : p = New Point(ownerRect.Left, ownerRect.Top + (ownerRect.Height - Height) \ 2)
                Case PopupToolWindowAnchor.Right : p = New Point(ownerRect.Right - Width, ownerRect.Top + (ownerRect.Height - Height) \ 2)
                Case PopupToolWindowAnchor.Top : p = New Point(ownerRect.Left + (ownerRect.Width - Width) \ 2, ownerRect.Top)
                Case PopupToolWindowAnchor.Center : p = New Point(ownerRect.Left + (ownerRect.Width - Width) \ 2, ownerRect.Top + (ownerRect.Height - Height) \ 2)
                Case Else : p = New Point(ownerRect.Left + (ownerRect.Width - Width) \ 2, ownerRect.Bottom - Height)
            End Select
            Location = New Point(Math.Max(0, p.X), Math.Max(0, p.Y))
            If Not Visible Then AddHandler host.Layout, AddressOf StayOnTop
            Visible = True
            BringToFront()
            RaiseEvent Shown(Me, New FlyoutPanelEventArgs)
        End Sub

        Public Sub HidePopup()
            HidePopup(False)
        End Sub

        ''' <summary>
        ''' The immediate argument is ignored here, because this stub has no hide animation to skip.
        ''' DevExpress hides the panel without its animation when immediate is True.
        ''' </summary>
        Public Sub HidePopup(immediate As Boolean)
            If Not Visible Then Return
            Dim e As New FlyoutPanelEventArgs
            RaiseEvent Hiding(Me, e)
            If e.Cancel Then Return
            Visible = False
            RemoveHandler Parent.Layout, AddressOf StayOnTop
            If fHomeParent IsNot Nothing AndAlso Parent IsNot fHomeParent Then
                Parent = fHomeParent
                Bounds = fHomeBounds
            End If
            RaiseEvent Hidden(Me, EventArgs.Empty)
        End Sub

        ''' <summary>A shown panel stays above its host's other controls (a control brought to the front raises the host's Layout).</summary>
        Private Sub StayOnTop(sender As Object, e As LayoutEventArgs)
            If CType(sender, Control).Controls.GetChildIndex(Me, False) > 0 Then BringToFront()
        End Sub

        Private Sub BuildButtonBar()
            If Not OptionsButtonPanel.ShowButtonPanel OrElse OptionsButtonPanel.Buttons.Count = 0 Then
                If fButtonBar IsNot Nothing Then Controls.Remove(fButtonBar) : fButtonBar.Dispose() : fButtonBar = Nothing
                Return
            End If
            If fButtonBar IsNot Nothing Then Return
            fButtonBar = New FlowLayoutPanel With {.Height = OptionsButtonPanel.ButtonPanelHeight, .Dock = If(OptionsButtonPanel.ButtonPanelLocation = FlyoutPanelButtonPanelLocation.Top, DockStyle.Top, DockStyle.Bottom), .FlowDirection = FlowDirection.RightToLeft}
            For Each b In OptionsButtonPanel.Buttons.Reverse()
                If Not b.Visible Then Continue For
                Dim btn As New SimpleButton With {.Text = b.Caption, .Enabled = b.Enabled, .AutoSize = True}
                Dim pf = TryCast(b, PeekFormButton)
                If pf?.ImageOptions IsNot Nothing Then btn.ImageOptions.Image = pf.ImageOptions.GetImage()
                Dim captured = b
                AddHandler btn.Click, Sub() RaiseEvent ButtonClick(Me, New FlyoutPanelButtonClickEventArgs(captured))
                fButtonBar.Controls.Add(btn)
            Next
            Controls.Add(fButtonBar)
        End Sub

        ''' <summary>Raises ButtonClick for button (as its click would).</summary>
        Public Sub PerformButtonClick(button As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            RaiseEvent ButtonClick(Me, New FlyoutPanelButtonClickEventArgs(button))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The content panel of a FlyoutPanel.</summary>
    Public Class FlyoutPanelControl
        Inherits PanelControl
        Public Property FlyoutPanel As FlyoutPanel
    End Class

End Namespace
