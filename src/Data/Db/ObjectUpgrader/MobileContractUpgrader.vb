Imports Belnorex.Data.Objects

Namespace Data.Db.ObjectUpgrader
    ''' <summary>Moves an old mobile contract's phone onto its sale as a material line.</summary>
    Public Class MobileContractUpgrader
        Public Sub Upgrade(contract As MobileContract)
            ' A contract already migrated is left alone, so repeated upgrades never add a second
            ' material line.
            If contract Is Nothing OrElse contract.IsMigrated Then Return
            ' Without both a sale and a phone nothing is moved, but the contract is still marked
            ' migrated below.
            If contract.Sale IsNot Nothing AndAlso contract.Phone IsNot Nothing Then
                ' One phone becomes one material line of quantity 1, linked back to its contract.
                Dim m As New Material(contract.Session) With {.Part = contract.Phone, .Quantity = 1D, .MobileContractPhone = contract,
                    .Comment = $"Phone {contract.PhoneSerialNumber} of mobile {contract.MobileNumber}"}
                contract.Sale.Materials.Add(m)
            End If
            contract.IsMigrated = True
        End Sub
    End Class
End Namespace
