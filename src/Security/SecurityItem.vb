Namespace Security
    ''' <summary>
    ''' One permission of the security structure, found by its CodeKey (e.g. "Sale.Access.Modify").
    ''' Roles give it a value: -1 not defined, 0 denied, above 0 allowed.
    ''' </summary>
    Public Class SecurityItem
        Public Sub New(codeKey As String, title As String, Optional description As String = "")
            Me.CodeKey = codeKey
            Me.Title = title
            Me.Description = If(description, "")
        End Sub

        Public ReadOnly Property CodeKey As String
        Public ReadOnly Property Title As String
        Public ReadOnly Property Description As String
        Public Property Parent As SecurityGroup

        Public Overridable ReadOnly Property IsGroup As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Whether the signed-in user may do what this item guards.</summary>
        Public ReadOnly Property Allowed As Boolean
            Get
                Return SecuritySystem.IsAllowed(Me, Data.DataModule.CurrentUserId)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Class
End Namespace
