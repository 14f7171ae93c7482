Partial Public Class frmInventryVch
    ' At the save the bill-sundry lines are taken again from the working sundry table (BSunInfo), which holds each
    ' sundry row's worked-out amount and posting accounts (the grid row went into vchData.GridBSInfo before they were
    ' worked out), as the Excel import does before its save.
    Private Sub BSunInfoToVchData()
        Dim rs As ADODB.Recordset = TmpQuery("Select * from BSunInfo where FormID = ? and SrNo > -1 and BSCode > 0 order by SrNo", FormID)
        ReDim vchData.GridBSInfo(rs.RecordCount)
        For i As Integer = 0 To rs.RecordCount - 1
            With vchData.GridBSInfo(i)
                .SrNo = i + 1 : .TranType = 2 : .SeriesCode = vchData.SeriesCode : .VchType = vchData.VchType : .VchDate = vchData.VchDate : .Vchno = vchData.Vchno
                .BSCode = rs.Fields("BSCode").Value : .BSType = Val(rs.Fields("BSType").Value & "") : .BSPerRs = Val(rs.Fields("BSPerRs").Value & "")
                .BS_NonAffectiveNature = If(MasterConfig.LoadBSundryMaster(.BSCode).SaleAffectAccounting, "1", "0")
                .Calculate = Val(rs.Fields("Calculateon").Value & "") : .Percentage = Val(rs.Fields("Percentage").Value & "") : .Amount = Val(rs.Fields("Amount").Value & "")
                .AccountPost = Val(rs.Fields("AccountPost").Value & "") : .AccountPartyPost = Val(rs.Fields("AccountPartyPost").Value & "")
            End With
            rs.MoveNext()
        Next
    End Sub

    ' Modify: the saved voucher's bill sundries (Tran2 TranType 2) back into the sundry grid, each row then set up and
    ' worked out as when it is entered, with the rate or amount it was saved with.
    Private Sub LoadModify_BSundry()
        Dim Udt As New InventryVoucherUDT()
        Udt.LoadInvVoucherBSundry(ModVchCode, vchData.GridBSInfo)
        For I As Integer = 0 To UBound(vchData.GridBSInfo) - 1
            If I >= KpGridW2.Grid.RowCount Then KpGridW2.Grid.Rows.Add()
            With KpGridW2.Grid.Rows(I)
                .Cells(GrdTag_BSName).Value = vchData.GridBSInfo(I).BSundryName
                .Cells(GrdTag_BSAtRate).Value = If(vchData.GridBSInfo(I).Percentage = 0, Nothing, KPCurrencyFormat(vchData.GridBSInfo(I).Percentage, 2))
                .Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(I).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
                .Cells(GrdTag_BSAccountPost).Value = vchData.GridBSInfo(I).AccountPost
                .Cells(GrdTag_AccountPartyPost).Value = vchData.GridBSInfo(I).AccountPartyPost
            End With
            UpdateBSunRowSetting(I, GrdTag_BSName, True)
        Next
    End Sub
End Class
