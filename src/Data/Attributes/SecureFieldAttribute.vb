Imports Belnorex.Data
Imports Belnorex.Data.Objects

Namespace Attributes.Data
    ''' <summary>
    ''' A member only users whose roles allow the named permission (or super users) may see.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=True)>
    Public Class SecureFieldAttribute
        Inherits Attribute
        Public Sub New(permission As String)
            Me.Permission = permission
        End Sub
        Public ReadOnly Property Permission As String

        Public Function IsAllowed(userId As Integer) As Boolean
            Using s = DataModule.CreateSession("SecureField")
                Dim u = s.GetObjectByKey(Of User)(userId)
                Return u IsNot Nothing AndAlso u.HasPermission(Permission)
            End Using
        End Function
    End Class
End Namespace
