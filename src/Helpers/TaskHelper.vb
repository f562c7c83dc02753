Imports Belnorex.Data

Namespace Helpers
    Public Module TaskHelper
        ''' <summary>The link type that tasks, notes and item fields of records of this type carry.</summary>
        Public Function GetTaskLinkType(dataType As Type) As AttachmentType
            Select Case dataType
                Case GetType(Data.Objects.Sale) : Return AttachmentType.Sale
                Case GetType(Data.Objects.Job) : Return AttachmentType.Job
                Case Else : Return AttachmentType.NotSupported
            End Select
        End Function
    End Module
End Namespace
