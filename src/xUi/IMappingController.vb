' Contract for a map view that places BaseObject records, optionally centring and zooming, tests
' whether a record is supported, and shows plain addresses or routes.
Namespace xUi
Public Interface IMappingController
    Sub AddObject(Record As Belnorex.Data.Objects.BaseObject, CenterAndZoom As Boolean)
    Function IsSupportedObject(Record As Belnorex.Data.Objects.BaseObject) As Boolean
    Sub ShowGeneral(Address As String, Title As String)
    ''' <summary>
    ''' The four ShowRoute overloads cover each mix of record or address-plus-title at either end.
    ''' </summary>
    Sub ShowRoute(RecordFrom As Belnorex.Data.Objects.BaseObject, RecordTo As Belnorex.Data.Objects.BaseObject)
    Sub ShowRoute(RecordFrom As Belnorex.Data.Objects.BaseObject, AddressTo As String, TitleTo As String)
    Sub ShowRoute(AddressFrom As String, TitleFrom As String, RecordTo As Belnorex.Data.Objects.BaseObject)
    Sub ShowRoute(AddressFrom As String, TitleFrom As String, AddressTo As String, AddressTitle As String)
End Interface
End Namespace
