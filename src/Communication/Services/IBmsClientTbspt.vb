Namespace Communication.Services
    ''' <summary>The TBS pricing-tool server: its clients, their orders and the orders' sites, per tool folder.</summary>
    Public Interface IBmsClientTbspt
        Function GetClients(folder As String, filter As String, timeoutSeconds As Integer) As List(Of Tbspt.Client)
        Function GetClient(folder As String, clientId As Integer, timeoutSeconds As Integer) As Tbspt.Client
        Function GetOrders(folder As String, clientId As Integer, timeoutSeconds As Integer) As List(Of Tbspt.Order)
        Function GetSites(folder As String, orderId As Integer, timeoutSeconds As Integer) As List(Of Tbspt.Site)
        ''' <summary>Updates the client, or creates it when the tool has no client with its ID; returns the client's ID.</summary>
        Function UpdateClient(folder As String, client As Tbspt.Client, timeoutSeconds As Integer) As Integer
    End Interface
End Namespace
