' Shows a per-pixel alpha image as a borderless window. It gives the window the layered extended
' style and pushes a 32-bit ARGB bitmap to it through UpdateLayeredWindow instead of normal
' painting. SetBitmap keeps the first bitmap it receives and an opacity byte, paints a copy
' (optionally with the child controls on it) and hands that copy to the window. A timer started in
' the constructor calls SetBitmap every 10 ms with the stored bitmap and opacity, so the image is
' pushed again continuously.
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports DevExpress.XtraEditors
Namespace xUi
Public Class frmAlphaBlending : Inherits DevExpress.XtraEditors.XtraForm
    'Opacity не работает для layered-окон. Только через AlphaBlending

    Private fFormBitmap As Bitmap

    ''' <summary>
    ''' Constant alpha for the whole window, from 0 (invisible) to 255 (opaque), shared by the
    ''' Opacity property, SetBitmap and the timer.
    ''' </summary>
    Private fFormOpacity As Byte

    Private fRefreshFormTimer As System.Windows.Forms.Timer = New Timer()

    Private TickHandlerAdded As Boolean

    Protected Event OnDraw(ByRef bitmap As Bitmap)
    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.None

        Me.fRefreshFormTimer.Interval = 10
        If (Not Me.DesignMode And Not Me.TickHandlerAdded) Then
            AddHandler Me.fRefreshFormTimer.Tick, AddressOf Me.RefreshFormTimer_Tick
            Me.fRefreshFormTimer.Enabled = True
            Me.TickHandlerAdded = True
        End If

    End Sub

    Public Sub SetBitmap(bitmap As Bitmap)
        ' Uses the Byte Opacity property declared below, which hides the form's own Double
        ' Opacity.
        Me.SetBitmap(bitmap, Me.Opacity)
    End Sub
    Public Sub SetBitmap(bitmap As Bitmap, opacity As Byte)
        ' Timer ticks can still arrive while the form is closing, and a disposed form has no
        ' usable handle for UpdateLayeredWindow.
        If Me.IsDisposed Or Me.Disposing Then
            Return
        End If

        If (Not bitmap Is Nothing) Then
            ' AC_SRC_ALPHA reads the alpha byte of every pixel, so only 32bpp ARGB bitmaps are
            ' accepted.
            If (bitmap.PixelFormat <> Imaging.PixelFormat.Format32bppArgb) Then
                Throw New ApplicationException("The bitmap must be 32ppp with alpha-channel.")
            End If
            ' Only the first non-null bitmap is stored; later calls change the opacity but still
            ' push the stored image.
            If (Me.fFormBitmap Is Nothing) Then
                Me.fFormBitmap = bitmap
            End If
            Me.fFormOpacity = opacity
            ' Controls are drawn onto a clone so the stored bitmap stays unchanged and repeated
            ' timer refreshes do not stack drawings on it.
            Using bitmapCopy As Bitmap = CType(Me.fFormBitmap.Clone(), Bitmap)
                If (Me.DrawControls) Then
                    For Each ctl As Control In Me.Controls
                        If (ctl.Visible) Then
                            Try
                                ' Controls that reject a transparent back color throw
                                ' ArgumentException and are drawn with their own background.
                                ctl.BackColor = Color.Transparent
                            Catch ex As ArgumentException
                            End Try
                            ctl.DrawToBitmap(bitmapCopy, ctl.Bounds)
                        End If
                    Next
                End If
                Dim screenDc As IntPtr = Win32.GetDC(IntPtr.Zero)
                Dim memDc As IntPtr = Win32.CreateCompatibleDC(screenDc)
                Dim bitmapHandle As IntPtr = IntPtr.Zero
                Dim oldBitmapHandle As IntPtr = IntPtr.Zero
                Try
                    ' This GDI bitmap belongs to this call and is freed with DeleteObject in the
                    ' Finally block.
                    bitmapHandle = bitmapCopy.GetHbitmap(Color.FromArgb(0))  ' grab a GDI handle from this GDI+ bitmap
                    oldBitmapHandle = Win32.SelectObject(memDc, bitmapHandle)
                    Dim size As New Win32.Size(bitmapCopy.Width, bitmapCopy.Height)
                    Dim pointSource As New Win32.Point(0, 0)
                    Dim topPos As New Win32.Point(Me.Left, Me.Top)
                    Dim alpha As New Win32.BLENDFUNCTION
                    alpha.BlendOp = Win32.AC_SRC_OVER
                    alpha.BlendFlags = 0
                    ' Scales the per-pixel alpha, e.g. opacity 128 shows a pixel of alpha 255 at
                    ' about half strength.
                    alpha.SourceConstantAlpha = opacity
                    alpha.AlphaFormat = Win32.AC_SRC_ALPHA
                    ' Passing the form's Left/Top and the bitmap's size also places the window
                    ' there and sizes it to the image.
                    Win32.UpdateLayeredWindow(Me.Handle, screenDc, topPos, size, memDc, pointSource, 0, alpha, Win32.ULW_ALPHA)
                Finally
                    Try
                        Win32.ReleaseDC(IntPtr.Zero, screenDc)
                        If (Not bitmapHandle = IntPtr.Zero) Then
                            ' The original bitmap is selected back into the memory DC first,
                            ' because a GDI object should not be deleted while it is selected into
                            ' a DC.
                            Win32.SelectObject(memDc, oldBitmapHandle)
                            Win32.DeleteObject(bitmapHandle)
                        End If
                        Win32.DeleteDC(memDc)
                    Catch ex As Exception

                    End Try
                End Try
            End Using
        End If
    End Sub

    Private Sub PerPixelAlphaForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Does nothing until a bitmap has been stored, since SetBitmap ignores Nothing.
    ''' </summary>
    Private Sub RefreshFormTimer_Tick(sender As Object, e As EventArgs)
        'на некоторых системах, почему-то, при открытии других layered-форм или при переключениии между задачами форматор перестает обновляться
        'поэтому постоянно его рефрешим (при опытах это не вызывает артефактов и на таймер процессор практически не грузится)
        Me.SetBitmap(Me.fFormBitmap, Me.fFormOpacity)
    End Sub

    Public Property DrawControls As Boolean
    Public Property Opacity As Byte
        Get
            Return Me.fFormOpacity
        End Get
        Set
            Me.fFormOpacity = Value
        End Set
    End Property

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cParms As CreateParams = MyBase.CreateParams
            If Not Me.DesignMode Then
                ' Left out in the designer so the form is still drawn there the normal way.
                cParms.ExStyle = cParms.ExStyle Or Win32.WS_EX_LAYERED   ' force the WS_EX_LAYERED extended window style
            End If
            Return cParms
        End Get
    End Property


End Class

End Namespace
