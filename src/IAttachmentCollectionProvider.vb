Imports DevExpress.Xpo

Imports Belnorex.Data.Objects

''' <summary>
''' Interface for form holding attachmentcollection
''' </summary>
Public Interface IAttachmentCollectionProvider

    ''' <returns>AttachmentCollection</returns>
    ReadOnly Property AttachmentCollection As XPCollection(Of Attachment)

End Interface
