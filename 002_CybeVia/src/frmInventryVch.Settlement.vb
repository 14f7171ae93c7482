' Settlement of a sale whose series has settlement on (VchSer.EnableSettlement): before the save's checks, which read
' the party's share for the credit limit, frmVchSettlement splits the net amount into cash, cards, cheque and the
' party's account; what it keeps goes with the voucher (vchData.udtVchSettlementDet), whose save keeps its Settlement
' row. A modified voucher starts from the row it was saved with.
Partial Class frmInventryVch
    ' False when the series settles and the dialog was left without saving: the voucher is not saved then.
    Private Function SettleVoucher() As Boolean
        If Not VchSer.EnableSettlement Then Return True
        Dim S As New InventryVoucherUDT.udtVchSettlement
        If ModVchCode > 0 Then
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From Settlement where Vchcode = ?", 1, ModVchCode)
            If Not rs.EOF Then
                Dim A = Function(Col As String) CStr(Val(rs.Fields(Col & "Acc").Value & ""))
                Dim M = Function(Col As String) Val(rs.Fields(Col & "Amt").Value & "")
                S.AccountCash = A("Cash") : S.AmtCash = M("Cash") : S.AccountCheque = A("Cheque") : S.AmtCheque = M("Cheque")
                S.AccountCard1 = A("Card1") : S.AmtCard1 = M("Card1") : S.AccountCard2 = A("Card2") : S.AmtCard2 = M("Card2")
                S.AccountCard3 = A("Card3") : S.AmtCard3 = M("Card3") : S.AccountCard4 = A("Card4") : S.AmtCard4 = M("Card4")
                S.AccountCard5 = A("Card5") : S.AmtCard5 = M("Card5") : S.AccountCard6 = A("Card6") : S.AmtCard6 = M("Card6")
                S.AccountCard7 = A("Card7") : S.AmtCard7 = M("Card7") : S.AccountCard8 = A("Card8") : S.AmtCard8 = M("Card8")
                S.AccountCard9 = A("Card9") : S.AmtCard9 = M("Card9") : S.AccountCard10 = A("Card10") : S.AmtCard10 = M("Card10")
                S.AmtParty = M("Party")
            End If
        End If
        S.AccountParty = CStr(vchData.Party)
        MasterStuctures_DLL.udtVchSettlementDetail_DLL = S
        YesNoClick = 0
        Using F As New frmVchSettlement With {.VchSeriCode = vchData.SeriesCode, .PartyCode = vchData.Party, .ModVchCode = ModVchCode, .tmpVchAmt = vchData.VchNetAmt, .tmpBalance = vchData.VchNetAmt}
            F.ShowDialog(Me)
        End Using
        If YesNoClick <> 1 Then Return False
        vchData.udtVchSettlementDet = MasterStuctures_DLL.udtVchSettlementDetail_DLL
        Return True
    End Function
End Class
