Partial Class FrmAccountingVch
    ' With cheque printing on, a payment saved from a bank account that has a cheque format (account master) opens
    ' FrmChequePrinter on the voucher, that format picked, to print its cheques.
    Private Sub PrintVchCheque(ByVal VchCode As Long)
        If Vchtype <> 19 Or Not GlobalConstant.ConfAcctVij.ChequePrinting Or VchCode = 0 Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select m.V48 From Tran2 t Inner Join Master1 m On m.Code = t.MasterCode1 Where t.VchCode = ? And t.TranType = 0 And t.Amount < 0 And m.V48 > 0 Order By t.SrNo", 1, VchCode)
        If Rs.EOF Then Exit Sub
        Dim F As New FrmChequePrinter
        F.VchCode = VchCode
        F.KpListDefault1.TextControl = C_MS.MasterCode2Name(CLng(Rs.Fields("V48").Value))
        F.ShowDialog(Me)
        F.Dispose()
    End Sub
End Class
