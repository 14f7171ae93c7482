' Fills the current voucher's settlement breakdown from one row of the worksheet being imported.
' Accounts first take defaults from the voucher's party and from the settlement configuration in
' VchSer. Any configured column then overrides those defaults with the cell in that row, and
' amounts and narrations are read the same way. When every cash, card and cheque amount ends up
' zero, the whole net amount of the voucher is put on the party. The routine needs vchData,
' VchSer, wshTest and the Settelment_ column settings to be ready before it is called for a row.
Imports System.Drawing.Printing
Imports GALRAZO
Imports CybeVia.frmImportVchFromExcel
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' b is the worksheet row of the voucher being imported. It is only read here, to build cell
    ''' addresses, and is not changed even though it is passed ByRef.
    ''' </summary>
    Private Sub VchSettlement(ByRef b As Integer)
        ' Defaults are written before the overrides below, so a blank column setting leaves the
        ' configured account in place rather than an empty one. The cheque account gets no default
        ' here and keeps whatever value it already held.
        vchData.udtVchSettlementDet.AccountParty = vchData.Party
        vchData.udtVchSettlementDet.AccountCash = VchSer.udtConfigEnaSettle.AccountCash
        vchData.udtVchSettlementDet.AccountCard1 = VchSer.udtConfigEnaSettle.AccountCard1
        vchData.udtVchSettlementDet.AccountCard2 = VchSer.udtConfigEnaSettle.AccountCard2
        vchData.udtVchSettlementDet.AccountCard3 = VchSer.udtConfigEnaSettle.AccountCard3
        vchData.udtVchSettlementDet.AccountCard4 = VchSer.udtConfigEnaSettle.AccountCard4
        vchData.udtVchSettlementDet.AccountCard5 = VchSer.udtConfigEnaSettle.AccountCard5
        vchData.udtVchSettlementDet.AccountCard6 = VchSer.udtConfigEnaSettle.AccountCard6
        vchData.udtVchSettlementDet.AccountCard7 = VchSer.udtConfigEnaSettle.AccountCard7
        vchData.udtVchSettlementDet.AccountCard8 = VchSer.udtConfigEnaSettle.AccountCard8
        vchData.udtVchSettlementDet.AccountCard9 = VchSer.udtConfigEnaSettle.AccountCard9
        vchData.udtVchSettlementDet.AccountCard10 = VchSer.udtConfigEnaSettle.AccountCard10

        ' Each column setting is the column part of a cell address. For example, with
        ' Settelment_Account_Cash set to "D" and b = 7, cell D7 is read and its text is turned
        ' into an account code through C_MS.MasterName2Code. An empty setting skips the column and
        ' keeps the default from above.
        If Settelment_Account_Cash <> "" Then vchData.udtVchSettlementDet.AccountCash = C_MS.MasterName2Code(wshTest.Range(Settelment_Account_Cash & b).Value, 2, 0)
        If Settelment_Account1 <> "" Then vchData.udtVchSettlementDet.AccountCard1 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account1 & b).Value, 2, 0)
        If Settelment_Account2 <> "" Then vchData.udtVchSettlementDet.AccountCard2 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account2 & b).Value, 2, 0)
        If Settelment_Account3 <> "" Then vchData.udtVchSettlementDet.AccountCard3 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account3 & b).Value, 2, 0)
        If Settelment_Account4 <> "" Then vchData.udtVchSettlementDet.AccountCard4 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account4 & b).Value, 2, 0)
        If Settelment_Account5 <> "" Then vchData.udtVchSettlementDet.AccountCard5 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account5 & b).Value, 2, 0)
        If Settelment_Account6 <> "" Then vchData.udtVchSettlementDet.AccountCard6 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account6 & b).Value, 2, 0)
        If Settelment_Account7 <> "" Then vchData.udtVchSettlementDet.AccountCard7 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account7 & b).Value, 2, 0)
        If Settelment_Account8 <> "" Then vchData.udtVchSettlementDet.AccountCard8 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account8 & b).Value, 2, 0)
        If Settelment_Account9 <> "" Then vchData.udtVchSettlementDet.AccountCard9 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account9 & b).Value, 2, 0)
        If Settelment_Account10 <> "" Then vchData.udtVchSettlementDet.AccountCard10 = C_MS.MasterName2Code(wshTest.Range(Settelment_Account10 & b).Value, 2, 0)

        If Settelment_Account_Cheque <> "" Then vchData.udtVchSettlementDet.AccountCheque = C_MS.MasterName2Code(wshTest.Range(Settelment_Account_Cheque & b).Value, 2, 0)
        ' The party account is replaced only when a party column is set; otherwise the voucher's
        ' own party, copied at the start, stays.
        If Settelment_Account_Party <> "" Then vchData.udtVchSettlementDet.AccountParty = C_MS.MasterName2Code(wshTest.Range(Settelment_Account_Party & b).Value, 2, 0)

        ' Amounts are taken straight from the cell value with no conversion here. A column that is
        ' not set leaves whatever amount the settlement record already held.
        If Settelment_CashAmount <> "" Then vchData.udtVchSettlementDet.AmtCash = wshTest.Range(Settelment_CashAmount & b).Value
        If Settelment_Amount1 <> "" Then vchData.udtVchSettlementDet.AmtCard1 = wshTest.Range(Settelment_Amount1 & b).Value
        If Settelment_Amount2 <> "" Then vchData.udtVchSettlementDet.AmtCard2 = wshTest.Range(Settelment_Amount2 & b).Value
        If Settelment_Amount3 <> "" Then vchData.udtVchSettlementDet.AmtCard3 = wshTest.Range(Settelment_Amount3 & b).Value
        If Settelment_Amount4 <> "" Then vchData.udtVchSettlementDet.AmtCard4 = wshTest.Range(Settelment_Amount4 & b).Value
        If Settelment_Amount5 <> "" Then vchData.udtVchSettlementDet.AmtCard5 = wshTest.Range(Settelment_Amount5 & b).Value
        If Settelment_Amount6 <> "" Then vchData.udtVchSettlementDet.AmtCard6 = wshTest.Range(Settelment_Amount6 & b).Value
        If Settelment_Amount7 <> "" Then vchData.udtVchSettlementDet.AmtCard7 = wshTest.Range(Settelment_Amount7 & b).Value
        If Settelment_Amount8 <> "" Then vchData.udtVchSettlementDet.AmtCard8 = wshTest.Range(Settelment_Amount8 & b).Value
        If Settelment_Amount9 <> "" Then vchData.udtVchSettlementDet.AmtCard9 = wshTest.Range(Settelment_Amount9 & b).Value
        If Settelment_Amount10 <> "" Then vchData.udtVchSettlementDet.AmtCard10 = wshTest.Range(Settelment_Amount10 & b).Value

        If Settelment_ChequeAmount <> "" Then vchData.udtVchSettlementDet.AmtCheque = wshTest.Range(Settelment_ChequeAmount & b).Value
        If Settelment_Account_Party <> "" Then vchData.udtVchSettlementDet.AmtParty = wshTest.Range(Settelment_Account_Party & b).Value


        ' Narrations follow the same rule, with one optional column for each cash, card and cheque
        ' slot; no party narration is read.
        If Settelment_Narration_Cash <> "" Then vchData.udtVchSettlementDet.NarrCash = wshTest.Range(Settelment_Narration_Cash & b).Value
        If Settelment_Narration1 <> "" Then vchData.udtVchSettlementDet.NarrCard1 = wshTest.Range(Settelment_Narration1 & b).Value
        If Settelment_Narration2 <> "" Then vchData.udtVchSettlementDet.NarrCard2 = wshTest.Range(Settelment_Narration2 & b).Value
        If Settelment_Narration3 <> "" Then vchData.udtVchSettlementDet.NarrCard3 = wshTest.Range(Settelment_Narration3 & b).Value
        If Settelment_Narration4 <> "" Then vchData.udtVchSettlementDet.NarrCard4 = wshTest.Range(Settelment_Narration4 & b).Value
        If Settelment_Narration5 <> "" Then vchData.udtVchSettlementDet.NarrCard5 = wshTest.Range(Settelment_Narration5 & b).Value
        If Settelment_Narration6 <> "" Then vchData.udtVchSettlementDet.NarrCard6 = wshTest.Range(Settelment_Narration6 & b).Value
        If Settelment_Narration7 <> "" Then vchData.udtVchSettlementDet.NarrCard7 = wshTest.Range(Settelment_Narration7 & b).Value
        If Settelment_Narration8 <> "" Then vchData.udtVchSettlementDet.NarrCard8 = wshTest.Range(Settelment_Narration8 & b).Value
        If Settelment_Narration9 <> "" Then vchData.udtVchSettlementDet.NarrCard9 = wshTest.Range(Settelment_Narration9 & b).Value
        If Settelment_Narration10 <> "" Then vchData.udtVchSettlementDet.NarrCard10 = wshTest.Range(Settelment_Narration10 & b).Value
        If Settelment_Narration_Cheque <> "" Then vchData.udtVchSettlementDet.NarrCheque = wshTest.Range(Settelment_Narration_Cheque & b).Value

        ' All twelve cash, card and cheque amounts must be zero for the fallback to apply. For
        ' example, a row that fills only the party column leaves all of them at zero, so the party
        ' receives the full net amount. If any one of them is non-zero, AmtParty keeps the value
        ' read from the sheet or held before.
        If vchData.udtVchSettlementDet.AmtCheque = 0 And vchData.udtVchSettlementDet.AmtCard1 = 0 And vchData.udtVchSettlementDet.AmtCard2 = 0 _
            And vchData.udtVchSettlementDet.AmtCard3 = 0 And vchData.udtVchSettlementDet.AmtCard4 = 0 And vchData.udtVchSettlementDet.AmtCard5 = 0 _
            And vchData.udtVchSettlementDet.AmtCard6 = 0 And vchData.udtVchSettlementDet.AmtCard7 = 0 And vchData.udtVchSettlementDet.AmtCard8 = 0 _
            And vchData.udtVchSettlementDet.AmtCard9 = 0 And vchData.udtVchSettlementDet.AmtCard10 = 0 And vchData.udtVchSettlementDet.AmtCash = 0 Then
            ' This overwrites any party amount read from the worksheet above, so the party carries
            ' the entire VchNetAmt.
            vchData.udtVchSettlementDet.AmtParty = vchData.VchNetAmt
        End If
    End Sub

End Class
