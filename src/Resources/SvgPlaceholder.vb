Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports DevExpress.Utils.Svg

Namespace Resources
    ''' <summary>
    ''' A placeholder for one of the program's SVG images: a rounded square in a colour taken from the
    ''' image's name, with the name's first letter, plus any overlays put on it (AddOverlay). It is
    ''' handed out as an SvgImage made from its SVG text and drawn by ToImage.
    ''' </summary>
    Friend Class SvgPlaceholder
        ''' <summary>
        ''' Maps each SvgImage handed out back to its placeholder. Keys are held weakly, so an entry
        ''' goes when its image is collected, and Find returns Nothing for images made elsewhere.
        ''' </summary>
        Private Shared ReadOnly fTable As New ConditionalWeakTable(Of SvgImage, SvgPlaceholder)

        Public Property Name As String
        Public Property Color As Color
        ''' <summary>
        ''' Holds the image drawn beneath, which is not a placeholder. Only AddOverlay sets it, when
        ''' it starts from such an image; Create leaves it Nothing.
        ''' </summary>
        Public Property Base As SvgImage
        Public ReadOnly Property Overlays As New List(Of Tuple(Of SvgImage, ContentAlignment, Double))
        Public Property SvgText As String

        Public Shared Function Create(name As String) As SvgImage
            ' h is a 24-bit hash of the name. Masking after each step keeps h below 2^24, so h*31
            ' plus a character stays inside Integer. Each channel is 60 plus seven bits of a
            ' different byte, so it runs from 60 to 187; for "A", h is 65, giving a fill of
            ' #7D3C3C. The name needs at least one character for Substring.
            Dim h = 0
            For Each c In name
                h = (h * 31 + AscW(c)) And &HFFFFFF
            Next
            Dim p As New SvgPlaceholder With {.Name = name, .Color = Color.FromArgb(255, 60 + (h And &H7F), 60 + ((h >> 8) And &H7F), 60 + ((h >> 16) And &H7F))}
            p.SvgText = $"<svg xmlns=""http://www.w3.org/2000/svg"" viewBox=""0 0 32 32""><rect x=""2"" y=""2"" width=""28"" height=""28"" rx=""5"" fill=""#{p.Color.R:X2}{p.Color.G:X2}{p.Color.B:X2}""/><text x=""16"" y=""22"" font-size=""16"" text-anchor=""middle"" fill=""#FFFFFF"">{name.Substring(0, 1)}</text></svg>"
            Return p.ToSvgImage
        End Function

        Public Function ToSvgImage() As SvgImage
            Dim img As SvgImage
            Using ms As New MemoryStream(Encoding.UTF8.GetBytes(SvgText))
                img = New SvgImage(ms)
            End Using
            ' Each call builds a new SvgImage, so the key is always new and Add, which rejects an
            ' existing key, does not fail.
            fTable.Add(img, Me)
            Return img
        End Function

        Public Shared Function Find(img As SvgImage) As SvgPlaceholder
            Dim p As SvgPlaceholder = Nothing
            If img IsNot Nothing Then fTable.TryGetValue(img, p)
            Return p
        End Function

        ''' <summary>A copy of the image with one more overlay, scaled and placed as given.</summary>
        Public Shared Function AddOverlay(img As SvgImage, overlay As SvgImage, alignment As ContentAlignment, scale As Double) As SvgImage
            Dim source = Find(img)
            ' Starting from a placeholder copies its name, colour, Base and overlays. Starting
            ' from any other image keeps that image as Base, with no name and Color.Empty, so Draw
            ' paints no square.
            Dim p As New SvgPlaceholder With {.Name = If(source?.Name, ""), .Color = If(source?.Color, Color.Empty), .Base = If(source Is Nothing, img, Nothing)}
            If source IsNot Nothing Then p.Base = source.Base : p.Overlays.AddRange(source.Overlays)
            p.Overlays.Add(Tuple.Create(overlay, alignment, scale))
            Dim s = If(source?.SvgText, "<svg xmlns=""http://www.w3.org/2000/svg"" viewBox=""0 0 32 32""></svg>")
            Dim o = If(Find(overlay)?.SvgText, "")
            Dim r = OverlayRect(New Rectangle(0, 0, 32, 32), alignment, scale)
            ' The overlay's SVG goes in just before the outer closing tag as a nested svg element,
            ' placed by x, y, width and height. An overlay that is no placeholder has no SVG text
            ' and is left out here, though Draw still paints it from Overlays.
            If o <> "" Then s = s.Insert(s.LastIndexOf("</svg>"), o.Replace("<svg ", $"<svg x=""{r.X}"" y=""{r.Y}"" width=""{r.Width}"" height=""{r.Height}"" "))
            p.SvgText = s
            Return p.ToSvgImage
        End Function

        ''' <summary>
        ''' Scales the size and places it inside bounds by alignment. 32x32 bounds with BottomRight
        ''' and 0.5 give a 16x16 rectangle at (16, 16); Top and Left alignments leave that offset at
        ''' zero.
        ''' </summary>
        Public Shared Function OverlayRect(bounds As Rectangle, alignment As ContentAlignment, scale As Double) As Rectangle
            Dim w = CInt(bounds.Width * scale), h = CInt(bounds.Height * scale)
            Dim x = bounds.X, y = bounds.Y
            Select Case alignment
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : x += (bounds.Width - w) \ 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : x += bounds.Width - w
            End Select
            Select Case alignment
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : y += (bounds.Height - h) \ 2
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : y += bounds.Height - h
            End Select
            Return New Rectangle(x, y, w, h)
        End Function

        ''' <summary>Draws the image into the bounds; an SvgImage that is no placeholder draws as it renders itself.</summary>
        Public Shared Sub Draw(g As Graphics, img As SvgImage, bounds As Rectangle)
            Dim p = Find(img)
            If p Is Nothing Then
                If img IsNot Nothing AndAlso bounds.Width > 0 Then g.DrawImage(img.Render(bounds.Size), bounds)
                Return
            End If
            ' Layers are drawn as base, square, letter, then each overlay recursively in its own
            ' rectangle, so later layers paint over earlier ones.
            If p.Base IsNot Nothing Then Draw(g, p.Base, bounds)
            If p.Color <> Color.Empty Then
                ' The square is inset by a sixteenth of each side, at least one pixel. 32x32
                ' bounds give a 28x28 square at (2, 2), which matches the SVG rect.
                Dim inner = Rectangle.Inflate(bounds, -Math.Max(1, bounds.Width \ 16), -Math.Max(1, bounds.Height \ 16))
                Using b As New SolidBrush(p.Color)
                    g.FillRectangle(b, inner)
                End Using
                If bounds.Width >= 12 AndAlso p.Name <> "" Then
                    Using f As New Font(FontFamily.GenericSansSerif, Math.Max(6.0F, bounds.Height * 0.45F), FontStyle.Bold, GraphicsUnit.Pixel),
                          sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        g.DrawString(p.Name.Substring(0, 1), f, Brushes.White, inner, sf)
                    End Using
                End If
            End If
            For Each o In p.Overlays
                Draw(g, o.Item1, OverlayRect(bounds, o.Item2, o.Item3))
            Next
        End Sub
    End Class
End Namespace
