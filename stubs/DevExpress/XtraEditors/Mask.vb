' Stand-in for DevExpress.XtraEditors.Mask: the mask settings kept by text editors (masks shape parsing, not keystrokes).
Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None = 0
        DateTime
        DateTimeAdvancingCaret
        Numeric
        RegEx
        Regular
        Simple
        Custom
        TimeSpan
    End Enum

    Public Enum AutoCompleteType
        [Default] = 0
        None
        Strong
        Optimistic
    End Enum

    Public Class MaskProperties
        Public Event Changed As EventHandler
        Private fEditMask As String = String.Empty
        Private fMaskType As MaskType

        Public Property EditMask As String
            Get
                Return fEditMask
            End Get
            Set(value As String)
                fEditMask = If(value, String.Empty)
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property MaskType As MaskType
            Get
                Return fMaskType
            End Get
            Set(value As MaskType)
                fMaskType = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BeepOnError As Boolean
        Public Property IgnoreMaskBlank As Boolean = True
        Public Property ShowPlaceHolders As Boolean = True
        Public Property UseMaskAsDisplayFormat As Boolean
        Public Property SaveLiteral As Boolean = True
        Public Property PlaceHolder As Char = "_"c
        Public Property AutoComplete As AutoCompleteType

        ''' <summary>Whether text satisfies a RegEx mask (other masks accept any text).</summary>
        Public Function IsMatch(text As String) As Boolean
            If (MaskType <> MaskType.RegEx AndAlso MaskType <> MaskType.Regular) OrElse String.IsNullOrEmpty(EditMask) OrElse String.IsNullOrEmpty(text) Then Return True
            Try
                Return System.Text.RegularExpressions.Regex.IsMatch(text, "^(?:" & EditMask & ")$")
            Catch ex As ArgumentException
                Return True
            End Try
        End Function

        Public Sub Assign(source As MaskProperties)
            If source Is Nothing Then Return
            ' PlaceHolder and AutoComplete are not copied here and keep their own values, whereas
            ' DevExpress's Assign copies them along with the other mask settings.
            fEditMask = source.fEditMask : fMaskType = source.fMaskType : BeepOnError = source.BeepOnError
            IgnoreMaskBlank = source.IgnoreMaskBlank : ShowPlaceHolders = source.ShowPlaceHolders
            UseMaskAsDisplayFormat = source.UseMaskAsDisplayFormat : SaveLiteral = source.SaveLiteral
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
