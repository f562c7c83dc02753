''' <summary>
''' Subclasses TableLayoutPanel to bracket updates with native message 11 (0, then 1), repaint the
''' parent afterwards, and add an extended window style and buffering styles.
''' </summary>
Public Class BelnorexTableLayoutPanel
    Inherits TableLayoutPanel


    Public Sub New()
    End Sub

    Public Sub BeginUpdate()
        NativeMethods.SendMessage(Me.Handle, 11, IntPtr.Zero, IntPtr.Zero)
    End Sub

    Public Sub EndUpdate()
        ' Pairs with BeginUpdate; the same message goes out with 1 instead of 0.
        NativeMethods.SendMessage(Me.Handle, 11, New IntPtr(1), IntPtr.Zero)
        ' Invalidate(True) also invalidates the parent's child controls.
        Me.Parent.Invalidate(True)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        Me.SetStyle(ControlStyles.CacheText Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams

            ' ORs this flag into the base extended style without clearing the other flags.
            cp.ExStyle = cp.ExStyle Or &H2000000

            Return cp
        End Get
    End Property

End Class
