' Stand-in for DevExpress.XtraEditors.XtraMessageBox and XtraInputBox: real modal dialogs built on XtraForm.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    ''' <summary>What a message box shows: text, caption, buttons (as results), icon, default button.</summary>
    Public Class XtraMessageBoxArgs
        Public Sub New()
        End Sub
        Public Sub New(owner As IWin32Window, text As String, caption As String)
            Me.Owner = owner : Me.Text = text : Me.Caption = caption
        End Sub
        Public Sub New(lookAndFeel As UserLookAndFeel, owner As IWin32Window, text As String, caption As String, buttons As DialogResult(), icon As Icon, defaultButtonIndex As Integer)
            Me.New(owner, text, caption)
            Me.LookAndFeel = lookAndFeel : Me.Buttons = buttons : Me.Icon = icon : Me.DefaultButtonIndex = defaultButtonIndex
        End Sub
        Public Sub New(lookAndFeel As UserLookAndFeel, owner As IWin32Window, text As String, caption As String, buttons As DialogResult(), icon As Icon, defaultButtonIndex As Integer, allowHtmlText As DefaultBoolean)
            Me.New(lookAndFeel, owner, text, caption, buttons, icon, defaultButtonIndex)
            Me.AllowHtmlText = allowHtmlText
        End Sub
        Public Sub New(lookAndFeel As UserLookAndFeel, owner As IWin32Window, text As String, caption As String, buttons As DialogResult(), icon As Icon, defaultButtonIndex As Integer, allowHtmlText As DefaultBoolean, messageBeepSound As MessageBeepSound)
            Me.New(lookAndFeel, owner, text, caption, buttons, icon, defaultButtonIndex, allowHtmlText)
            Me.MessageBeepSound = messageBeepSound
        End Sub
        Public Property LookAndFeel As UserLookAndFeel
        Public Property Owner As IWin32Window
        Public Property Text As String = String.Empty
        Public Property Caption As String = String.Empty
        Public Property Buttons As DialogResult() = {DialogResult.OK}
        Public Property Icon As Icon
        Public Property DefaultButtonIndex As Integer
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property MessageBeepSound As MessageBeepSound
        Public Property AutoCloseOptions As New XtraMessageBoxAutoCloseOptions
        Public Property DoNotShowAgainCheckBoxVisible As Boolean
        Public Property ImageOptions As New XtraMessageBoxImageOptions

        Public Shared Function ButtonsOf(buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
                Case Else : Return {DialogResult.OK}
            End Select
        End Function

        Public Shared Function IconOf(icon As MessageBoxIcon) As Icon
            Select Case icon
                Case MessageBoxIcon.Error : Return SystemIcons.Error
                Case MessageBoxIcon.Question : Return SystemIcons.Question
                Case MessageBoxIcon.Warning : Return SystemIcons.Warning
                Case MessageBoxIcon.Information : Return SystemIcons.Information
                Case Else : Return Nothing
            End Select
        End Function
    End Class

    Public Class XtraMessageBoxAutoCloseOptions
        Public Property Delay As Integer
        Public Property ShowTimerOnDefaultButton As Boolean
    End Class

    Public Class XtraMessageBoxImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
    End Class

    ''' <summary>The message box form: its buttons come first in Controls (button i at index i), then icon and text.</summary>
    Public Class XtraMessageBoxForm
        Inherits XtraForm

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            KeyPreview = True
        End Sub

        Public ReadOnly Property Message As XtraMessageBoxArgs
            Get
                Return fArgs
            End Get
        End Property
        Private fArgs As XtraMessageBoxArgs

        Private Shared Function ButtonText(r As DialogResult) As String
            ' Captions are fixed English words in this stub, unlike DevExpress, which takes the
            ' message box button texts from its localizer so that they follow the UI language.
            Select Case r
                Case DialogResult.OK : Return "OK"
                Case DialogResult.Cancel : Return "Cancel"
                Case DialogResult.Abort : Return "Abort"
                Case DialogResult.Retry : Return "Retry"
                Case DialogResult.Ignore : Return "Ignore"
                Case DialogResult.Yes : Return "Yes"
                Case DialogResult.No : Return "No"
                Case Else : Return r.ToString()
            End Select
        End Function

        Private Sub Build(args As XtraMessageBoxArgs)
            fArgs = args
            Text = args.Caption
            Dim buttons = If(args.Buttons, {DialogResult.OK})
            Dim msg = If(args.Text, String.Empty)
            ' Tags are removed and <br> becomes a line break, so the message shows as plain text
            ' here, unlike DevExpress, which renders the HTML formatting when AllowHtmlText is on.
            If args.AllowHtmlText <> DefaultBoolean.False Then msg = System.Text.RegularExpressions.Regex.Replace(msg.Replace("<br>", vbCrLf), "<[^>]*>", "")
            Dim font = Control.DefaultFont
            Dim iconW = If(args.Icon IsNot Nothing, 48, 0)
            Dim textSize = TextRenderer.MeasureText(msg, font, New Size(460, Integer.MaxValue), TextFormatFlags.WordBreak)
            Dim btnW = 80, btnH = 26, gap = 8
            Dim rowW = buttons.Length * btnW + (buttons.Length - 1) * gap
            Dim w = Math.Max(Math.Max(textSize.Width + iconW + 40, rowW + 24), 220)
            Dim contentH = Math.Max(textSize.Height, If(args.Icon IsNot Nothing, 32, 0))
            ClientSize = New Size(w, contentH + btnH + 48)
            Dim x = (w - rowW) \ 2
            For i = 0 To buttons.Length - 1
                Dim b As New SimpleButton With {.Text = ButtonText(buttons(i)), .DialogResult = buttons(i), .Size = New Size(btnW, btnH), .Location = New Point(x, contentH + 32), .TabIndex = i}
                Controls.Add(b)
                x += btnW + gap
            Next
            Dim def = Math.Max(0, Math.Min(buttons.Length - 1, args.DefaultButtonIndex))
            AcceptButton = DirectCast(Controls(def), IButtonControl)
            Dim cancelIndex = Array.IndexOf(buttons, DialogResult.Cancel)
            If cancelIndex < 0 AndAlso buttons.Length = 1 Then cancelIndex = 0
            If cancelIndex >= 0 Then CancelButton = DirectCast(Controls(cancelIndex), IButtonControl)
            ' Only Icon is drawn: ImageOptions and DoNotShowAgainCheckBoxVisible are never read in
            ' this stub, unlike DevExpress, which shows the custom image and a "do not show again"
            ' check box.
            If args.Icon IsNot Nothing Then Controls.Add(New PictureBox With {.Image = args.Icon.ToBitmap(), .SizeMode = PictureBoxSizeMode.CenterImage, .Bounds = New Rectangle(16, 16, 32, 32)})
            Controls.Add(New Label With {.Text = msg, .AutoSize = False, .Bounds = New Rectangle(16 + iconW, 16, w - 32 - iconW, contentH), .UseMnemonic = False, .Name = "lblMessage"})
            ActiveControl = DirectCast(Controls(def), Control)
        End Sub

        ''' <summary>Shows the box modally and returns the DialogResult of the button clicked.</summary>
        Public Function ShowMessageBoxDialog(args As XtraMessageBoxArgs) As DialogResult
            Build(args)
            Dim owner = args.Owner
            If owner Is Nothing Then owner = Form.ActiveForm
            ' ShowTimerOnDefaultButton is not read, so only the delay applies and no countdown
            ' appears on the default button as it does in DevExpress.
            If args.AutoCloseOptions.Delay > 0 Then
                Dim t As New Timer With {.Interval = args.AutoCloseOptions.Delay}
                AddHandler t.Tick, Sub()
                                       t.Stop()
                                       DialogResult = DirectCast(AcceptButton, IButtonControl).DialogResult
                                   End Sub
                AddHandler Shown, Sub() t.Start()
                AddHandler FormClosed, Sub() t.Dispose()
            End If
            Dim r = If(owner IsNot Nothing AndAlso Not (TypeOf owner Is Form AndAlso Not DirectCast(owner, Form).Visible), ShowDialog(owner), ShowDialog())
            If r = DialogResult.None Then r = DialogResult.Cancel
            Return r
        End Function
    End Class

    ''' <summary>Modal message boxes; Show returns the DialogResult of the button clicked.</summary>
    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Both flags are stored but never read in this stub, unlike DevExpress, where
        ''' AllowCustomLookAndFeel makes message boxes paint with the application skin.
        ''' </summary>
        Public Shared Property AllowCustomLookAndFeel As Boolean
        Public Shared Property SmartTextWrap As Boolean

        Public Shared Function Show(args As XtraMessageBoxArgs) As DialogResult
            Dim ui = UiForm()
            If ui IsNot Nothing Then Return DirectCast(ui.Invoke(New Func(Of DialogResult)(Function() Show(args))), DialogResult)
            Using f As New XtraMessageBoxForm
                Return f.ShowMessageBoxDialog(args)
            End Using
        End Function

        ''' <summary>The UI form to run a dialog on when it is asked from a thread-pool (worker) thread.</summary>
        Friend Shared Function UiForm() As Form
            If Not Threading.Thread.CurrentThread.IsThreadPoolThread Then Return Nothing
            Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.IsHandleCreated AndAlso Not x.IsDisposed)
            Return If(f IsNot Nothing AndAlso f.InvokeRequired, f, Nothing)
        End Function

        Private Shared Function Core(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton, allowHtml As DefaultBoolean) As DialogResult
            Dim idx = If(defaultButton = MessageBoxDefaultButton.Button2, 1, If(defaultButton = MessageBoxDefaultButton.Button3, 2, 0))
            Return Show(New XtraMessageBoxArgs(Nothing, owner, text, caption, XtraMessageBoxArgs.ButtonsOf(buttons), XtraMessageBoxArgs.IconOf(icon), idx, allowHtml))
        End Function

        Public Shared Function Show(text As String) As DialogResult
            Return Core(Nothing, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return Core(Nothing, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return Core(Nothing, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Core(Nothing, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return Core(Nothing, text, caption, buttons, icon, defaultButton, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, allowHtmlText As DefaultBoolean) As DialogResult
            Return Core(Nothing, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, allowHtmlText)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton, allowHtmlText As DefaultBoolean) As DialogResult
            Return Core(Nothing, text, caption, buttons, icon, defaultButton, allowHtmlText)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String) As DialogResult
            Return Core(owner, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String) As DialogResult
            Return Core(owner, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return Core(owner, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Core(owner, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return Core(owner, text, caption, buttons, icon, defaultButton, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton, allowHtmlText As DefaultBoolean) As DialogResult
            Return Core(owner, text, caption, buttons, icon, defaultButton, allowHtmlText)
        End Function
        ''' <summary>
        ''' The lookAndFeel argument is ignored by these overloads, and Core always passes Nothing,
        ''' unlike DevExpress, which paints the box with the look and feel it is given.
        ''' </summary>
        Public Shared Function Show(lookAndFeel As UserLookAndFeel, text As String) As DialogResult
            Return Core(Nothing, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(lookAndFeel As UserLookAndFeel, text As String, caption As String) As DialogResult
            Return Core(Nothing, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(lookAndFeel As UserLookAndFeel, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Core(Nothing, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, DefaultBoolean.Default)
        End Function
        Public Shared Function Show(lookAndFeel As UserLookAndFeel, owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return Core(owner, text, caption, buttons, icon, defaultButton, DefaultBoolean.Default)
        End Function
    End Class

    ''' <summary>What an input box shows: prompt, caption, default response and the editor that edits the answer.</summary>
    Public Class XtraInputBoxArgs
        Public Event Showing As EventHandler(Of XtraInputBoxShowingEventArgs)
        Public Sub New()
        End Sub
        Public Sub New(owner As IWin32Window, prompt As String, caption As String, defaultResponse As Object)
            Me.Owner = owner : Me.Prompt = prompt : Me.Caption = caption : Me.DefaultResponse = defaultResponse
        End Sub
        Public Property Owner As IWin32Window
        Public Property Prompt As String = String.Empty
        Public Property Caption As String = String.Empty
        Public Property DefaultResponse As Object
        Public Property Editor As BaseEdit
        Public Property DefaultButtonIndex As Integer
        Public Property AllowHtmlText As Boolean
        Public Property Buttons As DialogResult() = {DialogResult.OK, DialogResult.Cancel}
        Friend Sub RaiseShowing(e As XtraInputBoxShowingEventArgs)
            RaiseEvent Showing(Me, e)
        End Sub
    End Class

    Public Class XtraInputBoxShowingEventArgs
        Inherits EventArgs
        Public Sub New(form As XtraForm)
            Me.Form = form
        End Sub
        Public ReadOnly Property Form As XtraForm
        Public Property Buttons As New Dictionary(Of DialogResult, String)
    End Class

    ''' <summary>The input box form: prompt, editor, OK and Cancel.</summary>
    Public Class XtraInputBoxForm
        Inherits XtraForm
        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
        End Sub
        Public Property Editor As BaseEdit
    End Class

    ''' <summary>Modal input boxes; Show returns the edited value, or Nothing when cancelled.</summary>
    Public NotInheritable Class XtraInputBox
        Private Sub New()
        End Sub

        Public Shared Function Show(args As XtraInputBoxArgs) As Object
            Dim ui = XtraMessageBox.UiForm()
            If ui IsNot Nothing Then Return ui.Invoke(New Func(Of Object)(Function() Show(args)))
            Using f As New XtraInputBoxForm
                f.Text = args.Caption
                Dim edit = If(args.Editor, New TextEdit())
                f.Editor = edit
                Dim prompt = If(args.Prompt, String.Empty)
                If args.AllowHtmlText Then prompt = System.Text.RegularExpressions.Regex.Replace(prompt.Replace("<br>", vbCrLf), "<[^>]*>", "")
                Dim lbl As New Label With {.Text = prompt, .AutoSize = False, .UseMnemonic = False, .Name = "lblPrompt"}
                Dim ps = TextRenderer.MeasureText(prompt, lbl.Font, New Size(360, Integer.MaxValue), TextFormatFlags.WordBreak)
                Dim w = Math.Max(300, ps.Width + 32)
                lbl.Bounds = New Rectangle(12, 12, w - 24, ps.Height)
                f.Controls.Add(lbl)
                edit.Name = If(String.IsNullOrEmpty(edit.Name), "editor", edit.Name)
                Dim eh = If(TypeOf edit Is MemoEdit, Math.Max(edit.Height, 80), Math.Max(20, If(edit.Height > 0 AndAlso edit.Height < 200, edit.Height, 20)))
                edit.Bounds = New Rectangle(12, lbl.Bottom + 8, w - 24, eh)
                edit.EditValue = args.DefaultResponse
                f.Controls.Add(edit)
                Dim ok As New SimpleButton With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(80, 26), .Name = "btnOk"}
                Dim cancel As New SimpleButton With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Size = New Size(80, 26), .Name = "btnCancel"}
                ok.Location = New Point(w - 12 - 168, edit.Bottom + 14)
                cancel.Location = New Point(w - 12 - 80, edit.Bottom + 14)
                f.Controls.Add(ok)
                f.Controls.Add(cancel)
                f.AcceptButton = If(args.DefaultButtonIndex = 1, DirectCast(cancel, IButtonControl), ok)
                f.CancelButton = cancel
                f.ClientSize = New Size(w, ok.Bottom + 12)
                f.ActiveControl = edit
                args.RaiseShowing(New XtraInputBoxShowingEventArgs(f))
                Dim owner = If(args.Owner, Form.ActiveForm)
                Dim r = If(owner IsNot Nothing AndAlso Not (TypeOf owner Is Form AndAlso Not DirectCast(owner, Form).Visible), f.ShowDialog(owner), f.ShowDialog())
                If r <> DialogResult.OK Then Return Nothing
                edit.DoValidate()
                f.Controls.Remove(edit)
                Return edit.EditValue
            End Using
        End Function

        Public Shared Function Show(prompt As String, title As String, defaultResponse As String) As String
            Return Show(Nothing, prompt, title, defaultResponse)
        End Function

        Public Shared Function Show(owner As IWin32Window, prompt As String, title As String, defaultResponse As String) As String
            Dim r = Show(New XtraInputBoxArgs(owner, prompt, title, defaultResponse))
            Return If(r Is Nothing, Nothing, Convert.ToString(r))
        End Function
    End Class

End Namespace
