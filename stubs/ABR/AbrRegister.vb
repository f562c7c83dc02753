' Stands in for the Australian Business Register (ABR) web service: searches a data file of businesses by name, ABN and ACN.
Imports System.IO
Imports System.Xml.Serialization

Namespace AbrRegister

    Public Class BusinessRegister
        Private ReadOnly Businesses As List(Of BusinessRecord)

        ''' <summary>
        ''' Searches here run over the businesses read once from a local XML file and take no
        ''' authentication GUID, unlike the ABR web service, which requires a registered GUID with
        ''' each request.
        ''' </summary>
        Public Sub New(dataFile As String)
            Using r = File.OpenRead(dataFile)
                Businesses = CType(New XmlSerializer(GetType(RegisterData)).Deserialize(r), RegisterData).Businesses
            End Using
        End Sub

        Private Shared Function Digits(s As String) As String
            Return New String(If(s, "").Where(AddressOf Char.IsDigit).ToArray())
        End Function

        ''' <summary>Businesses whose legal, trading or individual name contains the text.</summary>
        Public Function SearchByName(name As String) As List(Of BusinessRecord)
            Return Businesses.Where(Function(b) String.Join(" ", b.OrganisationName, b.TradingName, b.GivenName, b.FamilyName).IndexOf(If(name, "").Trim(), StringComparison.OrdinalIgnoreCase) >= 0).ToList()
        End Function

        Public Function SearchByABN(abn As String) As BusinessRecord
            Return Businesses.FirstOrDefault(Function(b) Digits(b.ABN) = Digits(abn))
        End Function

        Public Function SearchByACN(acn As String) As BusinessRecord
            Return Businesses.FirstOrDefault(Function(b) Not String.IsNullOrEmpty(b.ACN) AndAlso Digits(b.ACN) = Digits(acn))
        End Function
    End Class

    <XmlRoot("Register")>
    Public Class RegisterData
        <XmlElement("Business")> Public Property Businesses As New List(Of BusinessRecord)
    End Class

    Public Class BusinessRecord
        <XmlAttribute> Public Property ABN As String
        <XmlAttribute> Public Property ACN As String
        <XmlAttribute> Public Property EntityType As String
        <XmlAttribute> Public Property State As String
        <XmlAttribute> Public Property Postcode As String
        <XmlAttribute> Public Property GstFrom As String
        <XmlAttribute> Public Property GstTo As String
        Public Property OrganisationName As String
        Public Property FamilyName As String
        Public Property GivenName As String
        Public Property OtherGivenName As String
        Public Property TradingName As String
    End Class
End Namespace
