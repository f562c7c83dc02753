''' <summary>
''' Forwards an optional UserInfo to the base constructor and adds no behaviour.
''' </summary>
Public Class EntityFilterItemMyUser : Inherits EntityFilterItemUser
    Public Sub New(User As UserInfo)
        MyBase.New(User)
    End Sub
    Public Sub New()
        MyBase.New
    End Sub
End Class
