' Fills and saves inventory voucher details using temporary tables keyed by this form's FormID.
' Update_stkJrnlBundleItems totals bundle rows by item, bin and price and writes one consumed-grid
' row per group. For each row it runs the same lookup and recalculation routines that editing the
' grid would run. GatePassIN_Ref makes sure a VchGatePassRef row exists for an item serial, then
' overwrites that row's header columns from the voucher's controls.
Imports GALRAZO.GlobalConstant
Imports GALRAZO.InventryVoucherUDT

Imports System.Drawing.Drawing2D
Imports BarcodeLib

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only triggers BsunCalculateCost; no expense value is computed or assigned here.
    ''' </summary>
    Private Sub CalculateAddExpense(ByRef AddionalExpenseValue As Double)

        Call BsunCalculateCost()

        Dim RsExpenseBook As New ADODB.Recordset


    End Sub
    Private Sub Update_stkJrnlBundleItems()

        Dim Rowno As Integer
        Dim rsUpdate As ADODB.Recordset
        rsUpdate = New ADODB.Recordset

        rsUpdate.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Grouping merges duplicates: two bundle rows with the same item, bin and price and
        ' MainQty 2 and 3 become one row with tmpMQ 5.
        rsUpdate = C_EQ.RunTmpSqlQueryExecute("select  GridItemCode,BinCode,GrdTag_GrdPrice, sum(MainQty) as tmpMQ , sum(AltQty) as tmpAQ , sum(SubQty) as tmpSQ from  MasterBundle where  " & _
                                           " FormID = '" & FormID & "' group by  GridItemCode,BinCode,GrdTag_GrdPrice", 1)
        ' Filling starts at grid row 1, so the grid must already hold one row per group beyond row
        ' 0, or Rows(Rowno) fails.
        Rowno = 1

        While (Not rsUpdate.EOF)
            ' The flag stays set for the whole loop, so every handler called below runs with it
            ' True, and it is cleared only after the last group.
            tmpEnterFromListMasters = True
            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_ItmName).Value = _
                C_MS.MasterCode2Name(rsUpdate.Fields("GridItemCode").Value)

            ' The name goes into the list's textbox and the cell is made current so the key-down
            ' handler resolves this item for this row.
            Me.ListMastersConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_ItmName).Value
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_ItmName)

            ' RunSynchronously runs the handler on the current thread, so the item lookup finishes
            ' before quantities are written.
            Dim X1 = New Task(Sub() Me.ListMastersConsumed.TextBox1_KeyDownE(Nothing, Nothing))
            X1.RunSynchronously()

            loadGridChanges_Consumed(Rowno, 0, False)

            ' Qty and MainQty both take the summed main quantity, and each unit is formatted with
            ' its own decimal setting.
            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_Qty).Value = KPQuantityFormat(rsUpdate.Fields("tmpMQ").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsUpdate.Fields("tmpMQ").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsUpdate.Fields("tmpAQ").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsUpdate.Fields("tmpSQ").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_ListPriceMU).Value = _
                KPCurrencyFormat(rsUpdate.Fields("GrdTag_GrdPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Net price starts equal to the list price until the recalculation below adjusts it.
            KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_NetPriceAllUnit).Value = KpGridConsumed.Grid.Rows(Rowno).Cells(GrdTag_ListPriceMU).Value


            ' Recalculates after the quantity change and then the price change, then reloads the
            ' row so derived cells reflect both.
            GridEditCalculate_Consumed(GrdTag_MainQty, 0, False)
            GridEditCalculate_Consumed(GrdTag_ListPriceMU, 0, False)
            loadGridChanges_Consumed(Rowno, 0, False)

            Rowno = Rowno + 1

            rsUpdate.MoveNext()
        End While

        tmpEnterFromListMasters = False

    End Sub
    Private Sub GatePassIN_Ref(ByRef ItemSrno As Integer, ByRef GatePassRectype As Integer, ByRef GatePassRectypeAdjustID As Integer)

        Dim Count As Integer
        Dim FieldName As List(Of NewGlobalConstant.Galaxy)
        Dim Rs1, Rs, rsVch As ADODB.Recordset
        Rs1 = New ADODB.Recordset
        Rs = New ADODB.Recordset
        rsVch = New ADODB.Recordset
        Dim QueryS As String
        Dim KPCtr As Integer


        Count = 1


        ' The stored serial is one more than the caller's value, so ItemSrno 0 matches ItemSrNo 1.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select * from VchGatePassRef where  " & _
                                         " FormID = '" & FormID & "' and  ItemSrno = " & ItemSrno + 1, 1)

        ' A placeholder with RefCode 0 is inserted so the UPDATE below always finds a row to
        ' change.
        If Rs.RecordCount = 0 Then


            QueryS = "Insert into  VchGatePassRef (FormID,ItemSrNo,RefCode) VALUES "
            QueryS = QueryS & " ('" & FormID & "'," & ItemSrno + 1 & ",0 )"
            Rs = C_EQ.RunTmpSqlQueryReturn(QueryS, 1)
        End If


        ' Values are stored as ready SQL literals, with dates wrapped in # and formatted
        ' dd-MMM-yyyy.
        FieldName = New List(Of NewGlobalConstant.Galaxy)

        FieldName.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        FieldName.Add(New NewGlobalConstant.Galaxy("PartyDocDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))

        FieldName.Add(New NewGlobalConstant.Galaxy("VchCode", KP_LongValue(ModVchCode)))
        FieldName.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
        FieldName.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(Me.txtVchNo.TextBox1.Text)))

        FieldName.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(txtVchNo.TextBox1.Text)))
        FieldName.Add(New NewGlobalConstant.Galaxy("RecType", GatePassRectype))
        FieldName.Add(New NewGlobalConstant.Galaxy("AdjRecType", GatePassRectypeAdjustID))   'In case Gate Pass 1-Against Gate Pass 2 Against PO

        FieldName.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno + 1))
        FieldName.Add(New NewGlobalConstant.Galaxy("Method", 1))


        FieldName.Add(New NewGlobalConstant.Galaxy("PartyCode", vchData.Party))
        FieldName.Add(New NewGlobalConstant.Galaxy("MCCode", vchData.MatCent))

        FieldName.Add(New NewGlobalConstant.Galaxy("Narration1", KP_StringValue(txtNarration1.TextBox1.Text)))
        FieldName.Add(New NewGlobalConstant.Galaxy("Narration2", KP_StringValue("")))
        FieldName.Add(New NewGlobalConstant.Galaxy("PartyDocNo", KP_StringValue(txtVchNo.TextBox1.Text)))


        QueryS = ""

        ' Joins every pair as column = value separated by commas into one SET clause.
        QueryS = QueryS & "UPDATE VchGatePassRef set "
        For KPCtr = 0 To FieldName.Count - 1
            If KPCtr > 0 Then
                QueryS = QueryS & ","
            End If

            QueryS = QueryS & FieldName.Item(KPCtr).ColumnName & " = " & FieldName.Item(KPCtr).ColumnValue
        Next

        ' Uses the same FormID and serial key as the lookup, so only this item's row is updated.
        QueryS = QueryS & " where  ItemSrno = " & ItemSrno + 1 & "  and FormID = '" & FormID & "'"

        C_EQ.RunTmpSqlQueryReturn(QueryS, 1)


    End Sub

End Class
