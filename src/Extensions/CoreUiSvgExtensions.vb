Imports System.Runtime.CompilerServices
Imports DevExpress.Utils.Svg
Imports Belnorex.Resources

Namespace Extensions
    Public Module CoreUiSvgExtensions

        ''' <summary>
        ''' Each size is its own bit, so sizes combine: Size16 Or Size32 is 5, and All is 15.
        ''' </summary>
        <Flags>
        Public Enum IconSizeEnum
            Size16 = 1
            Size24 = 2
            Size32 = 4
            Size48 = 8
            All = Size16 Or Size24 Or Size32 Or Size48
        End Enum

        <Extension>
        Public Function ToImage(svg As SvgImage, size As Integer) As Image
            ' ARGB keeps the area around the drawing transparent; the caller owns the returned
            ' bitmap and must dispose it.
            Dim bmp As New Bitmap(size, size, Imaging.PixelFormat.Format32bppArgb)
            Using g = Graphics.FromImage(bmp)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                SvgPlaceholder.Draw(g, svg, New Rectangle(0, 0, size, size))
            End Using
            Return bmp
        End Function

        <Extension>
        Public Function ToImage(svg As SvgImage) As Image
            ' Defaults to 16 pixels square.
            Return svg.ToImage(16)
        End Function

        ''' <summary>An icon holding the image at each of the sizes asked for.</summary>
        <Extension>
        Public Function ToIcon(svg As SvgImage, sizes As IconSizeEnum) As Icon
            Dim images As New List(Of Image)
            For Each s In {IconSizeEnum.Size16, IconSizeEnum.Size24, IconSizeEnum.Size32, IconSizeEnum.Size48}
                ' The pixel size is taken from the member's name, so "Size24".Substring(4) gives
                ' 24; renaming a member would break this parse.
                If sizes.HasFlag(s) Then images.Add(svg.ToImage(Integer.Parse(s.ToString.Substring(4))))
            Next
            ' The images go in from smallest to largest, following the order of the array above.
            Return New Core.xUi.IconEx(images.ToArray).ToIcon
        End Function

        ''' <summary>A copy of the image with a stock overlay (add, remove, edit, ...) drawn over one corner.</summary>
        <Extension>
        Public Function AddOverlay(svg As SvgImage, overlayType As OverlayTypeEnum, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55) As SvgImage
            Dim overlay = ImageHelper.GetOverlayImage(overlayType)
            ' When svg is Nothing or the overlay type has no image, the input is returned as it
            ' is, not as a copy.
            If svg Is Nothing OrElse overlay Is Nothing Then Return svg
            Return SvgPlaceholder.AddOverlay(svg, overlay, alignment, scale)
        End Function

        ''' <summary>A copy of the image with another image drawn over one corner.</summary>
        <Extension>
        Public Function AddOverlay(svg As SvgImage, overlay As SvgImage, Optional alignment As ContentAlignment = ContentAlignment.BottomRight, Optional scale As Double = 0.55) As SvgImage
            If svg Is Nothing OrElse overlay Is Nothing Then Return svg
            Return SvgPlaceholder.AddOverlay(svg, overlay, alignment, scale)
        End Function

        ''' <summary>The colour moved the given percentage of the way to white.</summary>
        <Extension>
        Public Function Lighter(color As Color, percent As Integer) As Color
            ' The percent is clamped to 0–100, and alpha is kept. For example, R = 100 at 50 gives
            ' 100 + 155 × 0.5 = 177.5, which CInt rounds to 178.
            Dim f = Math.Max(0, Math.Min(100, percent)) / 100.0
            Return Color.FromArgb(color.A, CInt(color.R + (255 - color.R) * f), CInt(color.G + (255 - color.G) * f), CInt(color.B + (255 - color.B) * f))
        End Function

    End Module
End Namespace
