' Stand-in for DevExpress.Skins: skins answer with fixed, system-like colours.
Namespace DevExpress.Skins

    Public Class SkinColor
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property ForeColor As Color
        Public Property BorderColor As Color
    End Class

    Public Class SkinElement
        Public Sub New(name As String, back As Color, fore As Color)
            Me.Name = name
            Color = New SkinColor With {.BackColor = back, .ForeColor = fore, .BorderColor = SystemColors.ControlDark}
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Color As SkinColor
        Public ReadOnly Property Properties As New SkinProperties
    End Class

    Public Class SkinProperties
        Private ReadOnly fValues As New Dictionary(Of String, Object)
        Default Public Property Item(name As String) As Object
            Get
                Dim v As Object = Nothing
                fValues.TryGetValue(name, v)
                Return v
            End Get
            Set(value As Object)
                fValues(name) = value
            End Set
        End Property
        Public Function GetBoolean(name As String) As Boolean
            Return If(Item(name) Is Nothing, False, CBool(Item(name)))
        End Function
        Public Function GetInteger(name As String) As Integer
            Return If(Item(name) Is Nothing, 0, CInt(Item(name)))
        End Function
    End Class

    Public Class SkinColors
        Private ReadOnly fColors As New Dictionary(Of String, Color)
        Default Public Property Item(name As String) As Color
            Get
                Return GetColor(name)
            End Get
            Set(value As Color)
                fColors(name) = value
            End Set
        End Property
        Public Function GetColor(name As String) As Color
            Return GetColor(name, Color.Empty)
        End Function
        Public Function GetColor(name As String, defaultColor As Color) As Color
            Dim c As Color
            Return If(fColors.TryGetValue(name, c), c, defaultColor)
        End Function
    End Class

    ''' <summary>A skin: elements by name (fixed colours), colours, properties.</summary>
    Public Class Skin
        Private ReadOnly fElements As New Dictionary(Of String, SkinElement)

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Colors As New SkinColors
        Public ReadOnly Property Properties As New SkinProperties

        Default Public ReadOnly Property Item(elementName As String) As SkinElement
            Get
                Dim e As SkinElement = Nothing
                ' In this stub an unknown element name gets a new element with system control
                ' colours, which is then cached, while the DevExpress indexer returns Nothing for
                ' it, so callers' null checks never trigger here.
                If Not fElements.TryGetValue(elementName, e) Then
                    e = New SkinElement(elementName, SystemColors.Control, SystemColors.ControlText)
                    fElements(elementName) = e
                End If
                Return e
            End Get
        End Property

        Friend Sub SetElement(name As String, back As Color, fore As Color)
            fElements(name) = New SkinElement(name, back, fore)
        End Sub

        ''' <summary>
        ''' GetSystemColor returns its argument unchanged in this stub; in DevExpress it maps a
        ''' system colour to the matching colour of the active skin.
        ''' </summary>
        Public Function GetSystemColor(color As Color) As Color
            Return TranslateColor(color)
        End Function

        ''' <summary>Skins keep system colours as they are.</summary>
        Public Function TranslateColor(color As Color) As Color
            Return color
        End Function
    End Class

    Public Class CommonColors
        Public Const DisabledText As String = "DisabledText"
        Public Const DisabledControl As String = "DisabledControl"
        Public Const WindowText As String = "WindowText"
        Public Const Window As String = "Window"
        Public Const Control As String = "Control"
        Public Const ControlText As String = "ControlText"
        Public Const HighlightText As String = "HighlightText"
        Public Const Highlight As String = "Highlight"
        Public Const Critical As String = "Critical"
        Public Const Warning As String = "Warning"
        Public Const Success As String = "Success"
        Public Const Information As String = "Information"
    End Class

    Public Class CommonSkins
        Public Const SkinGroupPanel As String = "GroupPanel"
        Public Const SkinForm As String = "Form"
        Public Const SkinButton As String = "Button"
        Public Const SkinTextBorder As String = "TextBorder"
        Private Shared fSkin As Skin

        ''' <summary>
        ''' The provider argument is ignored: every caller shares one Common skin built on the first
        ''' call, unlike DevExpress, which returns the skin for the provider's active look and feel.
        ''' </summary>
        Public Shared Function GetSkin(provider As Object) As Skin
            If fSkin Is Nothing Then
                Dim s As New Skin("Common")
                s.SetElement(CommonColors.DisabledText, SystemColors.Control, SystemColors.GrayText)
                s.SetElement(CommonColors.WindowText, SystemColors.Window, SystemColors.WindowText)
                s.SetElement(CommonColors.ControlText, SystemColors.Control, SystemColors.ControlText)
                For Each n In {CommonColors.DisabledText, CommonColors.DisabledControl, CommonColors.WindowText, CommonColors.Window, CommonColors.Control, CommonColors.ControlText, CommonColors.HighlightText, CommonColors.Highlight}
                    s.Colors(n) = Color.FromName(If(n = CommonColors.DisabledText, "GrayText", If(n = CommonColors.DisabledControl, "Control", n)))
                Next
                s.Colors(CommonColors.Critical) = Color.Firebrick : s.Colors(CommonColors.Warning) = Color.DarkOrange
                s.Colors(CommonColors.Success) = Color.ForestGreen : s.Colors(CommonColors.Information) = Color.RoyalBlue
                fSkin = s
            End If
            Return fSkin
        End Function
    End Class

    Public Class GridSkins
        Public Const SkinGridRow As String = "GridRow"
        Public Const SkinGridEvenRow As String = "GridEvenRow"
        Public Const SkinGridOddRow As String = "GridOddRow"
        Public Const SkinHeader As String = "Header"
        Public Const OptShowTreeLine As String = "ShowTreeLine"
        Private Shared fSkin As Skin

        ''' <summary>
        ''' As in CommonSkins, provider is ignored and one shared Grid skin is returned.
        ''' </summary>
        Public Shared Function GetSkin(provider As Object) As Skin
            If fSkin Is Nothing Then
                Dim s As New Skin("Grid")
                s.SetElement(SkinGridRow, SystemColors.Window, SystemColors.WindowText)
                s.SetElement(SkinGridEvenRow, Color.FromArgb(245, 247, 250), SystemColors.WindowText)
                s.SetElement(SkinGridOddRow, SystemColors.Window, SystemColors.WindowText)
                s.SetElement(SkinHeader, Color.FromArgb(230, 232, 236), SystemColors.ControlText)
                s.Properties(OptShowTreeLine) = True
                fSkin = s
            End If
            Return fSkin
        End Function
    End Class

    Public Class EditorsSkins
        Public Const SkinHyperlinkTextColor As String = "HyperLinkTextColor"
        Public Const OptRangeControlElementBaseColor As String = "RangeControlElementBaseColor"
        Public Const OptRangeControlElementForeColor As String = "RangeControlElementForeColor"
        Private Shared fSkin As Skin

        ''' <summary>
        ''' provider is ignored here too; one shared Editors skin serves every caller.
        ''' </summary>
        Public Shared Function GetSkin(provider As Object) As Skin
            If fSkin Is Nothing Then
                Dim s As New Skin("Editors")
                s.Colors(SkinHyperlinkTextColor) = Color.Blue
                s.Colors(OptRangeControlElementBaseColor) = Color.FromArgb(230, 232, 236)
                s.Colors(OptRangeControlElementForeColor) = SystemColors.ControlText
                fSkin = s
            End If
            Return fSkin
        End Function
    End Class

    Public Enum SkinCategory
        Standard = 0
        Office
        Bonus
        Theme
    End Enum

    Public Class SkinCollectionHelper
        Public Shared Function GetSkinCategory(skinName As String) As SkinCategory
            If skinName IsNot Nothing AndAlso skinName.StartsWith("Office") Then Return SkinCategory.Office
            Return SkinCategory.Standard
        End Function
    End Class

    Public Class RectangleHelper
        Public Shared Function Deflate(r As Rectangle, padding As Padding) As Rectangle
            Return New Rectangle(r.X + padding.Left, r.Y + padding.Top, Math.Max(0, r.Width - padding.Horizontal), Math.Max(0, r.Height - padding.Vertical))
        End Function
    End Class

End Namespace
