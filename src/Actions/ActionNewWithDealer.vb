' Action that stores a dealer ID in the Data member it inherits from BaseAction.
Namespace Actions
Public Class ActionNewWithDealer
    Inherits BaseAction

    Public Sub New(DealerID As Integer)
        MyBase.New()
        Me.Data = DealerID
    End Sub
End Class
End Namespace
