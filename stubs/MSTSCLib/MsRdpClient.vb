' Stands in for the Remote Desktop ActiveX's COM interfaces (MSTSCLib): the settings objects the control hands out.
Namespace MSTSCLib
    Public Class MsRdpClient7NotSafeForScripting
        Public Property ClearTextPassword As String
    End Class

    Public Class MsRdpClient8NotSafeForScripting
        Inherits MsRdpClient7NotSafeForScripting
    End Class

    ''' <summary>
    ''' Apart from RDPPort, this stub only stores these settings, while the real control applies
    ''' them to the session.
    ''' </summary>
    Public Class IMsRdpClientAdvancedSettings
        Public Property BitmapPeristence As Integer
        Public Property ClearTextPassword As String
        Public Property RDPPort As Integer = 3389
        Public Property DisableCtrlAltDel As Integer
        Public Property GrabFocusOnConnect As Boolean
        Public Property allowBackgroundInput As Integer
        Public Property EnableMouse As Integer
        Public Property SmartSizing As Boolean
        Public Property EnableAutoReconnect As Boolean
        Public Property EnableCredSspSupport As Boolean
        Public Property Compress As Integer
        Public Property AuthenticationLevel As UInteger
    End Class

    Public Class IMsTscSecuredSettings
        Public Property StartProgram As String
        Public Property WorkDir As String
    End Class
End Namespace
