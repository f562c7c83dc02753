''' <summary>A remote-desktop session shown in a control; RDPClient7 and RDPClient8 host the two versions of the remote-desktop control.</summary>
Public MustInherit Class RDPClientBase
    Inherits UserControl

    Public MustOverride Sub Connect()
    Public MustOverride Sub Disconnect()
    Public MustOverride Sub Close()
    Public MustOverride Property Server As String
    Public MustOverride Property Username As String
    Public MustOverride Property Domain As String
    Public MustOverride Property Password As String
    ''' <summary>The program started on the remote computer when the session opens.</summary>
    Public MustOverride Property RunOnConnect As String
    Public MustOverride Property Resolution As RDPResolutionInfo
    Public MustOverride ReadOnly Property ResolutionsAvailable As List(Of RDPResolutionInfo)
End Class
