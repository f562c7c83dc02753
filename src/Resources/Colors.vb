Namespace Resources
    ''' <summary>The program's own colours.</summary>
    Public NotInheritable Class Colors
        ''' <summary>
        ''' The private constructor stops instances; the colour is read through the shared property.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property General As Color = Color.FromArgb(0, 114, 198)
    End Class
End Namespace
