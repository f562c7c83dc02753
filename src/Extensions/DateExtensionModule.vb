Imports System.Runtime.CompilerServices

Namespace Extensions
    ''' <summary>Financial years run 1 July to 30 June and are named by the year they end in.</summary>
    Public Module DateExtensionModule

        <Extension>
        Public Function FinancialYear(d As Date) As Integer
            Return If(d.Month >= 7, d.Year + 1, d.Year)
        End Function

        <Extension>
        Public Function FinancialYearStart(d As Date) As Date
            Return New Date(d.FinancialYear - 1, 7, 1)
        End Function

        ''' <summary>1 for July to September ... 4 for April to June.</summary>
        <Extension>
        Public Function FinancialYearQtr(d As Date) As Integer
            Return ((d.Month + 5) Mod 12) \ 3 + 1
        End Function

        ''' <summary>Week 1 is 1 to 7 July.</summary>
        <Extension>
        Public Function FinancialYearWeek(d As Date) As Integer
            Return CInt(d.Date.Subtract(d.FinancialYearStart).TotalDays) \ 7 + 1
        End Function

    End Module
End Namespace
