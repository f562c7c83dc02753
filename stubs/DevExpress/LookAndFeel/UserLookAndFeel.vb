' Stand-in for DevExpress.LookAndFeel: the look-and-feel settings object (skins are not drawn; the values are kept).
Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    Public Class UserLookAndFeel
        Implements IDisposable

        Public Event StyleChanged As EventHandler

        Private Shared ReadOnly fDefault As New UserLookAndFeel(Nothing) With {.fUseDefault = False}
        Private fSkinName As String = "Office 2019 Colorful"
        Private fStyle As LookAndFeelStyle = LookAndFeelStyle.Skin
        Private fUseDefault As Boolean = True

        Public Sub New(owner As Object)
            Me.Owner = owner
        End Sub

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return fDefault
            End Get
        End Property

        Public ReadOnly Property Owner As Object

        ''' <summary>The settings in force: the default ones while UseDefaultLookAndFeel is set.</summary>
        Public ReadOnly Property ActiveLookAndFeel As UserLookAndFeel
            Get
                Return If(fUseDefault AndAlso Me IsNot fDefault, fDefault, Me)
            End Get
        End Property

        Public ReadOnly Property ActiveSkinName As String
            Get
                Return ActiveLookAndFeel.fSkinName
            End Get
        End Property

        Public ReadOnly Property ActiveStyle As LookAndFeelStyle
            Get
                Return ActiveLookAndFeel.fStyle
            End Get
        End Property

        Public Property SkinName As String
            Get
                Return fSkinName
            End Get
            Set(value As String)
                fSkinName = value
                OnStyleChanged()
            End Set
        End Property

        Public Property Style As LookAndFeelStyle
            Get
                Return fStyle
            End Get
            Set(value As LookAndFeelStyle)
                fStyle = value
                OnStyleChanged()
            End Set
        End Property

        Public Property UseDefaultLookAndFeel As Boolean
            Get
                Return fUseDefault
            End Get
            Set(value As Boolean)
                fUseDefault = value
                OnStyleChanged()
            End Set
        End Property

        Public Property UseWindowsXPTheme As Boolean
        Public Property SkinMaskColor As Color
        Public Property SkinMaskColor2 As Color

        ''' <summary>
        ''' Unlike DevExpress, whose SetSkinStyle also clears UseDefaultLookAndFeel, this stub
        ''' leaves that flag as it is, so on an instance still following Default the active skin
        ''' does not change.
        ''' </summary>
        Public Sub SetSkinStyle(skinName As String)
            fStyle = LookAndFeelStyle.Skin
            Me.SkinName = skinName
        End Sub

        Public Sub Assign(source As UserLookAndFeel)
            If source Is Nothing Then Return
            fSkinName = source.fSkinName : fStyle = source.fStyle : fUseDefault = source.fUseDefault
            OnStyleChanged()
        End Sub

        Protected Overridable Sub OnStyleChanged()
            RaiseEvent StyleChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
