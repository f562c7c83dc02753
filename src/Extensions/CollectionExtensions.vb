Imports System.Runtime.CompilerServices
Imports DevExpress.Xpo

Namespace Extensions
    ''' <summary>Loading helpers for XPO collections.</summary>
    Public Module CollectionExtensions

        ''' <summary>Loads the collection and, in one go, the given members of all its records.</summary>
        <Extension>
        Public Sub PreFetch(collection As XPBaseCollection, ParamArray propertyPaths As String())
            collection.Session.PreFetch(collection.ObjectClassInfo, collection, propertyPaths)
        End Sub

    End Module
End Namespace
