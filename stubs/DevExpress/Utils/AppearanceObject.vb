' Stand-in for DevExpress.Utils appearance settings: plain holders of the values the code sets.
Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseImage As Boolean
    End Class

    Public Class AppearanceObject
        Public Event Changed As EventHandler

        Private fFont As Font
        Private fForeColor As Color = Color.Empty
        Private fBackColor As Color = Color.Empty

        Public ReadOnly Property TextOptions As New TextOptions
        Public ReadOnly Property Options As New AppearanceOptions

        Public Property Font As Font
            Get
                Return If(fFont, Control.DefaultFont)
            End Get
            Set(value As Font)
                fFont = value
                Options.UseFont = value IsNot Nothing
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return fForeColor
            End Get
            Set(value As Color)
                fForeColor = value
                Options.UseForeColor = Not value.IsEmpty
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return fBackColor
            End Get
            Set(value As Color)
                fBackColor = value
                Options.UseBackColor = Not value.IsEmpty
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BorderColor As Color = Color.Empty

        Public Sub Assign(source As AppearanceObject)
            If source Is Nothing Then Return
            fFont = source.fFont
            fForeColor = source.fForeColor
            fBackColor = source.fBackColor
            BorderColor = source.BorderColor
            TextOptions.HAlignment = source.TextOptions.HAlignment
            TextOptions.VAlignment = source.TextOptions.VAlignment
            TextOptions.WordWrap = source.TextOptions.WordWrap
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
