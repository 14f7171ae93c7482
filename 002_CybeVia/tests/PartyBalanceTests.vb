Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The Party_Balance side panel and print field of the voucher forms (MissInfo), on GALRAZO's test company.
Public Class PartyBalanceTests
    <Fact>
    Public Sub PartyBalance_ShowsADebtorDrAndACreditorCr()
        TestCompany.Open()
        ' The program keeps a debit balance negative: a debtor opened at 5000 Dr, a creditor at 3000 Cr.
        Dim Debtor As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "PB Debtor", .PrintName = "PB Debtor", .AliasName = "", .ParentGrp = 116, .V12 = -5000}, 2)
        Dim Creditor As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "PB Creditor", .PrintName = "PB Creditor", .AliasName = "", .ParentGrp = 117, .V12 = 3000}, 2)
        Assert.Equal(KPCurrencyFormat(5000, 2) & " Dr", C_MissInfo.LoadMissInfo("Party_Balance", Debtor, 0, 0, 0, 258, New Date(2024, 4, 1), ""))
        Assert.Equal(KPCurrencyFormat(3000, 2) & " Cr", C_MissInfo.LoadMissInfo("Party_Balance", Creditor, 0, 0, 0, 258, New Date(2024, 4, 1), ""))
    End Sub
End Class
