Namespace Security
    ''' <summary>The permissions on one record type: its access group and any of its own.</summary>
    Public Class RecordSecurityGroup
        Inherits SecurityGroup
        Implements ISecurityAccess

        Public Sub New(codeKey As String, title As String, forType As Type)
            MyBase.New(codeKey, title, $"Permissions on {title} records")
            Me.ForType = forType
            Access = Add(New AccessSecurityGroup($"{codeKey}.Access", title))
        End Sub

        Public ReadOnly Property ForType As Type Implements ISecurityAccess.ForType
        Public ReadOnly Property Access As AccessSecurityGroup Implements ISecurityAccess.Access
    End Class
End Namespace
