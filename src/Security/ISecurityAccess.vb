Namespace Security
    ''' <summary>A security group guarding one record type through its access permissions.</summary>
    Public Interface ISecurityAccess
        ReadOnly Property ForType As Type
        ReadOnly Property Access As AccessSecurityGroup
    End Interface
End Namespace
