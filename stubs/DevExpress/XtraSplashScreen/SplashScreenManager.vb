' Stand-in for DevExpress.XtraSplashScreen: splash, wait and overlay forms shown and closed on the UI thread.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraWaitForm

Namespace DevExpress.XtraSplashScreen

    ''' <summary>A handle to a shown overlay; CloseOverlayForm removes it.</summary>
    Public Interface IOverlaySplashScreenHandle
        Inherits IDisposable
        Sub Close()
        ReadOnly Property IsClosed As Boolean
    End Interface

    ''' <summary>A splash form (shown at start).</summary>
    Public Class SplashScreen
        Inherits XtraForm
        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
        End Sub
        Public Overridable Sub ProcessCommand(cmd As [Enum], arg As Object)
        End Sub
    End Class

    Public Enum ParentFormState
        Locked = 0
        Unlocked
    End Enum

    ''' <summary>Shows and closes splash/wait forms and overlays.</summary>
    Public Class SplashScreenManager
        Inherits Component

        Private Shared fDefault As SplashScreenManager
        Private fForm As Form

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        ''' <summary>
        ''' useFadeIn and useFadeOut are ignored here and in every ShowForm and ShowDefaultWaitForm
        ''' overload, unlike DevExpress, which fades the form in and out when they are True.
        ''' </summary>
        Public Sub New(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            Me.ParentForm = parentForm : Me.SplashFormType = splashFormType
        End Sub

        Public Property ParentForm As Form
        Public Property SplashFormType As Type
        ''' <summary>
        ''' ClosingDelay is only stored, and CloseForm drops its closingDelay argument, so forms
        ''' close at once; DevExpress waits that many milliseconds before closing.
        ''' </summary>
        Public Property ClosingDelay As Integer

        ''' <summary>The manager of the form shown by ShowForm/ShowDefaultWaitForm (Nothing when none).</summary>
        Public Shared ReadOnly Property [Default] As SplashScreenManager
            Get
                Return fDefault
            End Get
        End Property

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return fForm IsNot Nothing AndAlso Not fForm.IsDisposed AndAlso fForm.Visible
            End Get
        End Property

        Public ReadOnly Property SplashForm As Form
            Get
                Return fForm
            End Get
        End Property

        Public Sub ShowWaitForm()
            Show(If(SplashFormType, GetType(DefaultWaitForm)), Nothing, Nothing)
        End Sub

        Public Sub CloseWaitForm()
            Close()
        End Sub

        ''' <summary>Runs action on the UI thread (the thread of the open forms) when called from a worker thread.</summary>
        Private Shared Sub OnUi(action As Action)
            Dim ui = If(Threading.Thread.CurrentThread.IsThreadPoolThread, Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.IsHandleCreated AndAlso Not f.IsDisposed), Nothing)
            If ui IsNot Nothing AndAlso ui.InvokeRequired Then ui.Invoke(action) Else action()
        End Sub

        ''' <summary>
        ''' The form is created on the calling thread, or on the first open form's thread when the
        ''' call comes from a thread-pool thread, unlike DevExpress, which runs splash and wait
        ''' forms on a separate thread of their own.
        ''' </summary>
        Private Sub Show(formType As Type, caption As String, description As String)
            OnUi(Sub() ShowCore(formType, caption, description))
        End Sub

        Private Sub ShowCore(formType As Type, caption As String, description As String)
            CloseCore()
            Dim f = DirectCast(Activator.CreateInstance(formType), Form)
            Dim wf = TryCast(f, WaitForm)
            If wf IsNot Nothing Then
                If caption IsNot Nothing Then wf.SetCaption(caption)
                If description IsNot Nothing Then wf.SetDescription(description)
            End If
            f.ShowInTaskbar = False
            f.TopMost = True
            Dim owner = If(ParentForm, Form.ActiveForm)
            If owner IsNot Nothing AndAlso owner.Visible AndAlso Not owner.InvokeRequired Then
                f.StartPosition = FormStartPosition.Manual
                f.Location = New Point(owner.Left + (owner.Width - f.Width) \ 2, owner.Top + (owner.Height - f.Height) \ 2)
            Else
                f.StartPosition = FormStartPosition.CenterScreen
            End If
            f.Show()
            f.Refresh()
            fForm = f
            fDefault = Me
        End Sub

        Private Sub Close()
            OnUi(AddressOf CloseCore)
        End Sub

        Private Sub CloseCore()
            If fForm IsNot Nothing Then
                If Not fForm.IsDisposed Then fForm.Close() : fForm.Dispose()
                fForm = Nothing
            End If
            If fDefault Is Me Then fDefault = Nothing
        End Sub

        Public Sub SetWaitFormCaption(caption As String)
            OnUi(Sub()
                     TryCast(fForm, WaitForm)?.SetCaption(caption)
                     fForm?.Refresh()
                 End Sub)
        End Sub

        Public Sub SetWaitFormDescription(description As String)
            OnUi(Sub()
                     TryCast(fForm, WaitForm)?.SetDescription(description)
                     fForm?.Refresh()
                 End Sub)
        End Sub

        Public Sub SendCommand(cmd As [Enum], arg As Object)
            Dim wf = TryCast(fForm, WaitForm)
            If wf IsNot Nothing Then wf.ProcessCommand(cmd, arg)
            TryCast(fForm, SplashScreen)?.ProcessCommand(cmd, arg)
        End Sub

        Public Shared Sub ShowForm(splashFormType As Type)
            ShowForm(Nothing, splashFormType, False, False, False)
        End Sub

        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type)
            ShowForm(parentForm, splashFormType, False, False, False)
        End Sub

        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            ShowForm(parentForm, splashFormType, useFadeIn, useFadeOut, False)
        End Sub

        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
            If fDefault IsNot Nothing AndAlso fDefault.IsSplashFormVisible Then
                If throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("The splash form has already been displayed.")
                Return
            End If
            Dim m As New SplashScreenManager With {.ParentForm = parentForm, .SplashFormType = splashFormType}
            m.Show(splashFormType, Nothing, Nothing)
        End Sub

        Public Shared Sub CloseForm()
            CloseForm(False)
        End Sub

        Public Shared Sub CloseForm(throwExceptionIfAlreadyClosed As Boolean)
            If fDefault Is Nothing Then
                If throwExceptionIfAlreadyClosed Then Throw New InvalidOperationException("Splash form is not shown.")
                Return
            End If
            fDefault.Close()
        End Sub

        Public Shared Sub CloseForm(throwExceptionIfAlreadyClosed As Boolean, closingDelay As Integer, formToActivate As Form)
            CloseForm(throwExceptionIfAlreadyClosed)
            formToActivate?.Activate()
        End Sub

        Public Shared Sub ShowDefaultWaitForm()
            ShowDefaultWaitForm(Nothing, False, True, "Please Wait", "Loading ...")
        End Sub

        Public Shared Sub ShowDefaultWaitForm(caption As String, description As String)
            ShowDefaultWaitForm(Nothing, False, True, caption, description)
        End Sub

        Public Shared Sub ShowDefaultWaitForm(parentForm As Form, useFadeIn As Boolean, useFadeOut As Boolean, caption As String, description As String)
            CloseForm(False)
            Dim m As New SplashScreenManager With {.ParentForm = parentForm, .SplashFormType = GetType(DefaultWaitForm)}
            m.Show(GetType(DefaultWaitForm), caption, description)
        End Sub

        Public Shared Sub CloseDefaultWaitForm()
            CloseForm(False)
        End Sub

        Public Shared Sub ShowDefaultSplashScreen(status As String)
            ShowDefaultProgressSplashScreen(status)
        End Sub

        ''' <summary>Shows the wait form with a progress bar and status text.</summary>
        Public Shared Sub ShowDefaultProgressSplashScreen(status As String)
            CloseForm(False)
            Dim m As New SplashScreenManager With {.SplashFormType = GetType(DefaultWaitForm)}
            m.Show(GetType(DefaultWaitForm), "Please Wait", status)
            TryCast(m.fForm, DefaultWaitForm)?.ShowProgress(True)
        End Sub

        Public Shared Sub SetDefaultProgressSplashScreenValue(throwExceptionIfNotShown As Boolean, value As Integer)
            Dim f = TryCast(fDefault?.fForm, DefaultWaitForm)
            If f Is Nothing Then
                If throwExceptionIfNotShown Then Throw New InvalidOperationException("Splash form is not shown.")
                Return
            End If
            OnUi(Sub() f.SetProgress(value))
        End Sub

        Public Shared Sub SetDefaultSplashScreenStatus(throwExceptionIfNotShown As Boolean, status As String)
            If fDefault Is Nothing Then
                If throwExceptionIfNotShown Then Throw New InvalidOperationException("Splash form is not shown.")
                Return
            End If
            fDefault.SetWaitFormDescription(status)
        End Sub

        Public Shared Sub CloseDefaultSplashScreen()
            CloseForm(False)
        End Sub

        ''' <summary>Covers control with a semi-transparent "Loading" layer until CloseOverlayForm.</summary>
        Public Shared Function ShowOverlayForm(control As Control) As IOverlaySplashScreenHandle
            ' Here the overlay is a child control docked over the target, so it sits in the
            ' target's Controls collection, unlike DevExpress, which shows the overlay as a
            ' separate window above the control.
            Return New OverlayHandle(control)
        End Function

        ''' <summary>
        ''' options is ignored, so every overlay looks the same, unlike DevExpress, which applies
        ''' the given overlay options.
        ''' </summary>
        Public Shared Function ShowOverlayForm(control As Control, options As Object) As IOverlaySplashScreenHandle
            Return New OverlayHandle(control)
        End Function

        Public Shared Sub CloseOverlayForm(handle As IOverlaySplashScreenHandle)
            handle?.Close()
        End Sub

        Private Class OverlayHandle
            Implements IOverlaySplashScreenHandle

            Private fPanel As Control

            Public Sub New(target As Control)
                If target Is Nothing Then Return
                If target.InvokeRequired Then
                    target.Invoke(New Action(Sub() Attach(target)))
                Else
                    Attach(target)
                End If
            End Sub

            Private Sub Attach(target As Control)
                Dim p As New OverlayPanel With {.Dock = DockStyle.Fill}
                target.Controls.Add(p)
                p.BringToFront()
                p.Refresh()
                fPanel = p
            End Sub

            Public Sub Close() Implements IOverlaySplashScreenHandle.Close
                If fPanel Is Nothing Then Return
                If fPanel.InvokeRequired Then fPanel.Invoke(New Action(AddressOf Close)) : Return
                fPanel.Parent?.Controls.Remove(fPanel)
                fPanel.Dispose()
                fPanel = Nothing
            End Sub

            Public ReadOnly Property IsClosed As Boolean Implements IOverlaySplashScreenHandle.IsClosed
                Get
                    Return fPanel Is Nothing
                End Get
            End Property

            Public Sub Dispose() Implements IDisposable.Dispose
                Close()
            End Sub
        End Class

        Private Class OverlayPanel
            Inherits Control
            Public Sub New()
                SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
                BackColor = Color.FromArgb(160, Color.White)
                Cursor = Cursors.WaitCursor
            End Sub
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                MyBase.OnPaint(e)
                TextRenderer.DrawText(e.Graphics, "Loading…", Font, ClientRectangle, Color.DimGray, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Sub
        End Class
    End Class

End Namespace
