Imports System.IO
Imports Belnorex.Core.xUi.xUtils

Namespace Core.xUi
    ''' <summary>
    ''' An icon made of several images, one per size (16, 24, 32 ...), written as a Windows icon
    ''' with 32-bit images.
    ''' </summary>
    Public Class IconEx
        Public ReadOnly Property Images As New IconDeviceImageCollection

        Public Sub New(ParamArray images As Image())
            For Each img In images
                If img IsNot Nothing Then Me.Images.Add(New IconDeviceImage(img))
            Next
        End Sub

        Public Function ToIcon() As Icon
            ' Builds an ICO file in memory: a 6-byte header (reserved 0, type 1, image count), one
            ' 16-byte directory entry per image, then the image data in the same order.
            Dim ms As New MemoryStream
            Dim w As New BinaryWriter(ms)
            Dim count = Images.Count
            w.Write(0S) : w.Write(1S) : w.Write(CShort(count))
            Dim data As New List(Of Byte())
            For i = 0 To count - 1
                data.Add(Images(i).ToDib)
            Next
            ' Image data starts after the header and the directory. With 3 images the first starts
            ' at 6 + 48 = 54, and each later one starts at the previous offset plus that image's
            ' length.
            Dim offset = 6 + 16 * count
            For i = 0 To count - 1
                Dim s = Images(i).IconSize
                ' Width and height are one byte each in the entry, so a size of 256 or more is
                ' written as 0.
                w.Write(CByte(If(s.Width >= 256, 0, s.Width))) : w.Write(CByte(If(s.Height >= 256, 0, s.Height)))
                w.Write(CByte(0)) : w.Write(CByte(0)) : w.Write(1S) : w.Write(32S)
                w.Write(data(i).Length) : w.Write(offset)
                offset += data(i).Length
            Next
            For Each d In data
                w.Write(d)
            Next
            ' Rewound so that Icon reads the file from its first byte.
            ms.Position = 0
            Return New Icon(ms)
        End Function
    End Class
End Namespace
