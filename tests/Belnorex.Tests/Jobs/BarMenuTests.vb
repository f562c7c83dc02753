Imports System.Runtime.InteropServices
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Namespace Jobs

    ''' <summary>A form closed after one of its bar menus was left with Escape does not end the program's message loop.</summary>
    Public Class BarMenuTests
        Inherits JobTestBase

        Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
        Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (display As IntPtr, keysym As IntPtr) As Byte
        Private Declare Function XSendEvent Lib "libX11.so.6" (display As IntPtr, window As IntPtr, propagate As Integer, mask As IntPtr, ev As IntPtr) As Integer
        Private Declare Function XCloseDisplay Lib "libX11.so.6" (display As IntPtr) As Integer

        ''' <summary>
        ''' Presses and releases a key in the window as the X server hands it to the program: an XKeyEvent (type at 0,
        ''' display at 24, window at 32, keycode at 84, same_screen at 88 of the 192-byte XEvent) sent to the window.
        ''' </summary>
        Private Shared Sub Press(window As Control, keysym As Integer)
            Dim display = XOpenDisplay(IntPtr.Zero)
            Dim ev = Marshal.AllocHGlobal(192)
            Marshal.Copy(New Byte(191) {}, 0, ev, 192)
            Marshal.WriteIntPtr(ev, 24, display)
            Marshal.WriteIntPtr(ev, 32, window.Handle)
            Marshal.WriteInt32(ev, 84, XKeysymToKeycode(display, New IntPtr(keysym)))
            Marshal.WriteInt32(ev, 88, 1)
            For Each type In {2, 3}
                Marshal.WriteInt32(ev, 0, type)
                XSendEvent(display, window.Handle, 0, New IntPtr(type - 1), ev)
            Next
            XCloseDisplay(display)
            Marshal.FreeHGlobal(ev)
        End Sub

        <Fact>
        Public Sub J03_KeysAfterAMonitorClosedFromAnEscapedMenuReachTheProgram()
            RunUi(Sub()
                      Handler.OpenMonitor(Of Entity)()
                      Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single
                      Dim main = AllControls(monitor).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.OfType(Of ToolStripDropDownItem)).First(Function(i) i.Text = "Main")
                      Using other As New Form, timer As New Timer With {.Interval = 200}
                          Dim steps As New Queue(Of System.Action)(New System.Action() {Sub() main.ShowDropDown(), Sub() Press(monitor, &HFF1B), Sub() monitor.Close(), Sub() Press(other, &HFF54), Sub() other.Close()})
                          AddHandler timer.Tick, Sub() steps.Dequeue()()
                          timer.Start()
                          Application.Run(other)
                          Assert.Empty(steps)
                      End Using
                  End Sub)
        End Sub

    End Class

End Namespace
