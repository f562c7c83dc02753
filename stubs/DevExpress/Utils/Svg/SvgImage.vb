' Stand-in for DevExpress.Utils.Svg.SvgImage: holds SVG text and renders its plain shapes (rect, circle, ellipse, line, poly*, simple paths) to a bitmap.
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace DevExpress.Utils.Svg

    <Serializable>
    Public Class SvgImage
        Private ReadOnly fXml As String
        Private fDoc As XElement

        Public Sub New()
            Me.New("<svg xmlns=""http://www.w3.org/2000/svg"" width=""32"" height=""32"" viewBox=""0 0 32 32""/>")
        End Sub

        Public Sub New(stream As Stream)
            Me.New(New StreamReader(stream).ReadToEnd())
        End Sub

        Private Sub New(xml As String)
            fXml = xml
            Try
                fDoc = XElement.Parse(xml)
            Catch ex As Exception
                fDoc = New XElement("svg")
            End Try
            Dim vb = CStr(fDoc.Attribute("viewBox"))
            If vb IsNot Nothing Then
                Dim p = vb.Split({" "c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Num(x)).ToArray()
                If p.Length = 4 Then ViewBox = New RectangleF(p(0), p(1), p(2), p(3))
            End If
            Width = If(Num(CStr(fDoc.Attribute("width"))) > 0, Num(CStr(fDoc.Attribute("width"))), If(ViewBox.Width > 0, ViewBox.Width, 32))
            Height = If(Num(CStr(fDoc.Attribute("height"))) > 0, Num(CStr(fDoc.Attribute("height"))), If(ViewBox.Height > 0, ViewBox.Height, 32))
            If ViewBox.IsEmpty Then ViewBox = New RectangleF(0, 0, CSng(Width), CSng(Height))
        End Sub

        Public Shared Function FromStream(stream As Stream) As SvgImage
            Return New SvgImage(stream)
        End Function

        Public Shared Function FromFile(path As String) As SvgImage
            Return New SvgImage(File.ReadAllText(path))
        End Function

        Public Shared Function FromString(svg As String) As SvgImage
            Return New SvgImage(svg)
        End Function

        Public ReadOnly Property Width As Double
        Public ReadOnly Property Height As Double
        Public ReadOnly Property ViewBox As RectangleF

        ''' <summary>The SVG text.</summary>
        Public ReadOnly Property Source As String
            Get
                Return fXml
            End Get
        End Property

        Public Sub Save(stream As Stream)
            Dim w As New StreamWriter(stream)
            w.Write(fXml)
            w.Flush()
        End Sub

        ''' <summary>
        ''' The palette argument is ignored, so colors come only from the SVG's own fill and stroke
        ''' values. DevExpress recolors the image through the given palette.
        ''' </summary>
        Public Function Render(palette As Object, Optional scale As Double = 1.0) As Image
            Return Render(New Size(Math.Max(1, CInt(Width * scale)), Math.Max(1, CInt(Height * scale))))
        End Function

        Public Function Render(size As Size) As Image
            If size.Width <= 0 OrElse size.Height <= 0 Then size = New Size(CInt(Width), CInt(Height))
            Dim bmp As New Bitmap(size.Width, size.Height)
            Using g = Graphics.FromImage(bmp)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.ScaleTransform(CSng(size.Width / ViewBox.Width), CSng(size.Height / ViewBox.Height))
                g.TranslateTransform(-ViewBox.X, -ViewBox.Y)
                DrawChildren(g, fDoc, "#727272")
            End Using
            Return bmp
        End Function

        ''' <summary>
        ''' Only plain shape elements are drawn here: transform and opacity attributes are ignored,
        ''' and text, use and gradient elements are skipped. A fill such as url(#id) fails to parse
        ''' and turns gray. DevExpress renders these features.
        ''' </summary>
        Private Shared Sub DrawChildren(g As Graphics, parent As XElement, inheritedFill As String)
            For Each el In parent.Elements()
                Dim fill = If(StyleValue(el, "fill"), inheritedFill)
                Dim stroke = StyleValue(el, "stroke")
                Dim path As New GraphicsPath
                Select Case el.Name.LocalName
                    Case "g" : DrawChildren(g, el, fill) : Continue For
                    Case "rect" : path.AddRectangle(New RectangleF(A(el, "x"), A(el, "y"), A(el, "width"), A(el, "height")))
                    Case "circle" : Dim r = A(el, "r") : path.AddEllipse(A(el, "cx") - r, A(el, "cy") - r, 2 * r, 2 * r)
                    Case "ellipse" : path.AddEllipse(A(el, "cx") - A(el, "rx"), A(el, "cy") - A(el, "ry"), 2 * A(el, "rx"), 2 * A(el, "ry"))
                    Case "line" : path.AddLine(A(el, "x1"), A(el, "y1"), A(el, "x2"), A(el, "y2")) : If stroke Is Nothing Then stroke = fill
                    Case "polygon", "polyline"
                        Dim n = Regex.Matches(CStr(el.Attribute("points")), "-?[\d.]+(e-?\d+)?").Cast(Of Match).Select(Function(m) Num(m.Value)).ToArray()
                        Dim pts = Enumerable.Range(0, n.Length \ 2).Select(Function(i) New PointF(n(2 * i), n(2 * i + 1))).ToArray()
                        If pts.Length > 1 Then If el.Name.LocalName = "polygon" Then path.AddPolygon(pts) Else path.AddLines(pts)
                    Case "path" : AddPathData(path, CStr(el.Attribute("d")))
                    Case Else : Continue For
                End Select
                If fill <> "none" Then
                    Using b As New SolidBrush(ParseColor(fill)) : g.FillPath(b, path) : End Using
                End If
                If stroke IsNot Nothing AndAlso stroke <> "none" Then
                    Using p As New Pen(ParseColor(stroke), Math.Max(0.5F, Num(If(StyleValue(el, "stroke-width"), "1"))))
                        g.DrawPath(p, path)
                    End Using
                End If
            Next
        End Sub

        Private Shared Sub AddPathData(path As GraphicsPath, d As String)
            If String.IsNullOrEmpty(d) Then Return
            Dim cur As PointF, start As PointF, cmd = "M"c
            For Each m As Match In Regex.Matches(d, "([MmLlHhVvCcSsQqTtAaZz])([^MmLlHhVvCcSsQqTtAaZz]*)")
                cmd = m.Groups(1).Value(0)
                Dim n = Regex.Matches(m.Groups(2).Value, "-?(\d*\.\d+|\d+)(e-?\d+)?").Cast(Of Match).Select(Function(x) Num(x.Value)).ToArray()
                Dim rel = Char.IsLower(cmd)
                Dim i = 0
                Select Case Char.ToUpper(cmd)
                    Case "Z"c : path.CloseFigure() : cur = start
                    Case "M"c, "L"c, "T"c
                        While i + 1 < n.Length
                            Dim p = If(rel, New PointF(cur.X + n(i), cur.Y + n(i + 1)), New PointF(n(i), n(i + 1)))
                            If Char.ToUpper(cmd) = "M"c AndAlso i = 0 Then path.StartFigure() : start = p Else path.AddLine(cur, p)
                            cur = p : i += 2
                        End While
                    Case "H"c : For Each v In n : Dim p = New PointF(If(rel, cur.X + v, v), cur.Y) : path.AddLine(cur, p) : cur = p : Next
                    Case "V"c : For Each v In n : Dim p = New PointF(cur.X, If(rel, cur.Y + v, v)) : path.AddLine(cur, p) : cur = p : Next
                    Case "C"c
                        While i + 5 < n.Length
                            Dim o = If(rel, cur, PointF.Empty)
                            Dim p3 = New PointF(o.X + n(i + 4), o.Y + n(i + 5))
                            path.AddBezier(cur, New PointF(o.X + n(i), o.Y + n(i + 1)), New PointF(o.X + n(i + 2), o.Y + n(i + 3)), p3)
                            cur = p3 : i += 6
                        End While
                    Case Else
                        ' Arcs (A), quadratic curves (Q, and T in the case above) and smooth cubic
                        ' curves (S) are reduced to straight segments to each endpoint in this
                        ' stub. DevExpress draws the actual curves.
                        Dim stepLen = If(Char.ToUpper(cmd) = "A"c, 7, If(Char.ToUpper(cmd) = "Q"c OrElse Char.ToUpper(cmd) = "S"c, 4, 2))
                        While i + stepLen - 1 < n.Length
                            Dim p = If(rel, New PointF(cur.X + n(i + stepLen - 2), cur.Y + n(i + stepLen - 1)), New PointF(n(i + stepLen - 2), n(i + stepLen - 1)))
                            path.AddLine(cur, p) : cur = p : i += stepLen
                        End While
                End Select
            Next
        End Sub

        Private Shared Function StyleValue(el As XElement, name As String) As String
            Dim st = CStr(el.Attribute("style"))
            If st IsNot Nothing Then
                Dim m = Regex.Match(st, "(^|;)\s*" & name & "\s*:\s*([^;]+)")
                If m.Success Then Return m.Groups(2).Value.Trim()
            End If
            Return CStr(el.Attribute(name))
        End Function

        Private Shared Function ParseColor(s As String) As Color
            Try
                If s.StartsWith("#") AndAlso s.Length = 4 Then s = "#" & s(1) & s(1) & s(2) & s(2) & s(3) & s(3)
                Return ColorTranslator.FromHtml(s)
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Function

        Private Shared Function A(el As XElement, name As String) As Single
            Return Num(CStr(el.Attribute(name)))
        End Function

        Private Shared Function Num(s As String) As Single
            If String.IsNullOrEmpty(s) Then Return 0
            Dim v As Single
            Single.TryParse(Regex.Match(s, "-?[\d.]+(e-?\d+)?").Value, NumberStyles.Float, CultureInfo.InvariantCulture, v)
            Return v
        End Function
    End Class

End Namespace
