''' <summary>
''' Three exception types, each carrying only a message passed to Exception, let callers catch RDP
''' disconnection, fatal-error and logon failures separately.
''' </summary>
Public Class RDPDisconnectionException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

End Class
Public Class RDPFatalErrorException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
Public Class RDPLogonException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

End Class
