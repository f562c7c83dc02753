' Tooltip view info that wraps tooltip text at a maximum width given to the constructor, then
' shrinks the layout to the tight box around the rendered text blocks. Text is laid out twice:
' first at the measured wrap width, then again at the combined bounds of that first layout's
' blocks.
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Text
Imports DevExpress.Utils.ToolTip.ViewInfo

Namespace xUi
    Public Class ToolTipViewInfoEx
        Inherits ToolTipViewInfo
        Private mMaxWidth As Integer = 0
        Public Sub New(ByVal maxWidth As Integer)
            MyBase.New()
            mMaxWidth = maxWidth
        End Sub

        Protected Overrides Function CalcHtmlText(ByVal text As String, ByVal appearance As AppearanceObject) As StringInfo
            If text = String.Empty Then Return New StringInfo()
            ' Paired with ReleaseGraphics in the Finally block, so the shared graphics are
            ' released even if measuring throws.
            GraphicsInfo.Default.AddGraphics(Nothing, Nothing)
            Try
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    Dim sizeWithWrap As SizeF = g.MeasureString(text, appearance.Font, mMaxWidth)
                    Dim actualSize As [Size] = sizeWithWrap.ToSize()
                    ' The height of Integer.MaxValue keeps this first layout from being clipped
                    ' vertically.
                    Dim info As StringInfo = StringPainter.Default.Calculate(GraphicsInfo.Default.Graphics, appearance, TextOptions.DefaultOptionsMultiLine, text, New Rectangle(Point.Empty, New [Size](actualSize.Width + 2, Integer.MaxValue)))
                    Dim minX As Integer = Integer.MaxValue
                    Dim maxX As Integer = 0
                    Dim minY As Integer = Integer.MaxValue
                    Dim maxY As Integer = 0
                    ' Reads a private field of StringInfo by reflection to get each laid-out
                    ' block's rectangle.
                    Dim blockBounds As List(Of Rectangle) = TryCast(GetType(StringInfo).GetField("blockBounds", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).GetValue(info), List(Of Rectangle))
                    For Each r As Rectangle In blockBounds
                        minY = Math.Min(minY, r.Y)
                        maxY = Math.Max(maxY, r.Bottom)
                        maxX = Math.Max(r.Right, maxX)
                        minX = Math.Min(r.X, minX)
                    Next
                    ' For example, blocks spanning X 3 to 120 and Y 0 to 40 give a 118 by 41
                    ' layout box.
                    Return StringPainter.Default.Calculate(GraphicsInfo.Default.Graphics, appearance, TextOptions.DefaultOptionsMultiLine, text, New Rectangle(Point.Empty, New [Size](maxX - minX + 1, maxY - minY + 1)))
                End Using
            Finally
                GraphicsInfo.Default.ReleaseGraphics()
            End Try
        End Function
    End Class
End Namespace
