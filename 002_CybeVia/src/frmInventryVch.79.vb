' When a BCN value is entered on a row of the voucher grid, this code looks up one matching stock
' record and loads it into that row. It copies the record's parameters into tran2, rebuilds the
' row's bin allocation in VchBinItem, and writes a VchItemParameterDetails row priced from the
' sale price chosen by vchData.ParameterPriceLst. A DateWisePriceStracture record dated on or
' before the voucher date, if one exists, then overrides that price in the grid, in
' vchData.GridInfo and in the temp row. Finally the quantity is reset to 1 and the row is
' recalculated. Temp rows are keyed by FormID plus a one-based row serial, and each one is deleted
' before it is inserted, so entering a BCN again replaces the row's data instead of adding to it.
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GridRowIndex is the zero-based grid row; the parameter-detail rows it keys use GridRowIndex
    ''' + 1, so row index 2 maps to ItemSrno 3. Other steps address the row through
    ''' KpGridW1.Grid.CurrentRow, CurrentCell.RowIndex or tmpR1, so all of these are expected to
    ''' point at the row being edited.
    ''' </summary>
    Private Sub BCNParameter_setting(ByRef BCNParameter As String, ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim rs As New Recordset, rsOld As New Recordset
        Dim ItemBcnQry As String
        ' Runs before the lookup, so a BCN with no matching stock still clears any parameter
        ' details left from an earlier entry on this row.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)
        ' Single quotes are doubled, so A'B is sent as A''B. Top 1 together with MainQty > 0
        ' returns at most one in-stock record, so the loop below runs once or not at all.
        ItemBcnQry = "SELECT top 1 *  FROM ItemParameterDetails  where vchtype not in (9) and    BCN = '" & Replace(BCNParameter, "'", "''") & "' and MainQty > 0 "
        rs = C_EQ.RunSqlQueryReturn(ItemBcnQry, 1)

        ' When nothing matches, the loop body is skipped and only the delete above has any effect.
        Do While Not rs.EOF
            ' Clears the row's bin allocation first, so the single insert below is the only
            ' VchBinItem row for this GridSrNo.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' With mode 2, the ? markers are filled in order by Para1 to Para5 and then BCN.
            ' Appending "" turns a Null field into an empty string. This tran2 row is matched on
            ' the zero-based row index, not on index + 1.
            KP_Query("UPDATE tran2 SET  Para1 = ?,Para2 = ?,Para3 = ?,Para4 = ?,Para5 = ? , BCN = ?    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 2, rs.Fields("Para1").Value & "", rs.Fields("Para2").Value & "", rs.Fields("Para3").Value & "", rs.Fields("Para4").Value & "", rs.Fields("Para5").Value & "", rs.Fields("BCN").Value & "")

            ' Runs after tran2 has been updated and before the bin and price rows are written.
            CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)
            cvset()
            ' The two branches differ only in the second bin code. With txtMatCent2 hidden, both
            ' bin columns take the default bin of the row's MatCentCode. With it visible, the
            ' second column takes the default bin looked up for vchData.Party.
            If txtMatCent2.Visible = False Then
                ' Each quantity column is the entered quantity plus its free quantity; for
                ' example, MainQty 2 and FreeMU 1 store 3. NetAmt fills three consecutive columns,
                ' and the last two columns are 0. The VALUES list is positional, so its order must
                ' match the VchBinItem column order.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

            ' Writes the entered BCN into the row tracked by tmpR1, which is also the row the
            ' price steps below write to.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_BCN).Value = BCNParameter

            ' ParameterPriceLst picks the base price: 0 uses SalePrice1, 1 uses SalePrice2, and 2
            ' or 3 use SalePrice3. The date-wise override takes v2 for 0 and 1, v3 for 2 and v4
            ' for 3. Any other value writes no parameter row and changes no price, but the
            ' quantity reset and recalculation still run.
            If vchData.ParameterPriceLst = 0 Then

                ' The positional VALUES list puts the chosen price in the main, alternate and sub
                ' price slots, while still storing SalePrice1, SalePrice2 and SalePrice3 in their
                ' own columns. The nine ? markers are filled in order: Narration and Para1 to
                ' Para5 take the first six, BCN and Lotno take the pair around the literal 0, and
                ' BatchNo takes the last. Voucher, expiry and manufacturing dates are written as
                ' #dd-MMM-yyyy# literals.
                KP_Query("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," & rs.Fields("BinCode").Value & "," & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(rs.Fields("SalePrice1").Value) & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice1").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", ? , ?, ?, ?, ?, ?, " & CDbl(rs.Fields("SalePrice1").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * 1) & " , ?, 0, ?, " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * 1) & ", 0, " & CDbl(rs.Fields("SalePrice1").Value * 1) & " , " & CDbl(rs.Fields("SalePrice1").Value) & " , " & CDbl(rs.Fields("SalePrice1").Value * 1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , ?,0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 2, rs.Fields("Narration").Value & "", rs.Fields("Para1").Value & "", rs.Fields("Para2").Value & "", rs.Fields("Para3").Value & "", rs.Fields("Para4").Value & "", rs.Fields("Para5").Value & "", rs.Fields("BCN").Value & "", rs.Fields("Lotno").Value & "", rs.Fields("BatchNo").Value & "")

                ' Only this branch sets RatePerUnit and ListPriceAllUnit. The other branches set
                ' ListPriceMU and NetPriceAllUnit instead.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' Copies the formatted cell text back into GridInfo, so the stored value carries
                ' the same decimal places as the displayed one.
                vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value


                ' Picks the most recent price record for this BCN that is not later than the
                ' voucher date. With records on day 1 and day 10 and a voucher dated day 5, the
                ' day 1 record is chosen. Top 1 means the loop runs at most once.
                rsOld = KP_Query("select top 1 * from DateWisePriceStracture where UBCBatch = ? and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0, rs.Fields("BCN").Value & "")

                Do While Not rsOld.EOF
                    ' GridInfo is first set from the raw v2 value and then, once the cells are
                    ' formatted, set again from the cell text. The final stored value therefore
                    ' matches what the grid shows.
                    vchData.GridInfo(tmpR1).ListPriceMU = rsOld.Fields("v2").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = rsOld.Fields("v2").Value
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                    ' Overwrites all six price columns of the temp parameter row with the
                    ' override. It matches the row by GridRowIndex + 1, the same key used by the
                    ' delete at the start.
                    C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails SET MainPrice= " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & "  where FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)
                    rsOld.MoveNext()
                Loop
            ElseIf vchData.ParameterPriceLst = 1 Then

                ' Same insert as the ParameterPriceLst 0 case, but SalePrice2 fills the main,
                ' alternate, sub and rate price slots.
                KP_Query("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," & rs.Fields("BinCode").Value & "," & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(rs.Fields("SalePrice2").Value) & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice2").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", ? , ?, ?, ?, ?, ?, " & CDbl(rs.Fields("SalePrice2").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * 1) & " , ?, 0, ?, " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * 1) & ", 0, " & CDbl(rs.Fields("SalePrice2").Value * 1) & " , " & CDbl(rs.Fields("SalePrice2").Value) & " , " & CDbl(rs.Fields("SalePrice2").Value * 1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , ?,0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 2, rs.Fields("Narration").Value & "", rs.Fields("Para1").Value & "", rs.Fields("Para2").Value & "", rs.Fields("Para3").Value & "", rs.Fields("Para4").Value & "", rs.Fields("Para5").Value & "", rs.Fields("BCN").Value & "", rs.Fields("Lotno").Value & "", rs.Fields("BatchNo").Value & "")
                ' This branch and the later ones set ListPriceMU and NetPriceAllUnit to the chosen
                ' sale price. GridInfo then copies both formatted values back.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                ' Same dated lookup as in the first branch; a match replaces the SalePrice2 value
                ' with v2.
                rsOld = KP_Query("select top 1 * from DateWisePriceStracture where UBCBatch = ? and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0, rs.Fields("BCN").Value & "")

                Do While Not rsOld.EOF


                    vchData.GridInfo(tmpR1).ListPriceMU = rsOld.Fields("v2").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = rsOld.Fields("v2").Value
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                    ' Brings the temp parameter row into line with the override value, as in the
                    ' first branch.
                    C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails SET MainPrice= " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & KPCurrencyFormat(rsOld.Fields("v2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & "  where FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)
                    rsOld.MoveNext()
                Loop

            ElseIf vchData.ParameterPriceLst = 2 Then

                ' Same insert, with SalePrice3 as the chosen price; the override below reads v3.
                KP_Query("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," & rs.Fields("BinCode").Value & "," & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", ? , ?, ?, ?, ?, ?, " & CDbl(rs.Fields("SalePrice3").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * 1) & " , ?, 0, ?, " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * 1) & ", 0, " & CDbl(rs.Fields("SalePrice3").Value * 1) & " , " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(rs.Fields("SalePrice3").Value * 1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , ?,0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 2, rs.Fields("Narration").Value & "", rs.Fields("Para1").Value & "", rs.Fields("Para2").Value & "", rs.Fields("Para3").Value & "", rs.Fields("Para4").Value & "", rs.Fields("Para5").Value & "", rs.Fields("BCN").Value & "", rs.Fields("Lotno").Value & "", rs.Fields("BatchNo").Value & "")
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                rsOld = KP_Query("select top 1 * from DateWisePriceStracture where UBCBatch = ? and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0, rs.Fields("BCN").Value & "")


                Do While Not rsOld.EOF
                    vchData.GridInfo(tmpR1).ListPriceMU = rsOld.Fields("v3").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = rsOld.Fields("v3").Value
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                    C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails SET MainPrice= " & KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & KPCurrencyFormat(rsOld.Fields("v3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & "  where FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)
                    rsOld.MoveNext()
                Loop
            ElseIf vchData.ParameterPriceLst = 3 Then
                ' Same as the ParameterPriceLst 2 insert, except that one price slot after the v1
                ' column is filled from the stock record's v3 field instead of SalePrice3.
                KP_Query("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," & rs.Fields("BinCode").Value & "," & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", ? , ?, ?, ?, ?, ?, " & CDbl(rs.Fields("SalePrice3").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * 1) & " , ?, 0, ?, " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * 1) & ", 0, " & CDbl(rs.Fields("v3").Value * 1) & " , " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(rs.Fields("SalePrice3").Value * 1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , ?,0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 2, rs.Fields("Narration").Value & "", rs.Fields("Para1").Value & "", rs.Fields("Para2").Value & "", rs.Fields("Para3").Value & "", rs.Fields("Para4").Value & "", rs.Fields("Para5").Value & "", rs.Fields("BCN").Value & "", rs.Fields("Lotno").Value & "", rs.Fields("BatchNo").Value & "")
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                ' For ParameterPriceLst 3, a dated match overrides with v4, not v2 or v3.
                rsOld = KP_Query("select top 1 * from DateWisePriceStracture where UBCBatch = ? and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0, rs.Fields("BCN").Value & "")

                Do While Not rsOld.EOF

                    vchData.GridInfo(tmpR1).ListPriceMU = rsOld.Fields("v4").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = rsOld.Fields("v4").Value
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value
                    C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails SET MainPrice= " & KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & KPCurrencyFormat(rsOld.Fields("v4").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal) & "  where FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)
                    rsOld.MoveNext()
                Loop
            End If

            ' Resets both quantity cells to 1 after pricing, so each BCN entry counts as one unit.
            ' GridCellEditCalculate with GrdTag_SubQty then recomputes the dependent amounts from
            ' that quantity and the new price.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CDbl(1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(CDbl(1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            rs.MoveNext()
        Loop
        ' Closes the lookup recordset once the at most one matching record has been handled.
        rs.Close()

    End Sub
End Class
