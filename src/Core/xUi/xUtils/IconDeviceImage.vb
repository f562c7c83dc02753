Imports System.IO

Namespace Core.xUi.xUtils
    ''' <summary>One image of an icon: its size, its colour depth (always 32 bits) and its pixels.</summary>
    Public Class IconDeviceImage
        Implements IDisposable

        Private fBitmap As Bitmap

        Public Sub New(image As Image)
            fBitmap = New Bitmap(image)
        End Sub

        Public ReadOnly Property IconSize As Size
            Get
                Return fBitmap.Size
            End Get
        End Property

        Public ReadOnly Property ColorDepth As Integer = 32

        ''' <summary>The image as an icon directory entry: a 32-bit bitmap bottom-up, then its AND mask.</summary>
        Public Function ToDib() As Byte()
            Dim w = fBitmap.Width, h = fBitmap.Height
            Dim maskStride = ((w + 31) \ 32) * 4
            Using ms As New MemoryStream, bw As New BinaryWriter(ms)
                bw.Write(40) : bw.Write(w) : bw.Write(h * 2) : bw.Write(1S) : bw.Write(32S)
                bw.Write(0) : bw.Write(w * h * 4 + maskStride * h) : bw.Write(0) : bw.Write(0) : bw.Write(0) : bw.Write(0)
                For y = h - 1 To 0 Step -1
                    For x = 0 To w - 1
                        bw.Write(fBitmap.GetPixel(x, y).ToArgb)
                    Next
                Next
                bw.Write(New Byte(maskStride * h - 1) {})
                Return ms.ToArray
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            fBitmap?.Dispose()
            fBitmap = Nothing
        End Sub
    End Class
End Namespace
