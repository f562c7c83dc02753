Imports System.Runtime.InteropServices

Public Module NativeMethods

#Region "Constants"

    ''' <summary>
    ''' Extended window style that paints a window and its descendants bottom-to-top with double
    ''' buffering.
    ''' </summary>
    Public Const WS_EX_COMPOSITED As Int32 = &H2000000
    ''' <summary>
    ''' Setting this as the wMsg parameter for SendMessage() switches redraw ability.
    ''' Setting wParam to 1 switches it on; setting it to 0 switches it off.
    ''' </summary>
    Public Const WM_SETREDRAW As Int32 = 11

#End Region

#Region "SendMessage"

    ''' <summary>
    ''' CharSet.Auto lets the runtime bind SendMessageA or SendMessageW for the platform.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Public Function SendMessage(hWnd As IntPtr, Msg As Int32, wParam As IntPtr, lParam As IntPtr) As IntPtr

    End Function

#End Region

End Module
