' Stand-in for DevExpress.XtraWizard: a wizard that shows one page at a time with Back, Next/Finish and Cancel buttons.
Namespace DevExpress.XtraWizard

    Public Enum WizardStyle
        Wizard97 = 0
        WizardAero = 1
    End Enum

    Public Enum Direction
        Forward = 0
        Backward = 1
    End Enum

    Public Enum WizardHitTest
        None = 0
        Client = 1
        PageClient = 2
        Header = 3
        BackButton = 4
        NextButton = 5
        CancelButton = 6
        HelpButton = 7
        AeroTitle = 8
    End Enum

    Public Class WizardHitInfo
        Public Sub New(hitTest As WizardHitTest, hitPoint As Point)
            Me.HitTest = hitTest : Me.HitPoint = hitPoint
        End Sub
        Public ReadOnly Property HitTest As WizardHitTest
        Public ReadOnly Property HitPoint As Point
    End Class

    Public Class WizardPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As BaseWizardPage, page As BaseWizardPage, direction As Direction)
            Me.PrevPage = prevPage : Me.Page = page : Me.Direction = direction
        End Sub
        Public ReadOnly Property Page As BaseWizardPage
        Public ReadOnly Property PrevPage As BaseWizardPage
        Public ReadOnly Property Direction As Direction
    End Class
    Public Delegate Sub WizardPageChangedEventHandler(sender As Object, e As WizardPageChangedEventArgs)

    Public Class WizardPageChangingEventArgs
        Inherits CancelEventArgs
        Public Sub New(prevPage As BaseWizardPage, page As BaseWizardPage, direction As Direction)
            Me.PrevPage = prevPage : Me.Page = page : Me.Direction = direction
        End Sub
        Public Property Page As BaseWizardPage
        Public ReadOnly Property PrevPage As BaseWizardPage
        Public ReadOnly Property Direction As Direction
    End Class
    Public Delegate Sub WizardPageChangingEventHandler(sender As Object, e As WizardPageChangingEventArgs)

    Public Class WizardCommandButtonClickEventArgs
        Inherits CancelEventArgs
        Public Sub New(page As BaseWizardPage)
            Me.Page = page
        End Sub
        Public ReadOnly Property Page As BaseWizardPage
        Public Property Handled As Boolean
            Get
                Return Cancel
            End Get
            Set(value As Boolean)
                Cancel = value
            End Set
        End Property
    End Class
    Public Delegate Sub WizardCommandButtonClickEventHandler(sender As Object, e As WizardCommandButtonClickEventArgs)

    Public Class WizardButton
        Friend ReadOnly Button As Button
        Friend Sub New(b As Button)
            Button = b
        End Sub
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Text As String
            Get
                Return Button.Text
            End Get
            Set(value As String)
                Button.Text = value
            End Set
        End Property
    End Class

    Public Class CustomizeCommandButtonsEventArgs
        Inherits EventArgs
        Public Sub New(page As BaseWizardPage, prevButton As WizardButton, nextButton As WizardButton, cancelButton As WizardButton, finishButton As WizardButton)
            Me.Page = page : Me.PrevButton = prevButton : Me.NextButton = nextButton : Me.CancelButton = cancelButton : Me.FinishButton = finishButton
        End Sub
        Public ReadOnly Property Page As BaseWizardPage
        Public ReadOnly Property PrevButton As WizardButton
        Public ReadOnly Property NextButton As WizardButton
        Public ReadOnly Property CancelButton As WizardButton
        Public ReadOnly Property FinishButton As WizardButton
    End Class
    Public Delegate Sub CustomizeCommandButtonsEventHandler(sender As Object, e As CustomizeCommandButtonsEventArgs)

    ''' <summary>A page of the wizard; its Text is the page title.</summary>
    Public Class BaseWizardPage
        Inherits Panel

        Private fAllowNext As Boolean = True, fAllowBack As Boolean = True, fAllowCancel As Boolean = True, fAllowFinish As Boolean = True

        Public Property AllowNext As Boolean
            Get
                Return fAllowNext
            End Get
            Set(value As Boolean)
                fAllowNext = value
                Owner?.UpdateButtons()
            End Set
        End Property

        Public Property AllowBack As Boolean
            Get
                Return fAllowBack
            End Get
            Set(value As Boolean)
                fAllowBack = value
                Owner?.UpdateButtons()
            End Set
        End Property

        Public Property AllowCancel As Boolean
            Get
                Return fAllowCancel
            End Get
            Set(value As Boolean)
                fAllowCancel = value
                Owner?.UpdateButtons()
            End Set
        End Property

        Public Property AllowFinish As Boolean
            Get
                Return fAllowFinish
            End Get
            Set(value As Boolean)
                fAllowFinish = value
                Owner?.UpdateButtons()
            End Set
        End Property

        Public ReadOnly Property Owner As WizardControl
            Get
                Return TryCast(Parent, WizardControl)
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Owner?.Invalidate()
        End Sub
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage
        Private fDescriptionText As String = ""
        Public Property DescriptionText As String
            Get
                Return fDescriptionText
            End Get
            Set(value As String)
                fDescriptionText = value
                Owner?.Invalidate()
            End Set
        End Property
    End Class

    Public Class WelcomeWizardPage
        Inherits BaseWizardPage
        Public Property IntroductionText As String = ""
        Public Property ProceedText As String = ""
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage
        Public Property FinishText As String = ""
        Public Property ProceedText As String = ""
    End Class

    Public Class WizardPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseWizardPage)

        Private ReadOnly fOwner As WizardControl

        Friend Sub New(owner As WizardControl)
            fOwner = owner
        End Sub

        Public Sub AddRange(pages As BaseWizardPage())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseWizardPage)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            If item.Parent IsNot fOwner Then fOwner.Controls.Add(item)
            fOwner.LayoutWizard()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            fOwner.Controls.Remove(p)
            fOwner.LayoutWizard()
        End Sub
    End Class

    ''' <summary>Places the parts of the wizard; the model decides where the command buttons go.</summary>
    Public Class WizardViewInfo
        Public Sub New(wizard As WizardControl)
            Me.Wizard = wizard
        End Sub

        Public ReadOnly Property Wizard As WizardControl

        Private fModel As WizardModelBase

        Public ReadOnly Property WizardModel As WizardModelBase
            Get
                If fModel Is Nothing Then fModel = CreateWizardModelCore(Wizard.WizardStyle)
                Return fModel
            End Get
        End Property

        Friend Sub ResetModel()
            fModel = Nothing
        End Sub

        Protected Overridable Function CreateWizardModelCore(style As WizardStyle) As WizardModelBase
            If style = WizardStyle.WizardAero Then Return New WizardAeroModel(Me)
            Return New Wizard97Model(Me)
        End Function

        Public MustInherit Class WizardModelBase
            Protected Sub New(viewInfo As WizardViewInfo)
                Me.ViewInfo = viewInfo
            End Sub

            Public ReadOnly Property ViewInfo As WizardViewInfo

            Protected ReadOnly Property Bounds As Rectangle
                Get
                    Return ViewInfo.Wizard.ClientRectangle
                End Get
            End Property

            Public Overridable ReadOnly Property HeaderHeight As Integer
                Get
                    Return 56
                End Get
            End Property

            Public Overridable ReadOnly Property ButtonPanelHeight As Integer
                Get
                    Return 44
                End Get
            End Property

            Public Overridable Function GetPageClientBounds() As Rectangle
                Dim b = Bounds
                Return New Rectangle(b.X + 12, b.Y + HeaderHeight, Math.Max(0, b.Width - 24), Math.Max(0, b.Height - HeaderHeight - ButtonPanelHeight))
            End Function

            Public Overridable Function GetNextButtonBounds() As Rectangle
                Dim b = Bounds
                Return New Rectangle(b.Right - 180, b.Bottom - 34, 80, 24)
            End Function

            Public Overridable Function GetFinishButtonBounds() As Rectangle
                Return GetNextButtonBounds()
            End Function

            Public Overridable Function GetCancelButtonBounds() As Rectangle
                Dim b = Bounds
                Return New Rectangle(b.Right - 92, b.Bottom - 34, 80, 24)
            End Function

            Public Overridable Function GetBackButtonBounds() As Rectangle
                Dim b = Bounds
                Return New Rectangle(b.Right - 268, b.Bottom - 34, 80, 24)
            End Function
        End Class

        Public Class Wizard97Model
            Inherits WizardModelBase
            Public Sub New(viewInfo As WizardViewInfo)
                MyBase.New(viewInfo)
            End Sub
        End Class

        Public Class WizardAeroModel
            Inherits WizardModelBase
            Public Sub New(viewInfo As WizardViewInfo)
                MyBase.New(viewInfo)
            End Sub

            ''' <summary>Aero puts the back button at the top left, before the title.</summary>
            Public Overrides Function GetBackButtonBounds() As Rectangle
                Dim b = Bounds
                Return New Rectangle(b.X + 6, b.Y + 6, 28, 24)
            End Function
        End Class
    End Class

    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Private fSelected As BaseWizardPage
        Private fStyle As WizardStyle = WizardStyle.Wizard97
        Private fViewInfo As WizardViewInfo
        Private ReadOnly fBack As New Button With {.Text = "< Back"}
        Private ReadOnly fNext As New Button With {.Text = "Next >"}
        Private ReadOnly fCancel As New Button With {.Text = "Cancel"}
        Private ReadOnly fFinish As New Button With {.Text = "Finish"}

        Public Event SelectedPageChanged As WizardPageChangedEventHandler
        Public Event SelectedPageChanging As WizardPageChangingEventHandler
        Public Event NextClick As WizardCommandButtonClickEventHandler
        Public Event PrevClick As WizardCommandButtonClickEventHandler
        Public Event FinishClick As CancelEventHandler
        Public Event CancelClick As CancelEventHandler
        Public Event HelpClick As WizardCommandButtonClickEventHandler
        Public Event CustomizeCommandButtons As CustomizeCommandButtonsEventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Pages = New WizardPageCollection(Me)
            For Each b In {fBack, fNext, fCancel, fFinish}
                Controls.Add(b)
            Next
            AddHandler fBack.Click, Sub() PerformBack()
            AddHandler fNext.Click, Sub() PerformNext()
            AddHandler fFinish.Click, Sub() PerformFinish()
            AddHandler fCancel.Click, Sub() PerformCancel()
        End Sub

        Public ReadOnly Property Pages As WizardPageCollection
        Public Property TitleImage As Image
        Public Property Image As Image
        Public Property UseCancelButton As Boolean = True
        Public Property UseNextButton As Boolean = True
        Public Property UseBackButton As Boolean = True
        ''' <summary>
        ''' UseHelpButton has no effect in this stub, because no help button is created and
        ''' HelpClick is never raised. In DevExpress, setting it shows a Help button.
        ''' </summary>
        Public Property UseHelpButton As Boolean
        ''' <summary>
        ''' These four texts are stored but never applied in this stub, so the buttons keep the
        ''' captions from their initializers and from the WizardStyle setter. In DevExpress, these
        ''' properties set the command button captions.
        ''' </summary>
        Public Property NextText As String = "Next >"
        Public Property PreviousText As String = "< Back"
        Public Property FinishText As String = "Finish"
        Public Property CancelText As String = "Cancel"

        Public Property WizardStyle As WizardStyle
            Get
                Return fStyle
            End Get
            Set(value As WizardStyle)
                fStyle = value
                fBack.Text = If(value = WizardStyle.WizardAero, "<", "< Back")
                ViewInfo.ResetModel()
                LayoutWizard()
            End Set
        End Property

        Protected Overridable Function CreateViewInfo() As WizardViewInfo
            Return New WizardViewInfo(Me)
        End Function

        Public ReadOnly Property ViewInfo As WizardViewInfo
            Get
                If fViewInfo Is Nothing Then fViewInfo = CreateViewInfo()
                Return fViewInfo
            End Get
        End Property

        Public Property SelectedPage As BaseWizardPage
            Get
                Return fSelected
            End Get
            Set(value As BaseWizardPage)
                If value Is fSelected Then Return
                Dim prev = fSelected
                Dim dir = If(prev IsNot Nothing AndAlso value IsNot Nothing AndAlso Pages.IndexOf(value) < Pages.IndexOf(prev), Direction.Backward, Direction.Forward)
                Dim e As New WizardPageChangingEventArgs(prev, value, dir)
                RaiseEvent SelectedPageChanging(Me, e)
                If e.Cancel Then Return
                fSelected = e.Page
                LayoutWizard()
                RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(prev, fSelected, dir))
            End Set
        End Property

        Public Property SelectedPageIndex As Integer
            Get
                Return Pages.IndexOf(fSelected)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < Pages.Count Then SelectedPage = Pages(value)
            End Set
        End Property

        Private Function IsLastPage() As Boolean
            Return fSelected IsNot Nothing AndAlso (TypeOf fSelected Is CompletionWizardPage OrElse Pages.IndexOf(fSelected) = Pages.Count - 1)
        End Function

        Public Sub SetNextPage()
            Dim i = Pages.IndexOf(fSelected)
            If i < Pages.Count - 1 Then SelectedPage = Pages(i + 1)
        End Sub

        Public Sub SetPreviousPage()
            Dim i = Pages.IndexOf(fSelected)
            If i > 0 Then SelectedPage = Pages(i - 1)
        End Sub

        Private Sub PerformNext()
            Dim e As New WizardCommandButtonClickEventArgs(fSelected)
            RaiseEvent NextClick(Me, e)
            If Not e.Handled Then SetNextPage()
        End Sub

        Private Sub PerformBack()
            Dim e As New WizardCommandButtonClickEventArgs(fSelected)
            RaiseEvent PrevClick(Me, e)
            If Not e.Handled Then SetPreviousPage()
        End Sub

        Private Sub PerformFinish()
            Dim e As New CancelEventArgs
            RaiseEvent FinishClick(Me, e)
            If Not e.Cancel Then FindForm()?.Close()
        End Sub

        Private Sub PerformCancel()
            Dim e As New CancelEventArgs
            RaiseEvent CancelClick(Me, e)
            If Not e.Cancel Then FindForm()?.Close()
        End Sub

        Protected Overridable Sub RaiseCustomizeCommandButtons(e As CustomizeCommandButtonsEventArgs)
            RaiseEvent CustomizeCommandButtons(Me, e)
        End Sub

        Friend Sub UpdateButtons()
            If fSelected Is Nothing Then
                For Each b In {fBack, fNext, fCancel, fFinish}
                    b.Visible = False
                Next
                Return
            End If
            Dim idx = Pages.IndexOf(fSelected), last = IsLastPage()
            Dim prev As New WizardButton(fBack) With {.Visible = UseBackButton AndAlso idx > 0, .Enabled = fSelected.AllowBack}
            Dim nxt As New WizardButton(fNext) With {.Visible = UseNextButton AndAlso Not last, .Enabled = fSelected.AllowNext}
            Dim cancel As New WizardButton(fCancel) With {.Visible = UseCancelButton, .Enabled = fSelected.AllowCancel}
            Dim finish As New WizardButton(fFinish) With {.Visible = last, .Enabled = fSelected.AllowFinish}
            RaiseCustomizeCommandButtons(New CustomizeCommandButtonsEventArgs(fSelected, prev, nxt, cancel, finish))
            Dim m = ViewInfo.WizardModel
            fBack.Bounds = m.GetBackButtonBounds() : fNext.Bounds = m.GetNextButtonBounds()
            fCancel.Bounds = m.GetCancelButtonBounds() : fFinish.Bounds = m.GetFinishButtonBounds()
            For Each wb In {prev, nxt, cancel, finish}
                wb.Button.Visible = wb.Visible
                wb.Button.Enabled = wb.Enabled
                wb.Button.BringToFront()
            Next
        End Sub

        Friend Sub LayoutWizard()
            If fSelected IsNot Nothing AndAlso Not Pages.Contains(fSelected) Then fSelected = Nothing
            If fSelected Is Nothing AndAlso Pages.Count > 0 Then fSelected = Pages(0)
            Dim r = ViewInfo.WizardModel.GetPageClientBounds()
            For Each p In Pages
                p.Bounds = r
                p.Visible = p Is fSelected
            Next
            UpdateButtons()
            Invalidate()
        End Sub

        Private fArranging As Boolean

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If fArranging Then Return
            fArranging = True
            Try
                LayoutWizard()
            Finally
                fArranging = False
            End Try
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If fSelected Is Nothing Then Return
            Dim m = ViewInfo.WizardModel
            Dim x = If(fStyle = WizardStyle.WizardAero, 40, 12)
            Dim img = If(TitleImage, Image)
            If img IsNot Nothing AndAlso fStyle = WizardStyle.WizardAero Then
                e.Graphics.DrawImage(img, x, 10, 16, 16)
                x += 20
            End If
            If fStyle = WizardStyle.WizardAero Then TextRenderer.DrawText(e.Graphics, Text, Font, New Point(x, 10), ForeColor)
            x = If(fStyle = WizardStyle.WizardAero, 40, 12)
            Using bold As New Font(Font.FontFamily, Font.Size + 2, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, fSelected.Text, bold, New Point(x, If(fStyle = WizardStyle.WizardAero, 30, 8)), ForeColor)
            End Using
            Dim desc = If(TryCast(fSelected, WizardPage)?.DescriptionText, If(TryCast(fSelected, WelcomeWizardPage)?.IntroductionText, TryCast(fSelected, CompletionWizardPage)?.FinishText))
            If fStyle <> WizardStyle.WizardAero AndAlso Not String.IsNullOrEmpty(desc) Then TextRenderer.DrawText(e.Graphics, desc, Font, New Point(24, 32), ForeColor)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - m.ButtonPanelHeight, Width, Height - m.ButtonPanelHeight)
        End Sub

        Public Function CalcHitInfo(pt As Point) As WizardHitInfo
            Dim m = ViewInfo.WizardModel
            Dim ht = WizardHitTest.None
            If fBack.Visible AndAlso fBack.Bounds.Contains(pt) Then
                ht = WizardHitTest.BackButton
            ElseIf fNext.Visible AndAlso fNext.Bounds.Contains(pt) Then
                ht = WizardHitTest.NextButton
            ElseIf fCancel.Visible AndAlso fCancel.Bounds.Contains(pt) Then
                ht = WizardHitTest.CancelButton
            ElseIf m.GetPageClientBounds().Contains(pt) Then
                ht = WizardHitTest.PageClient
            ElseIf pt.Y < m.HeaderHeight Then
                ht = If(fStyle = WizardStyle.WizardAero, WizardHitTest.AeroTitle, WizardHitTest.Header)
            ElseIf ClientRectangle.Contains(pt) Then
                ht = WizardHitTest.Client
            End If
            Return New WizardHitInfo(ht, pt)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            LayoutWizard()
        End Sub
    End Class

End Namespace
