Imports System.Runtime.CompilerServices

Namespace Extensions
    ''' <summary>
    ''' A "please wait" cover laid over a control (a grid, a page, a whole form) while it loads.
    ''' With lockControl the control also takes no input until the cover is hidden.
    ''' </summary>
    Public Module OverlayUiExtensions
        Private ReadOnly fOverlays As New Dictionary(Of Control, Label)

        <Extension>
        Public Sub ShowBusyOverlay(control As Control, Optional lockControl As Boolean = True)
            If control Is Nothing OrElse control.IsDisposed Then Return
            If control.InvokeRequired Then
                control.Invoke(Sub() ShowBusyOverlay(control, lockControl))
                Return
            End If
            SyncLock fOverlays
                If fOverlays.ContainsKey(control) Then Return
                Dim cover As New Label With {.Text = "Please wait...", .TextAlign = ContentAlignment.MiddleCenter, .Dock = DockStyle.Fill,
                    .BackColor = Color.FromArgb(235, 235, 235), .ForeColor = SystemColors.GrayText, .Font = New Font(control.Font.FontFamily, 11.0F), .Tag = lockControl}
                control.Controls.Add(cover)
                cover.BringToFront()
                fOverlays(control) = cover
                If lockControl AndAlso Not TypeOf control Is Form Then control.Enabled = False
                control.Update()
            End SyncLock
        End Sub

        <Extension>
        Public Sub HideBusyOverlay(control As Control)
            If control Is Nothing OrElse control.IsDisposed Then Return
            If control.InvokeRequired Then
                control.Invoke(Sub() HideBusyOverlay(control))
                Return
            End If
            SyncLock fOverlays
                Dim cover As Label = Nothing
                If Not fOverlays.TryGetValue(control, cover) Then Return
                fOverlays.Remove(control)
                control.Controls.Remove(cover)
                If CBool(cover.Tag) AndAlso Not TypeOf control Is Form Then control.Enabled = True
                cover.Dispose()
            End SyncLock
        End Sub

        ''' <summary>The form called as a plain function from inside a control or form: ShowBusyOverlay(target, lockControl).</summary>
        <Extension>
        Public Sub ShowBusyOverlay(caller As Control, target As Control, Optional lockControl As Boolean = True)
            ShowBusyOverlay(target, lockControl)
        End Sub

        <Extension>
        Public Sub HideBusyOverlay(caller As Control, target As Control)
            HideBusyOverlay(target)
        End Sub

    End Module
End Namespace
