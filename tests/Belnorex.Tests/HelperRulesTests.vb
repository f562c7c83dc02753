Imports Belnorex.Extensions

''' <summary>The rules of the program's own helpers.</summary>
Public Class HelperRulesTests

    <Fact>
    Public Sub IdsMatchAcrossTypesAndText()
        ' MatchId compares across Integer, Long and numeric text. Nothing does not match 0, even
        ' though VB turns Nothing into 0 for an Integer.
        Assert.True(Core.MatchId(12, 12L))
        Assert.True(Core.MatchId(12, "12"))
        Assert.False(Core.MatchId(12, 13))
        Assert.False(Core.MatchId(Nothing, 0))
    End Sub

    <Fact>
    Public Sub FinancialYearsRunJulyToJuneNamedByTheirEnd()
        ' VB date literals are month/day/year. 1 August 2024 falls in the year ending June 2025,
        ' while 30 June 2024 ends the 2024 year and its fourth quarter.
        Assert.Equal(2025, #8/1/2024#.FinancialYear)
        Assert.Equal(2024, #6/30/2024#.FinancialYear)
        Assert.Equal(1, #7/1/2024#.FinancialYearQtr)
        Assert.Equal(4, #6/30/2024#.FinancialYearQtr)
        ' 1 July 2024 opens week 1, so 8 July is week 2.
        Assert.Equal(2, #7/8/2024#.FinancialYearWeek)
    End Sub

    <Fact>
    Public Sub WordsArePluralisedUnlessOne()
        Assert.Equal("minute", "minute".ToPlural(1))
        Assert.Equal("minutes", "minute".ToPlural(5))
        Assert.Equal("entries", "entry".ToPlural(2))
    End Sub

    <Fact>
    Public Sub FileSizesShowInTheLargestWholeUnit()
        Assert.Equal("512 bytes", 512.ToFileSizeDisplay)
        ' 1536 bytes is 1.5 × 1024 and so shows in KB. The comma is replaced so the check also
        ' holds where the culture's decimal separator is a comma.
        Assert.Equal("1.5 KB", 1536L.ToFileSizeDisplay.Replace(",", "."))
    End Sub

    <Fact>
    Public Sub OnlyOnePlainEmailAddressIsValid()
        Assert.True(Validation.IsValidEmail("sam@northside.example"))
        Assert.False(Validation.IsValidEmail("sam@northside"))
        ' A host part without a dot is refused, and so is a list of two addresses separated by a
        ' semicolon.
        Assert.False(Validation.IsValidEmail("a@b.example; c@d.example"))
    End Sub

    <Fact>
    Public Sub PascalCaseSplitsIntoWords()
        Assert.Equal("Vendor Service Product", "VendorServiceProduct".SplitPascalCaseString)
        ' A run of capitals stays together as one word until the capital that begins the next
        ' word.
        Assert.Equal("ABN Number", "ABNNumber".SplitPascalCaseString)
    End Sub

    <Fact>
    Public Sub OpenActionsAreFoundByKind()
        Dim actions As New Actions.FormActionCollection(New Actions.ActionNewWithClient(7), New Actions.ActionOpenNested)
        Assert.Equal(7, actions.Get(Of Actions.ActionNewWithClient)().Data)
        Assert.True(actions.Contains(Of Actions.ActionOpenNested)())
        Assert.Null(actions.Get(Of Actions.ActionOpenID)())
    End Sub

    <Fact>
    Public Sub NoLicenceFileGivesNoValidLicence()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        ' The folder has a fresh GUID name and does not exist, so neither the licence file nor its
        ' public key file is there.
        Dim license = Core.Licensing.BmsLicense.Load(IO.Path.Combine(folder, "license.xml"), IO.Path.Combine(folder, "license.pub"))
        Assert.False(license.IsValid)
    End Sub
End Class
