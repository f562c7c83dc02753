Namespace Data
    ''' <summary>The kind of record an attachment is linked to.</summary>
    Public Enum AttachmentType
        NotSupported = 0
        Sale = 1
        Job = 2
    End Enum
End Namespace
