Namespace Attributes.Data
    ''' <summary>Names the member that marks a record inactive; look-ups leave such records out.</summary>
    <AttributeUsage(AttributeTargets.Class, Inherited:=True)>
    Public Class ActiveFlagFieldAttribute
        Inherits Attribute
        Public Sub New(fieldName As String, Optional inactiveValue As Boolean = True)
            Me.FieldName = fieldName
            Me.InactiveValue = inactiveValue
        End Sub
        Public ReadOnly Property FieldName As String
        ''' <summary>The member's value on an inactive record.</summary>
        Public ReadOnly Property InactiveValue As Boolean
    End Class
End Namespace
