' Stand-in helper for DevExpress.XtraGrid card and tile views: the rows of a view drawn as cards in a scrolling panel.
Namespace DevExpress.XtraGrid.Views.Base

    Friend Class CardPanel
        Inherits FlowLayoutPanel

        Private ReadOnly fView As ColumnView
        Private ReadOnly fBuild As Func(Of Integer, Control)
        Private ReadOnly fCards As New List(Of Control)
        Public Event CardDoubleClick(rowHandle As Integer)
        Public Event CardClick(rowHandle As Integer)

        Public Sub New(view As ColumnView, build As Func(Of Integer, Control))
            fView = view
            fBuild = build
            AutoScroll = True
            BackColor = SystemColors.Window
            DoubleBuffered = True
        End Sub

        Public Property CardSize As Size = New Size(240, 100)
        Public Property CardMargin As Integer = 2
        Public Property StretchToWidth As Boolean

        Public Sub Rebuild()
            SuspendLayout()
            For Each c In fCards
                c.Dispose()
            Next
            fCards.Clear()
            Controls.Clear()
            Dim w = If(StretchToWidth, Math.Max(ClientSize.Width - SystemInformation.VerticalScrollBarWidth - CardMargin * 2, 50), CardSize.Width)
            For i = 0 To fView.RowCount - 1
                Dim h = fView.GetVisibleRowHandle(i)
                If Not fView.IsDataRow(h) Then Continue For
                Dim card = fBuild(h)
                card.Size = New Size(w, CardSize.Height)
                card.Margin = New Padding(CardMargin)
                card.Tag = h
                Hook(card, h)
                fCards.Add(card)
                Controls.Add(card)
            Next
            ResumeLayout()
            ShowFocus()
        End Sub

        Private Function ToGrid(sender As Object, e As MouseEventArgs) As MouseEventArgs
            Dim grid As Control = If(CType(fView.GridControl, Control), Me)
            Dim p = grid.PointToClient(CType(sender, Control).PointToScreen(e.Location))
            Return New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)
        End Function

        Private Sub Hook(c As Control, h As Integer)
            AddHandler c.MouseDown, Sub(s, e)
                                        fView.FocusedRowHandle = h
                                        Focus()
                                        fView.RaiseMouse(0, ToGrid(s, e))
                                    End Sub
            AddHandler c.MouseUp, Sub(s, e) fView.RaiseMouse(1, ToGrid(s, e))
            AddHandler c.MouseClick, Sub(s, e)
                                         RaiseEvent CardClick(h)
                                         fView.RaiseMouse(3, ToGrid(s, e))
                                     End Sub
            AddHandler c.MouseDoubleClick, Sub(s, e)
                                               RaiseEvent CardDoubleClick(h)
                                               fView.RaiseMouse(4, ToGrid(s, e))
                                           End Sub
            For Each child As Control In c.Controls
                Hook(child, h)
            Next
        End Sub

        Public Sub ShowFocus()
            For Each c In fCards
                Dim focused = CInt(c.Tag) = fView.FocusedRowHandle
                c.BackColor = If(focused, Color.FromArgb(210, 225, 245), SystemColors.Window)
                If focused Then ScrollControlIntoView(c)
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If StretchToWidth Then
                Dim w = Math.Max(ClientSize.Width - SystemInformation.VerticalScrollBarWidth - CardMargin * 2, 50)
                For Each c In fCards
                    c.Width = w
                Next
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            fView.RaiseKey(0, e)
            If e.Handled Then Return
            Select Case e.KeyCode
                Case Keys.Down, Keys.Right : fView.MoveNext()
                Case Keys.Up, Keys.Left : fView.MovePrev()
            End Select
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return keyData = Keys.Up OrElse keyData = Keys.Down OrElse keyData = Keys.Left OrElse keyData = Keys.Right OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            fView.RaiseFocus(True)
        End Sub
    End Class

End Namespace
