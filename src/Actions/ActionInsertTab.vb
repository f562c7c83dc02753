' Action that carries a tab index, set when it is built and readable through Index.
Namespace Actions
Public Class ActionInsertTab
    Inherits BaseAction

    Public Sub New(index As Integer)
        fIndex = index
    End Sub

    Private fIndex As Integer

    Public ReadOnly Property Index As Integer
        Get
            Return fIndex
        End Get
    End Property
End Class
End Namespace
