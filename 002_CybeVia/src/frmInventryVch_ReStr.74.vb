' The form fills its consumed-items grid from bundle totals and keeps one gate-pass reference row
' per item in step with the voucher. Update_stkJrnlBundleItems sums MasterBundle rows for the
' current FormID and writes each group into the next grid row. It runs the same batch-load and
' recalculation routines used for manual entry, with tmpEnterFromListMasters raised for the whole
' fill. GatePassIN_Ref first makes sure a VchGatePassRef row exists for the item, then overwrites
' that row's columns with voucher header values in one UPDATE.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "This Grid Tag Is Constant For Hide Some Column For User Permission And Some Other Reason"

#End Region

    Private Sub CalculateAddExpense(ByRef AddionalExpenseValue As Double)
        Dim ACode As Double
        Dim ACode1 As Double
        Dim P As Double
        Dim q As Double

        BsunCalculateCost()

        Dim rs As New ADODB.Recordset
    End Sub
    Private Sub Update_stkJrnlBundleItems()
        Dim rs As New ADODB.Recordset, i As Integer
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Grouping by item, bin and price gives one grid row per combination; e.g. two bundle
        ' lines for the same item, bin and price with MainQty 3 and 4 become one row with quantity
        ' 7.
        rs = C_EQ.RunTmpSqlQueryExecute("select  GridItemCode,BinCode,GrdTag_GrdPrice, sum(MainQty) as tmpMQ , sum(AltQty) as tmpAQ , sum(SubQty) as tmpSQ from  MasterBundle where  FormID = '" & FormID & "' group by  GridItemCode,BinCode,GrdTag_GrdPrice", 1)
        ' Rows are filled from index 1, so row 0 is left untouched and the nth group lands in row
        ' n.
        i = 1
        Do While Not rs.EOF
            ' The flag stays True for the whole loop and is cleared only after it, so every grid
            ' edit below runs with it raised.
            tmpEnterFromListMasters = True

            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(CLng(rs.Fields("GridItemCode").Value))
            ListMastersConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value

            ' The item-name cell is made current before loadBatch runs synchronously on this
            ' thread, so the batch load happens with this row current.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName)

            Dim t As New Task(AddressOf loadBatch)
            t.RunSynchronously()

            ' This runs before the quantity and price writes and again after the recalculation, so
            ' the row is refreshed both for the new item and for the new totals.
            loadGridChanges_Consumed(i, 0, False)

            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(rs.Fields("tmpMQ").Value, ConfInventoryVij.QtyDecimal)

            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rs.Fields("tmpMQ").Value, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rs.Fields("tmpAQ").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rs.Fields("tmpSQ").Value, ConfInventoryVij.SubUnitDecimal)

            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rs.Fields("GrdTag_GrdPrice").Value, ConfInventoryVij.ItemPriceDecimal)
            ' Net price starts equal to the formatted list price before recalculation.
            KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value

            GridEditCalculate_Consumed(GrdTag_MainQty, 0, False)

            GridEditCalculate_Consumed(GrdTag_ListPriceMU, 0, False)


            loadGridChanges_Consumed(i, 0, False)
            i = i + 1
            rs.MoveNext()
        Loop


        tmpEnterFromListMasters = False
    End Sub
    Private Sub GatePassIN_Ref(ByRef ItemSrno As Integer, ByRef GatePassRectype As Integer, ByRef GatePassRectypeAdjustID As Integer)
        Dim rs As New ADODB.Recordset, rs_insert As New ADODB.Recordset, rs_Update As New ADODB.Recordset, tmpStr As String, i As Integer


        Dim datatemp As List(Of Galaxy)
        Dim tmpwhere As String
        Dim tmpInsertstr As String, tmpUpdatestr As String, tmpValueStr As String
        Dim tmpAllStr As String
        Dim tmpinsert As String

        Dim k As Integer

        k = 1


        ' The stored ItemSrNo is one-based: caller's index 0 maps to ItemSrNo 1.
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from VchGatePassRef where  FormID = '" & FormID & "' and  ItemSrno = " & ItemSrno + 1, 1)

        ' A placeholder with RefCode 0 is inserted only when no row exists, so the UPDATE below
        ' has a row to change and repeat calls add no duplicates.
        If rs.RecordCount = 0 Then

            tmpInsertstr = "Insert into  VchGatePassRef (FormID,ItemSrNo,RefCode) VALUES "
            tmpValueStr += " ('" & FormID & "'," & ItemSrno + 1 & ",0 )"
            tmpinsert = tmpInsertstr & tmpValueStr

            rs = C_EQ.RunTmpSqlQueryReturn(tmpinsert, 1)
        End If

        datatemp = New List(Of Galaxy)
        ' Dates are written as dd-MMM-yyyy between # delimiters to form date literals in the SQL
        ' text.
        datatemp.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        datatemp.Add(New Galaxy("PartyDocDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        datatemp.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
        datatemp.Add(New Galaxy("VchType", InventryVchtype))
        datatemp.Add(New Galaxy("RefNo", KP_StringValue(txtVchNo.TextBox1.Text)))
        datatemp.Add(New Galaxy("VchNo", KP_StringValue(txtVchNo.TextBox1.Text)))

        datatemp.Add(New Galaxy("RecType", GatePassRectype))
        datatemp.Add(New Galaxy("AdjRecType", GatePassRectypeAdjustID))

        datatemp.Add(New Galaxy("ItemSrNo", ItemSrno + 1))

        datatemp.Add(New Galaxy("Method", 1))

        datatemp.Add(New Galaxy("PartyCode", vchData.Party))

        datatemp.Add(New Galaxy("MCCode", vchData.MatCent))

        datatemp.Add(New Galaxy("Narration1", KP_StringValue(txtNarration1.TextBox1.Text)))
        datatemp.Add(New Galaxy("Narration2", KP_StringValue("")))

        datatemp.Add(New Galaxy("PartyDocNo", KP_StringValue(txtVchNo.TextBox1.Text)))

        tmpAllStr = ""
        tmpAllStr = tmpAllStr & "UPDATE VchGatePassRef set "

        ' Each pair becomes "column = value", with pairs separated by commas. Values are appended
        ' as given, so each must already be in SQL literal form.
        For i = 0 To datatemp.Count - 1
            With datatemp(i)
                If i > 0 Then
                    tmpAllStr = tmpAllStr & ","
                End If
                tmpAllStr = tmpAllStr & .ColumnName & " = " & .ColumnValue
            End With
        Next i

        ' The WHERE clause uses the same FormID and ItemSrno + 1 key as the lookup, so the row
        ' found or inserted above is the one updated.
        tmpwhere = " where  ItemSrno = " & ItemSrno + 1 & "  and FormID = '" & FormID & "'"

        tmpAllStr = tmpAllStr + tmpwhere
        C_EQ.RunTmpSqlQueryReturn(tmpAllStr, 1)
    End Sub
End Class
