Imports DevExpress.LookAndFeel
Imports DevExpress.Skins

Namespace Helpers
    Public Module ColorHelper
        ''' <summary>The given system colour as the active skin paints it.</summary>
        Public Function GetSkinColor(color As Color) As Color
            Dim skin = CommonSkins.GetSkin(UserLookAndFeel.Default.ActiveLookAndFeel)
            Return If(skin Is Nothing, color, skin.TranslateColor(color))
        End Function
    End Module
End Namespace
