Imports System.Runtime.InteropServices

''' <summary>
''' The Windows calls a layered (per-pixel alpha) window is drawn with.
''' </summary>
Public Class Win32

    ''' <summary>
    ''' A window needs this extended style before UpdateLayeredWindow will draw it.
    ''' </summary>
    Public Const WS_EX_LAYERED As Integer = &H80000
    ''' <summary>
    ''' ULW_ALPHA makes UpdateLayeredWindow blend with the BLENDFUNCTION passed to it. AC_SRC_ALPHA
    ''' says the source bitmap carries its own per-pixel alpha.
    ''' </summary>
    Public Const ULW_ALPHA As Integer = 2
    Public Const AC_SRC_OVER As Byte = 0
    Public Const AC_SRC_ALPHA As Byte = 1

    ''' <summary>
    ''' Sequential layout makes Size and Point match the native SIZE and POINT structures, so they
    ''' can be passed ByRef.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure Size
        Public cx As Integer
        Public cy As Integer
        Public Sub New(cx As Integer, cy As Integer)
            Me.cx = cx
            Me.cy = cy
        End Sub
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure Point
        Public x As Integer
        Public y As Integer
        Public Sub New(x As Integer, y As Integer)
            Me.x = x
            Me.y = y
        End Sub
    End Structure

    ''' <summary>
    ''' Pack 1 keeps the four bytes next to each other with no padding, as the native structure lays
    ''' them out.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    ''' <summary>
    ''' SetLastError lets the reason for a False result be read with Marshal.GetLastWin32Error.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function UpdateLayeredWindow(hwnd As IntPtr, hdcDst As IntPtr, ByRef pptDst As Point, ByRef psize As Size, hdcSrc As IntPtr, ByRef pprSrc As Point, crKey As Integer, ByRef pblend As BLENDFUNCTION, dwFlags As Integer) As Boolean
    End Function

    ''' <summary>
    ''' A DC from GetDC must be given back with ReleaseDC, and one from CreateCompatibleDC freed
    ''' with DeleteDC.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Shared Function GetDC(hWnd As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Shared Function ReleaseDC(hWnd As IntPtr, hDC As IntPtr) As Integer
    End Function

    <DllImport("gdi32.dll")>
    Public Shared Function CreateCompatibleDC(hDC As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32.dll")>
    Public Shared Function DeleteDC(hdc As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' SelectObject returns the object it replaced. That object goes back into the DC before the
    ''' bitmap is freed with DeleteObject.
    ''' </summary>
    <DllImport("gdi32.dll")>
    Public Shared Function SelectObject(hDC As IntPtr, hObject As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32.dll")>
    Public Shared Function DeleteObject(hObject As IntPtr) As Boolean
    End Function

End Class
