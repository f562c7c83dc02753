' Action that stores a client ID in the Data member it inherits from BaseAction.
Namespace Actions
Public Class ActionNewWithClient
    Inherits BaseAction

    Public Sub New(ClientID As Integer)
        MyBase.New()
        Me.Data = ClientID
    End Sub
End Class
End Namespace
