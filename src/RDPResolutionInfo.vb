''' <summary>A remote desktop's size in pixels.</summary>
Public Class RDPResolutionInfo
    Public Sub New(width As Integer, height As Integer)
        Me.Width = width
        Me.Height = height
    End Sub

    Public ReadOnly Property Width As Integer
    Public ReadOnly Property Height As Integer

    ''' <summary>
    ''' Formats as width, " x ", height, so 1024 and 768 give "1024 x 768".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"{Width} x {Height}"
    End Function
End Class
