' Shows a DevExpress XtraMessageBox that can close itself after a countdown and can add a check
' box whose state is handed back to the caller. The public Show overloads fill in defaults for any
' argument they don't take: no owner, no look-and-feel, an empty caption, one OK button, no icon
' and the first button as default. They funnel through the overloads that turn WinForms enums into
' a DialogResult array, an Icon and a button index, and end in the worker Show that takes a
' look-and-feel. That worker beeps and builds an XtraMessageBoxForm. From the form's Shown event
' it starts a one-second timer that relabels the form's first control with the seconds left, then
' sets the form's DialogResult from that control when time runs out. Overloads with no timeout
' parameter pass zero, which never starts the timer.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

'''<summary>
''' xtramessagebox with timeout
'''</summary>
Public Class XtraMessageBoxEx

#Region " Class Data "

    ''' <summary>
    ''' Called once per dialog with the MessageBoxIcon value passed straight through as the beep
    ''' type, so the chosen icon also picks the system sound played before the form is built.
    ''' </summary>
    Private Declare Function MessageBeep Lib "user32.dll" (ByVal uType As Integer) As Boolean

    ''' <summary>
    ''' Defaults the shorter Show overloads substitute for arguments they do not take: a single OK
    ''' button, no icon and the first button as the default.
    ''' </summary>
    Private Const DefaultButtons As MessageBoxButtons = MessageBoxButtons.OK
    Private Const DefaultCaption As String = ""
    Private Const DefaultDefButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
    Private Const DefaultIcon As MessageBoxIcon = MessageBoxIcon.None
    Private Const DefaultOwner As Object = Nothing

    ''' <summary>
    ''' Backing field for AllowCustomLookAndFeel; being Shared, one value serves every caller in the
    ''' process.
    ''' </summary>
    Private Shared _AllowCustomLookAndFeel As Boolean


#End Region

#Region "Class methods"

    ''' <summary>
    ''' Maps the WinForms button set to the ordered DialogResult array that XtraMessageBoxArgs
    ''' receives as its buttons. The order matters because the index from
    ''' MessageBoxDefaultButtonToInt points into this array. Values outside the enum raise
    ''' InvalidEnumArgumentException, and a defined member not listed here reaches Case Else and
    ''' raises ArgumentException.
    ''' </summary>
    Private Shared Function MessageBoxButtonsToDialogResults(ByVal buttons As MessageBoxButtons) _
        As DialogResult()
        If Not System.Enum.IsDefined(GetType(MessageBoxButtons), buttons) Then _
            Throw New InvalidEnumArgumentException("buttons", CInt(buttons), GetType(DialogResult))

        Select Case buttons
            Case MessageBoxButtons.OK
                Return New DialogResult() {DialogResult.OK}
            Case MessageBoxButtons.OKCancel
                Return New DialogResult() {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore
                Return New DialogResult() {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case MessageBoxButtons.YesNoCancel
                Return New DialogResult() {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo
                Return New DialogResult() {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.RetryCancel
                Return New DialogResult() {DialogResult.Retry, DialogResult.Cancel}
            Case Else
                Throw New ArgumentException("buttons")
        End Select
    End Function

    ''' <summary>
    ''' Turns the default-button choice into a zero-based index into the array from
    ''' MessageBoxButtonsToDialogResults. For example, YesNoCancel with Button2 gives index 1, which
    ''' selects No. The index is not compared with the number of buttons here, so Button3 with
    ''' OKCancel still returns 2.
    ''' </summary>
    Private Shared Function MessageBoxDefaultButtonToInt(ByVal defButton As MessageBoxDefaultButton) As Integer
        If Not System.Enum.IsDefined(GetType(MessageBoxDefaultButton), defButton) Then _
            Throw New InvalidEnumArgumentException("defaultButton", CInt(defButton), GetType(DialogResult))
        Select Case defButton
            Case MessageBoxDefaultButton.Button1
                Return 0
            Case MessageBoxDefaultButton.Button2
                Return 1

            Case MessageBoxDefaultButton.Button3
                Return 2
            Case Else
                Throw New ArgumentException("defaultButton")
        End Select
    End Function

    ''' <summary>
    ''' Picks the system icon for the dialog, and None yields Nothing. Error and Stop share Hand's
    ''' value, Warning shares Exclamation's and Information shares Asterisk's, so those names land
    ''' in the matching Case.
    ''' </summary>
    Private Shared Function MessageBoxIconToIcon(ByVal icon As MessageBoxIcon) As Icon
        If Not System.Enum.IsDefined(GetType(MessageBoxIcon), icon) Then _
            Throw New InvalidEnumArgumentException("icon", CInt(icon), GetType(DialogResult))

        Select Case icon
            Case MessageBoxIcon.None
                Return Nothing
            Case MessageBoxIcon.Hand
                Return System.Drawing.SystemIcons.Error
            Case MessageBoxIcon.Question
                Return System.Drawing.SystemIcons.Question
            Case MessageBoxIcon.Exclamation
                Return System.Drawing.SystemIcons.Exclamation
            Case MessageBoxIcon.Asterisk
                Return System.Drawing.SystemIcons.Information
            Case Else
                Throw New ArgumentException("icon")
        End Select
    End Function

    ''' <summary>
    ''' checkvalue is passed ByRef through every overload down to the worker, so the caller's
    ''' variable receives the check box state when checkmessage is not empty. With an empty
    ''' checkmessage no check box is added and the variable keeps its value.
    ''' </summary>
    Public Shared Function Show(ByRef checkvalue As Boolean, checkmessage As String, timeout As Integer,
        ByVal text As String) _
        As DialogResult
        Return Show(checkvalue, checkmessage, timeout, CType(Nothing, IWin32Window), text, DefaultCaption, DefaultButtons, DefaultIcon,
            DefaultDefButton)
    End Function


    ''' <summary>
    ''' Timeout overloads take the countdown in whole seconds; most are followed by a same-shaped
    ''' overload without the timeout.
    ''' </summary>
    Public Shared Function Show(ByVal timeout As Integer, ByVal text As String) As DialogResult
        Return Show(timeout, CType(Nothing, IWin32Window), text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    ''' <summary>
    ''' Overloads without a timeout end in a call that passes zero seconds, so the dialog waits for
    ''' the user and no countdown is shown on the button.
    ''' </summary>
    Public Shared Function Show(ByVal text As String) As DialogResult
        Return Show(CType(Nothing, IWin32Window), text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    ''' <summary>
    ''' Overloads that take no lookAndFeel pass Nothing in its place, and whichever value arrives is
    ''' forwarded unchanged into XtraMessageBoxArgs.
    ''' </summary>
    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel, ByVal text As String) _
        As DialogResult
        Return Show(timeout, lookAndFeel, CType(Nothing, IWin32Window), text, DefaultCaption, DefaultButtons, DefaultIcon,
            DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal text As String) As DialogResult
        Return Show(lookAndFeel, CType(Nothing, IWin32Window), text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal text As String, ByVal caption As String) As _
        DialogResult
        Return Show(timeout, CType(Nothing, IWin32Window), text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
        Return Show(CType(Nothing, IWin32Window), text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal owner As IWin32Window, ByVal text As String) _
        As DialogResult
        Return Show(timeout, owner, text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String) As DialogResult
        Return Show(owner, text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel, ByVal text As String,
        ByVal caption As String) _
        As DialogResult
        Return Show(timeout, lookAndFeel, CType(Nothing, IWin32Window), text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal text As String, ByVal caption As String) _
        As DialogResult
        Return Show(lookAndFeel, CType(Nothing, IWin32Window), text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel,
        ByVal owner As IWin32Window, ByVal text As String) As DialogResult
        Return Show(timeout, lookAndFeel, owner, text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal owner As IWin32Window, ByVal text As String) _
        As DialogResult
        Return Show(lookAndFeel, owner, text, DefaultCaption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(timeout, CType(Nothing, IWin32Window), text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(CType(Nothing, IWin32Window), text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String) _
        As DialogResult
        Return Show(timeout, owner, text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String) As _
        DialogResult
        Return Show(owner, text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(timeout, lookAndFeel, CType(Nothing, IWin32Window), text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(lookAndFeel, CType(Nothing, IWin32Window), text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel,
        ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String) _
        As DialogResult
        Return Show(timeout, lookAndFeel, owner, text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String) As DialogResult
        Return Show(lookAndFeel, owner, text, caption, DefaultButtons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) _
        As DialogResult
        Return Show(timeout, CType(Nothing, IWin32Window), text, caption, buttons, icon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons,
        ByVal icon As MessageBoxIcon) As DialogResult
        Return Show(CType(Nothing, IWin32Window), text, caption, buttons, icon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String, ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(timeout, owner, text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(owner, text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) _
        As DialogResult
        Return Show(timeout, lookAndFeel, CType(Nothing, IWin32Window), text, caption, buttons, icon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons,
        ByVal icon As MessageBoxIcon) As DialogResult
        Return Show(lookAndFeel, CType(Nothing, IWin32Window), text, caption, buttons, icon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel,
        ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) _
        As DialogResult
        Return Show(timeout, lookAndFeel, owner, text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons) As DialogResult
        Return Show(lookAndFeel, owner, text, caption, buttons, DefaultIcon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) _
        As DialogResult
        Return Show(timeout, CType(Nothing, IWin32Window), text, caption, buttons, icon, defaultButton)
    End Function


    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons,
        ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return Show(CType(Nothing, IWin32Window), text, caption, buttons, icon, defaultButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) _
        As DialogResult
        Return Show(timeout, owner, text, caption, buttons, icon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) _
        As DialogResult
        Return Show(owner, text, caption, buttons, icon, DefaultDefButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) _
        As DialogResult
        Return Show(timeout, lookAndFeel, CType(Nothing, IWin32Window), text, caption, buttons, icon, defaultButton)
    End Function


    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons,
        ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return Show(lookAndFeel, CType(Nothing, IWin32Window), text, caption, buttons, icon, defaultButton)
    End Function


    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel,
        ByVal owner As IWin32Window,
        ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons,
        ByVal icon As MessageBoxIcon) As DialogResult
        Return Show(timeout, lookAndFeel, owner, text, caption, buttons, icon, DefaultDefButton)
    End Function

    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return Show(lookAndFeel, owner, text, caption, buttons, icon, DefaultDefButton)
    End Function

    ''' <summary>
    ''' Check box variant taking WinForms enums. The three conversions run as arguments before the
    ''' call, so an invalid enum throws before any beep or form.
    ''' </summary>
    Public Shared Function Show(ByRef checkvalue As Boolean, checkmessage As String, ByVal timeout As Integer,
        ByVal owner As IWin32Window,
        ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
        ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return Show(checkvalue, checkmessage, timeout, owner, text, caption, MessageBoxButtonsToDialogResults(buttons),
            MessageBoxIconToIcon(icon), MessageBoxDefaultButtonToInt(defaultButton),
            icon)
    End Function

    ''' <summary>
    ''' Same conversion path without a check box; the chained overload supplies a discarded local
    ''' flag and an empty checkmessage.
    ''' </summary>
    Public Shared Function Show(ByVal timeout As Integer, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton _
        ) As DialogResult
        Return Show(timeout, owner, text, caption, MessageBoxButtonsToDialogResults(buttons),
            MessageBoxIconToIcon(icon), MessageBoxDefaultButtonToInt(defaultButton), icon)
    End Function

    ''' <summary>
    ''' Conversion path with neither check box nor timeout; the chained overload passes zero
    ''' seconds.
    ''' </summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) _
        As DialogResult
        Return Show(owner, text, caption, MessageBoxButtonsToDialogResults(buttons),
            MessageBoxIconToIcon(icon), MessageBoxDefaultButtonToInt(defaultButton), icon)
    End Function


    ''' <summary>
    ''' A local flag fills the ByRef slot and the empty checkmessage means no check box is added, so
    ''' the flag's final value is thrown away.
    ''' </summary>
    Public Shared Function Show(ByVal timeout As Integer, ByVal lookAndFeel As UserLookAndFeel,
        ByVal owner As IWin32Window,
        ByVal text As String,
        ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
        ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Dim checkvalue As Boolean = False
        Return Show(checkvalue, "", timeout, lookAndFeel, owner, text, caption, MessageBoxButtonsToDialogResults(buttons),
            MessageBoxIconToIcon(icon), MessageBoxDefaultButtonToInt(defaultButton), icon)
    End Function


    ''' <summary>
    ''' Like the overload above but with zero seconds, so no countdown runs.
    ''' </summary>
    Public Shared Function Show(ByVal lookAndFeel As UserLookAndFeel, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
        ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Dim checkvalue As Boolean = False
        Return Show(checkvalue, "", 0, lookAndFeel, owner, text, caption, MessageBoxButtonsToDialogResults(buttons),
            MessageBoxIconToIcon(icon), MessageBoxDefaultButtonToInt(defaultButton), icon)
    End Function


#Region "Native Windows Interface interaction"

    ''' <summary>
    ''' Entry for callers that already hold a DialogResult array, an Icon and a button index; it
    ''' passes Nothing as the look-and-feel. messageBeepSound is separate from icon, so the sound
    ''' need not match the picture.
    ''' </summary>
    Public Shared Function Show(ByRef checkvalue As Boolean, checkmessage As String, ByVal timeout As Integer,
        ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
        ByVal buttons As System.Windows.Forms.DialogResult(), ByVal icon As System.Drawing.Icon, ByVal defaultButton As Integer,
        ByVal messageBeepSound As MessageBoxIcon) As DialogResult
        Return Show(checkvalue, checkmessage, timeout, CType(Nothing, UserLookAndFeel), owner, text, caption, buttons, icon,
            defaultButton, messageBeepSound)
    End Function

    ''' <summary>
    ''' Timeout without a check box: a local flag and an empty checkmessage are passed on.
    ''' </summary>
    Public Shared Function Show(ByVal timeout As Integer, ByVal owner As IWin32Window, ByVal text As String,
        ByVal caption As String,
        ByVal buttons As System.Windows.Forms.DialogResult(), ByVal icon As System.Drawing.Icon, ByVal defaultButton As Integer,
        ByVal messageBeepSound As MessageBoxIcon) As DialogResult
        Dim checkvalue As Boolean = False
        Return Show(checkvalue, "", timeout, CType(Nothing, UserLookAndFeel), owner, text, caption, buttons, icon, defaultButton,
            messageBeepSound)
    End Function

    ''' <summary>
    ''' No timeout and no check box: zero seconds, a local flag and an empty checkmessage are passed
    ''' on.
    ''' </summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
        ByVal buttons As System.Windows.Forms.DialogResult(), ByVal icon As System.Drawing.Icon, ByVal defaultButton As Integer,
        ByVal messageBeepSound As MessageBoxIcon) As DialogResult
        Dim checkvalue As Boolean = False
        Return Show(checkvalue, "", 0, CType(Nothing, UserLookAndFeel), owner, text, caption, buttons, icon, defaultButton,
            messageBeepSound)
    End Function


    ''' <summary>
    ''' Every overload ends here. The steps run in order: beep, build the form, wire the countdown
    ''' and check box to Shown, show the form modally, then write the check box state back. The
    ''' Using blocks dispose the timer, then the form, when the method returns.
    ''' </summary>
    Public Shared Function Show(ByRef checkvalue As Boolean, checkmessage As String, ByVal timeout As Integer,
        ByVal lookAndFeel As UserLookAndFeel,
        ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
        ByVal buttons As System.Windows.Forms.DialogResult(), ByVal icon As System.Drawing.Icon,
        ByVal defaultButton As Integer,
        ByVal messageBeepSound As MessageBoxIcon) As DialogResult

        ' The sound plays before the form exists, independent of the XtraMessageBoxArgs beep
        ' setting below.
        MessageBeep(messageBeepSound)

        Using xf As New XtraMessageBoxForm()
            ' The interval is 1000 ms. System.Timers.Timer raises Elapsed on a thread-pool thread,
            ' so every change to the form below goes through xf.Invoke.
            Using timer = New System.Timers.Timer(TimeSpan.FromSeconds(1).TotalMilliseconds)
                ' seconds and elapsed are captured by the lambdas below, and the label always
                ' shows seconds minus elapsed.
                Dim seconds As Integer = timeout
                Dim elapsed As Integer = 0

                ' xf.Tag carries the check box state as a boxed Boolean until after the dialog
                ' closes; it starts as the caller's value.
                xf.Tag = checkvalue

                ' The countdown label and the result on timeout both come from the form's first
                ' control, which is cast to IButtonControl when time runs out.
                Dim getButton As Func(Of Control) = Function() xf.Controls(0)

                Dim updateText As Action =
                    Sub()
                        If Not xf.IsDisposed Then
                            ' The form can be disposed between the IsDisposed check and Invoke;
                            ' that ObjectDisposedException is swallowed, so a late tick does
                            ' nothing.
                            Try
                                xf.Invoke(
                                    Sub()
                                        Dim btn As Control = getButton()
                                        ' The first call stores the original caption in btn.Tag,
                                        ' so later ticks rebuild the label from it instead of
                                        ' stacking suffixes. With timeout 5 and an OK button,
                                        ' Shown gives "OK (5)" and the next four ticks give "OK
                                        ' (4)" down to "OK (1)".
                                        If btn.Tag Is Nothing Then btn.Tag = btn.Text
                                        btn.Text = btn.Tag.ToString() & " (" & CStr(seconds - elapsed) & ")"
                                    End Sub)
                            Catch ex As ObjectDisposedException
                            End Try
                        End If
                    End Sub

                AddHandler timer.Elapsed,
                    Sub(s, e)
                        ' Counts ticks. Once elapsed reaches seconds, the timer stops and the
                        ' form's DialogResult is set from the first control, which closes the
                        ' dialog as if that button had been pressed.
                        elapsed += 1
                        If elapsed >= seconds Then
                            timer.Stop()
                            If Not xf.IsDisposed Then
                                Try
                                    xf.Invoke(
                                        Sub()
                                            Dim btn As Control = getButton()
                                            xf.DialogResult = CType(btn, IButtonControl).DialogResult
                                        End Sub)
                                Catch ex As ObjectDisposedException
                                End Try
                            End If
                            ' Returning here skips updateText, so the final tick never shows
                            ' "(0)"; with timeout 5 the dialog closes on the fifth tick.
                            Return
                        End If
                        updateText()
                    End Sub

                AddHandler xf.Shown,
                    Sub(s, e)
                        ' Starting in Shown means the countdown begins once the form is on screen;
                        ' a timeout of zero or less never starts the timer.
                        If seconds > 0 Then
                            updateText()
                            timer.Start()
                        End If
                        ' A check box appears only for a non-empty checkmessage, and the
                        ' write-back after the dialog uses the same test.
                        If Not String.IsNullOrEmpty(checkmessage) Then
                            Dim chk As New CheckEdit()
                            chk.Name = "chkReminder"
                            chk.Properties.AutoWidth = True
                            chk.Properties.AutoHeight = True
                            chk.Text = checkmessage
                            ' The box is sized to its own text first so the form can be grown
                            ' around it.
                            chk.Size = chk.CalcBestSize()
                            ' The box starts from xf.Tag, which holds the caller's value.
                            chk.EditValue = xf.Tag
                            ' The client area is widened only if the box plus 10 pixels would not
                            ' fit, and its height always grows by the box height plus 5. For
                            ' example, a 300x120 client with a 180x20 box becomes 300x145.
                            xf.ClientSize = New Size(If(xf.ClientSize.Width < chk.Width + 10, chk.Width + 10, xf.ClientSize.Width),
                                                     xf.ClientSize.Height + chk.Height + 5)
                            ' The box is right-aligned with a 5-pixel margin and sits 5 pixels
                            ' below the first control. In the example above, x = 300 - 5 - 180 =
                            ' 115.
                            chk.Location = New Point(xf.ClientSize.Width - 5 - chk.Width, xf.Controls(0).Bottom + 5)
                            chk.Visible = True
                            xf.Controls.Add(chk)
                            ' Each toggle writes the new state into xf.Tag, which is read back
                            ' after the dialog closes.
                            AddHandler chk.CheckedChanged, Sub(inners, innere) xf.Tag = chk.Checked
                        End If
                    End Sub

                ' Blocks until the dialog closes, by the user or by the timer, and returns the
                ' chosen DialogResult. The args ask for no DevExpress beep because MessageBeep has
                ' already sounded.
                Dim r = xf.ShowMessageBoxDialog(
                    New XtraMessageBoxArgs(lookAndFeel, owner, text, caption, buttons, icon, defaultButton,
                        DefaultBoolean.[Default],
                        DevExpress.XtraEditors.MessageBeepSound.None))
                ' The ByRef value is overwritten only when a check box was shown; otherwise the
                ' caller's value is left as passed.
                If Not String.IsNullOrEmpty(checkmessage) Then checkvalue = CBool(xf.Tag)

                Return r
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Shared property over _AllowCustomLookAndFeel, so every caller reads and writes the same
    ''' value.
    ''' </summary>
    Public Shared Property AllowCustomLookAndFeel() As Boolean
        Get
            Return _AllowCustomLookAndFeel
        End Get
        Set(value As Boolean)
            _AllowCustomLookAndFeel = value
        End Set
    End Property

#End Region

#End Region


End Class
