' Stands in for the TBS pricing-tool (TBSPT) server: clients, orders and sites kept in a data file.
Imports System.IO
Imports System.Xml.Serialization

Namespace TbsptServer

    ''' <summary>The pricing tool's records for every tool folder, read from and saved to one XML data file.</summary>
    Public Class TbsptStore
        Private ReadOnly DataFile As String
        Private Data As TbsptData

        Public Sub New(dataFile As String)
            Me.DataFile = dataFile
            If File.Exists(dataFile) Then
                Using r = File.OpenRead(dataFile)
                    Data = CType(New XmlSerializer(GetType(TbsptData)).Deserialize(r), TbsptData)
                End Using
            Else
                Data = New TbsptData
            End If
        End Sub

        Private Shared Function InFolder(recordFolder As String, folder As String) As Boolean
            Return String.Equals(If(recordFolder, ""), If(folder, ""), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The folder's clients whose trading or legal name contains filter (all for an empty filter).</summary>
        Public Function GetClients(folder As String, filter As String) As List(Of ClientRecord)
            SyncLock Me
                Return Data.Clients.Where(Function(c) InFolder(c.Folder, folder) AndAlso
                    (String.IsNullOrEmpty(filter) OrElse (c.TradingName & " " & c.LegalName).IndexOf(filter, StringComparison.OrdinalIgnoreCase) >= 0)).ToList()
            End SyncLock
        End Function

        Public Function GetClient(folder As String, id As Integer) As ClientRecord
            SyncLock Me
                Return Data.Clients.FirstOrDefault(Function(c) c.ID = id AndAlso InFolder(c.Folder, folder))
            End SyncLock
        End Function

        Public Function GetOrders(folder As String, clientId As Integer) As List(Of OrderRecord)
            SyncLock Me
                Return Data.Orders.Where(Function(o) o.ClientID = clientId AndAlso GetClient(folder, clientId) IsNot Nothing).ToList()
            End SyncLock
        End Function

        Public Function GetSites(folder As String, orderId As Integer) As List(Of SiteRecord)
            SyncLock Me
                Return Data.Sites.Where(Function(s) s.OrderID = orderId).ToList()
            End SyncLock
        End Function

        ''' <summary>Updates the client with the record's ID in the folder, or creates it when there is none; saves the data file and returns the ID.</summary>
        Public Function UpdateClient(folder As String, record As ClientRecord) As Integer
            SyncLock Me
                Dim existing = GetClient(folder, record.ID)
                If existing IsNot Nothing Then Data.Clients.Remove(existing)
                If existing Is Nothing OrElse record.ID = 0 Then record.ID = If(Data.Clients.Count = 0, 1, Data.Clients.Max(Function(c) c.ID) + 1)
                record.Folder = folder
                Data.Clients.Add(record)
                Using w = File.Create(DataFile)
                    Call New XmlSerializer(GetType(TbsptData)).Serialize(w, Data)
                End Using
                Return record.ID
            End SyncLock
        End Function
    End Class

    <XmlRoot("Tbspt")>
    Public Class TbsptData
        <XmlElement("Client")> Public Property Clients As New List(Of ClientRecord)
        <XmlElement("Order")> Public Property Orders As New List(Of OrderRecord)
        <XmlElement("Site")> Public Property Sites As New List(Of SiteRecord)
    End Class

    Public Class ClientRecord
        <XmlAttribute> Public Property ID As Integer
        <XmlAttribute> Public Property Folder As String
        Public Property TradingName As String
        Public Property LegalName As String
        Public Property ABN As String
        Public Property ACN As String
        Public Property BusinessAddress As String
        Public Property Suburb As String
        Public Property State As String
        Public Property PostCode As String
        Public Property Phone As String
        Public Property Email As String
        Public Property ContactName As String
        Public Property Archived As Boolean
    End Class

    Public Class OrderRecord
        <XmlAttribute> Public Property ID As Integer
        <XmlAttribute> Public Property ClientID As Integer
        Public Property OrderTitle As String
        Public Property Vendor As String
        Public Property FinanceType As String
        Public Property LeaseType As String
        Public Property SalePrice As Decimal
    End Class

    Public Class SiteRecord
        <XmlAttribute> Public Property ID As Integer
        <XmlAttribute> Public Property OrderID As Integer
        Public Property SiteName As String
        Public Property GoodsDescription As String
    End Class
End Namespace
