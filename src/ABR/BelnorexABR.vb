Imports Belnorex.ABR.ABRSearch

Namespace ABR
    ''' <summary>Searches the Australian Business Register (here its stand-in over the data file of the AbrDataFile setting).</summary>
    Public Class BelnorexABR
        ''' <summary>
        ''' Every search and lookup reads this one register, which is built from the data file once
        ''' in the constructor.
        ''' </summary>
        Private ReadOnly Register As Global.AbrRegister.BusinessRegister

        Public Sub New()
            Me.New(Communication.CommunicationModule.PathSetting("AbrDataFile", "abr.xml"))
        End Sub

        Public Sub New(dataFile As String)
            Register = New Global.AbrRegister.BusinessRegister(dataFile)
        End Sub

        ''' <summary>Businesses whose legal, trading or individual name contains the text.</summary>
        Public Function SearchCompany(name As String) As List(Of ABRSearchResult)
            ' Each match goes through ToResult, so the list carries only the summary fields; the
            ' full record needs GetBusinessEntity.
            Return Register.SearchByName(name).Select(AddressOf ToResult).ToList()
        End Function

        Public Function SearchABNAsync(abn As String) As Task(Of List(Of ABRSearchResult))
            ' The single lookup is wrapped in a one-element array, so an unknown ABN (Nothing)
            ' gives an empty list rather than a list holding Nothing. The work runs on a
            ' thread-pool task.
            Return Task.Run(Function() {Register.SearchByABN(abn)}.Where(Function(b) b IsNot Nothing).Select(AddressOf ToResult).ToList())
        End Function

        Public Function SearchACNAsync(acn As String) As Task(Of List(Of ABRSearchResult))
            ' This works like SearchABNAsync, so an unknown ACN gives an empty list.
            Return Task.Run(Function() {Register.SearchByACN(acn)}.Where(Function(b) b IsNot Nothing).Select(AddressOf ToResult).ToList())
        End Function

        ''' <summary>The register's full record of the business with the ABN, or Nothing.</summary>
        Public Function GetBusinessEntity(abn As String) As ResponseBusinessEntity
            Dim b = Register.SearchByABN(abn)
            If b Is Nothing Then Return Nothing
            ' The ACN becomes ASICNumber, and the ABN is wrapped as a single identifier.
            Dim e As New ResponseBusinessEntity With {
                .ABN = {New IdentifierType With {.identifierValue = b.ABN}},
                .ASICNumber = b.ACN,
                .entityType = New EntityType With {.entityDescription = b.EntityType}}
            ' GST is set only when a start date exists. Dates parse with the invariant culture, so
            ' unparsable text throws. An empty end date leaves effectiveTo at Date.MinValue, which
            ' means the registration is still current.
            If Not String.IsNullOrEmpty(b.GstFrom) Then
                e.goodsAndServicesTax = {New GoodsAndServicesTax With {.effectiveFrom = Date.Parse(b.GstFrom, Globalization.CultureInfo.InvariantCulture),
                                                                      .effectiveTo = If(String.IsNullOrEmpty(b.GstTo), Nothing, Date.Parse(b.GstTo, Globalization.CultureInfo.InvariantCulture))}}
            End If
            ' An empty organisation name marks an individual, so the legal name comes from the
            ' person's name parts.
            If String.IsNullOrEmpty(b.OrganisationName) Then
                e.Items = {New IndividualName With {.familyName = b.FamilyName, .givenName = b.GivenName, .otherGivenName = b.OtherGivenName}}
            Else
                e.Items = {New OrganisationName With {.organisationName = b.OrganisationName}}
            End If
            ' The trading name is left Nothing when it is empty.
            If Not String.IsNullOrEmpty(b.TradingName) Then e.mainTradingName = {New OrganisationName With {.organisationName = b.TradingName}}
            Return e
        End Function

        Private Shared Function ToResult(b As Global.AbrRegister.BusinessRecord) As ABRSearchResult
            ' Individuals show as family name, a comma, then given name; for example, family "Lee"
            ' and given "Ann" give "Lee, Ann".
            Dim name = If(String.IsNullOrEmpty(b.OrganisationName), $"{b.FamilyName}, {b.GivenName}", b.OrganisationName)
            Return New ABRSearchResult With {.ABN = b.ABN, .Name = name, .Postcode = b.Postcode, .State = b.State}
        End Function
    End Class
End Namespace
