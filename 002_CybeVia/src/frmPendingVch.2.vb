Partial Class frmPendingVch
    ' Lists the pending references of the kind the caller asks for: PickOrdQuatChallan 3 quotations, 4 orders
    ' (indents when openVchType is Material_Indent on an issue/receipt), 5 challans, 1 job work sales.
    Private Sub frmPendingVch_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        YesNoClick = 0
        If RectypeID = 41 AndAlso Array.IndexOf(New Long() {4, 5, 8, 11}, Vchtype) >= 0 Then
            ' Job cards (record type 41) for the voucher picking them: receipt 4, stock journal 5, transfer 8, issue 11.
            If Vchtype = 4 Then Pending_JobCard_MaterialReceipt()
            If Vchtype = 5 Then Pending_JobCard_StockJournal()
            If Vchtype = 8 Then Pending_JobCard_StockTransfer()
            If Vchtype = 11 Then Pending_JobCard_MaterialIssue()
            Exit Sub
        End If
        Select Case PickOrdQuatChallan
            Case 3 : Pending_PurchaseQuatation(PartyCode)
            Case 4
                If RectypeID = 3 AndAlso openVchType = 0 Then Pending_PurchaseOrder_StkIndent(PartyCode) Else Pending_PurchaseOrder(PartyCode)
            Case 5, 16, 17 : Pending_PurchaseChallan(PartyCode)
            Case 1 : Pending_JobworkSales(PartyCode)
        End Select
    End Sub
End Class
