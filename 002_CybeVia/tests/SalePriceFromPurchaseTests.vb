Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Modify Voucher in sale-price mode opens UpdateItmSPFromPurPrice on the purchase found: one row per line whose item's
' group calculates sale prices from the purchase price.
Public Class SalePriceFromPurchaseTests
    ' A purchase of 101 such lines (more than the 100 rows the grid starts with): the screen opens with every line.
    <Fact>
    Public Sub PurchaseOfMoreLinesThanTheGridStartsWith_ListsEveryLine()
        TestCompany.Open()
        Dim Grp As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "SPC Grp", .PrintName = "SPC Grp", .AliasName = ""}, 5)
        TestCompany.Exec("Update Master1 set B14 = -1 where Code = " & Grp)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "SPC Item", .MCName = 201, .UnderGrp = Grp}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'SPC Item'").Fields("Code").Value)
        Try
            For I As Integer = 1 To 101
                TestCompany.Exec("Insert into Tran2 (vchcode,TranType,SrNo,MasterCode1,v2) values (990001,1," & I & "," & Item & ",50)")
            Next
            Using F As New CybeVia.UpdateItmSPFromPurPrice With {.ModvchCode = 990001}
                F.Show()
                Assert.Equal("SPC Item", F.KpGridW1.Grid.Rows(100).Cells(0).Value)
                F.Close()
            End Using
        Finally
            TestCompany.Exec("Delete from Tran2 where vchcode = 990001")
        End Try
    End Sub
End Class
