Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>A collection of the records one record owns.</summary>
    Public Interface IBelnorexAssociationCollection
        ReadOnly Property RelatedObject As BaseObject
    End Interface
End Namespace
