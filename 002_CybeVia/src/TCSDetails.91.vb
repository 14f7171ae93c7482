Partial Class TCSDetails
    ' The TCS rows of the voucher being modified, as the voucher form copies them into the working TCS table
    ' (FrmReceiptVch.ModiFyReceipt), one grid row each in srno order; a new voucher (ModifyVchCode 0) has none.
    Private Sub LoadModifyVch()
        If ModifyVchCode = 0 Then Exit Sub
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From TCS where VchCode = ? and VchType = ? order by srno", 2, ModifyVchCode, tmpVchType)
        Dim Row As Integer = 0
        While Not rs.EOF And Row < KpGridW1.Grid.RowCount
            With KpGridW1.Grid.Rows(Row)
                .Cells(GrdTag_Refno).Value = rs.Fields("RefNo").Value & ""
                .Cells(GrdTag_Amt).Value = KPCurrencyFormat(Val(rs.Fields("VchAmt").Value & ""), 2)
                .Cells(GrdTag_TCSColDate).Value = If(IsDate(rs.Fields("DateOfCredit").Value), Format(CDate(rs.Fields("DateOfCredit").Value), "dd-MM-yyyy"), "")
                .Cells(GrdTag_InvoiceDate).Value = If(IsDate(rs.Fields("EntryDate").Value), Format(CDate(rs.Fields("EntryDate").Value), "dd-MM-yyyy"), "")
                .Cells(GrdTag_TCSPer).Value = KPCurrencyFormat(Val(rs.Fields("TCSRate").Value & ""), 2)
                .Cells(GrdTag_TCSAmt).Value = KPCurrencyFormat(Val(rs.Fields("TCSAmt").Value & ""), 2)
                .Cells(GrdTag_SurPer).Value = KPCurrencyFormat(Val(rs.Fields("SurchargeRate").Value & ""), 2)
                .Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(Val(rs.Fields("SurchargeAmt").Value & ""), 2)
                .Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(Val(rs.Fields("TCSAmt").Value & "") + Val(rs.Fields("SurchargeAmt").Value & ""), 2)
            End With
            Row += 1
            rs.MoveNext()
        End While
    End Sub
End Class
