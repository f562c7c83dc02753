Namespace RDP
    ''' <summary>The remote-desktop control's logon-error event data: the error code it reports.</summary>
    Public Class IMsTscAxEvents_OnLogonError
        Public lError As Integer
        Public Sub New(lError As Integer)
            Me.lError = lError
        End Sub
    End Class
End Namespace
