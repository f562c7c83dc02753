Namespace Attributes.Data
    ''' <summary>Marks the property lookups display for a record.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class LookupDisplay
        Inherits Attribute
    End Class
End Namespace
