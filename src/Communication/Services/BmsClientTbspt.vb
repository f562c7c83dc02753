Namespace Communication.Services
    ''' <summary>The client of the pricing-tool server stand-in, which keeps its records in the data file of the TbsptDataFile setting.</summary>
    Public Class BmsClientTbspt
        Implements IBmsClientTbspt
        ''' <summary>
        ''' Every method reads or writes through this one store and passes the folder on, so each
        ''' call works only on that tool's records.
        ''' </summary>
        Private ReadOnly Store As Global.TbsptServer.TbsptStore

        Public Sub New()
            ' PathSetting is given the setting name and tbspt.xml; the path it returns is the file
            ' the store is opened on.
            Me.New(CommunicationModule.PathSetting("TbsptDataFile", "tbspt.xml"))
        End Sub

        ''' <summary>
        ''' Lets a caller name the data file directly, which the parameterless constructor does with
        ''' the setting's value.
        ''' </summary>
        Public Sub New(dataFile As String)
            Store = New Global.TbsptServer.TbsptStore(dataFile)
        End Sub

        ''' <summary>Copies the values of the properties both objects have.</summary>
        Private Shared Function CopyTo(Of T As New)(source As Object) As T
            ' A null source gives Nothing, which for a class T is a null reference; GetClient
            ' relies on this to detect a missing client.
            If source Is Nothing Then Return Nothing
            Dim target As New T
            ' Properties are matched by name only. A target property with no same-named source
            ' property keeps its default, and source properties that T lacks are ignored.
            ' Read-only target properties are skipped, and SetValue throws when the source value
            ' cannot go into the target property's type.
            For Each p In GetType(T).GetProperties().Where(Function(x) x.CanWrite)
                Dim sp = source.GetType().GetProperty(p.Name)
                If sp IsNot Nothing Then p.SetValue(target, sp.GetValue(source))
            Next
            Return target
        End Function

        Public Function GetClients(folder As String, filter As String, timeoutSeconds As Integer) As List(Of Tbspt.Client) Implements IBmsClientTbspt.GetClients
            ' Each store record is copied into a new Tbspt.Client, and the list keeps the store's
            ' order.
            Return Store.GetClients(folder, filter).Select(AddressOf CopyTo(Of Tbspt.Client)).ToList()
        End Function

        Public Function GetClient(folder As String, clientId As Integer, timeoutSeconds As Integer) As Tbspt.Client Implements IBmsClientTbspt.GetClient
            Dim c = CopyTo(Of Tbspt.Client)(Store.GetClient(folder, clientId))
            ' When the store yields no record, CopyTo returns Nothing, so the caller gets an
            ' exception naming the folder and the id instead of a null client.
            If c Is Nothing Then Throw New KeyNotFoundException($"The pricing tool '{folder}' has no client {clientId}")
            Return c
        End Function

        Public Function GetOrders(folder As String, clientId As Integer, timeoutSeconds As Integer) As List(Of Tbspt.Order) Implements IBmsClientTbspt.GetOrders
            Return Store.GetOrders(folder, clientId).Select(AddressOf CopyTo(Of Tbspt.Order)).ToList()
        End Function

        Public Function GetSites(folder As String, orderId As Integer, timeoutSeconds As Integer) As List(Of Tbspt.Site) Implements IBmsClientTbspt.GetSites
            Return Store.GetSites(folder, orderId).Select(AddressOf CopyTo(Of Tbspt.Site)).ToList()
        End Function

        Public Function UpdateClient(folder As String, client As Tbspt.Client, timeoutSeconds As Integer) As Integer Implements IBmsClientTbspt.UpdateClient
            ' The client is copied into a store record. The id the store returns is written back
            ' onto the caller's object, so a newly created client carries its new id after the
            ' call.
            client.ID = Store.UpdateClient(folder, CopyTo(Of Global.TbsptServer.ClientRecord)(client))
            Return client.ID
        End Function
    End Class
End Namespace
