' A work-order line's job-card references: frmWorkOrderRef, opened when the line's quantity is entered, splits the
' line into references of RecType 41 whose ItemSrNo is the line, keyed as the save and Modify read them (party the
' stock process MC, V4 process, V5 working area, V6 mode).
Partial Public Class FrmWorkOrder
    Private Sub OpenLineReferences(ByVal GridRowIndex As Integer)
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From WorkorderVch where FormID = ? and SrNo = ?", 2, FormID, GridRowIndex)
        If Rs.EOF Then Exit Sub
        CompInfo.YesNoClick = 0
        With frmWorkOrderRef
            .FormID = FormID
            .RecTypeID = 41
            .tmpMethod = 1
            .Vchtype = InventryVchtype
            .Vchcode = ModVchCode
            .VchNo = Trim(txtVchNo.TextBox1.Text)
            .Dated = txtDateNepali.TextDateBefore
            .ItemGridSrno = GridRowIndex + 1
            .ItemMasterCode = GetFieldVal(Rs.Fields("ItemCode").Value)
            .ItemGrpCode = C_MS.MasterCode2ParGrpCode(.ItemMasterCode)
            .PartyCode = GetFieldVal(Rs.Fields("StkMCode").Value)
            .MCCode = C_MS.MasterName2Code(Rs.Fields("MCName").Value & "", 11, 0)
            .BinCode = GetFieldVal(Rs.Fields("Bincode").Value)
            .ProcessCode = GetFieldVal(Rs.Fields("ProcessCode").Value)
            .WorkingArea = GetFieldVal(Rs.Fields("WorkingArea").Value)
            .ModeType = GetFieldVal(Rs.Fields("ModeType").Value)
            .WastageType = GetFieldVal(Rs.Fields("WastageType").Value)
            .MainQty = GetFieldVal(Rs.Fields("MainQty").Value)
            .AltQty = GetFieldVal(Rs.Fields("AltQty").Value)
            .SubQty = GetFieldVal(Rs.Fields("SubQty").Value)
            .lblItem.Text = Rs.Fields("ItemName").Value & "  ( " & Rs.Fields("MCName").Value & " ) "
            .lblOpnStk.Text = "Main Qty : " & .MainQty & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub
End Class
