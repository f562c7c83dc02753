' Action that stores an ID of any type in its inherited Data member.
Namespace Actions
Public Class ActionOpenID
    Inherits BaseAction

    Public Sub New(ID As Object)
        MyBase.New()
        Me.Data = ID
    End Sub
End Class
End Namespace
