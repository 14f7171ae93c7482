' Recalculates one voucher line's amounts in the tran2 working table, finding the line by SrNo
' (the grid row index) and FormID. Each step is a separate SQL UPDATE built as text and run
' through C_EQ.RunTmpSqlQueryExecute. Shared settings in STypes (TaxType, TaxInclu, CalMRP,
' TypeTrans, Region) pick the tax formula. The grid row's unit cells pick which quantity column
' (MainQty, AltQty or SubQty) is used. The order of the updates matters: later statements read
' columns that earlier ones have just written, ending with currency scaling and copies of the
' quantity totals.
Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' GridRowIndex is both the grid row read for unit and price cells and the SrNo written into
    ''' every WHERE clause, so grid rows and tran2 rows must be numbered alike. It is passed ByRef
    ''' but is never assigned here. Each query's result goes into rss_vchData, which the next call
    ''' overwrites without checking it.
    ''' </summary>
    Private Sub GridItemCalculation(ByRef GridRowIndex As Integer)
        ' GET TYPE OF TRANSACTION SALE / PURCHASE ?

        If (STypes.TaxType = 0) Then
            ' This changes only the grid cell; tran2.TaxAmt gets the same treatment from NetAmt
            ' near the end of the method.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
        End If

        ' In the inclusive branch the stored price already contains tax, so the base is taken back
        ' out. Example: MainQty 2, NetPriceAllUnit 118, IGSTPer 18 gives gross 236 and
        ' AmtBeforeTax 236/118*100 = 200, with IGSTAmt 200*18/100 = 36. NetAmt uses the per-unit
        ' price column (NetPriceMU, NetPriceAU or NetPriceSU), not NetPriceAllUnit.
        If (STypes.TaxType = 2) And (STypes.TaxInclu = True And STypes.CalMRP = False) And STypes.TypeTrans = 1 Then   'Inter tax Include  ( Sale Purchase Inclusive )
            If STypes.Region = 1 Then
                ' The unit is chosen by matching the row's PerUnitSelection cell against its
                ' MainUnit, AltUnit and SubUnit cells, in that order. The first match wins.
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then   'Main Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100    , NetAmt = (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then   'Alt Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100     , NetAmt = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then   'Sub Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100     , NetAmt = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' This must run after the previous update, because it copies the IGSTAmt, CGSTAmt
                ' and SGSTAmt values that were just written into the GST*_AMT columns.
                tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf STypes.Region = 0 Then
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then   'Main Unit
                    ' For Region 0 the divisor is the combined CGST and SGST rate. Example:
                    ' CGSTPer 9 and SGSTPer 9 with gross 236 gives AmtBeforeTax 236/118*100 = 200,
                    ' CGSTAmt 18 and SGSTAmt 18. IGST and cess are zeroed.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt =  (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100 , NetAmt = (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then   'Alt Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt =  (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100 , NetAmt = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then   'Sub Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt =  (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100 , NetAmt = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If


        ElseIf (STypes.TaxType = 2) And (STypes.TaxInclu = False) And (STypes.TypeTrans = 0) Then   'Inter tax not Include  ( Sale Purchase not Inclusive )
            ' For TypeTrans 0, the base is quantity times NetPriceAllUnit for every unit. Region
            ' is not consulted in this branch.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then   'Main Unit
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax =  (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then   'Alt Unit
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then   'Sub Unit
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            End If
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' The IGST branch is applied unconditionally here. The cess is a percentage of the
            ' IGST amount, not of the base. Example: base 200, IGSTPer 18 and CessIGSTPer 10 give
            ' IGSTAmt 36, CessIGSTAmt 3.6 and TaxAmt 39.6. NetAmt is not set in this branch.
            tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100) , GSTIGST_AMT = AmtBeforeTax * IGSTPer/100 , GSTCGST_AMT = 0 , GSTSGST_AMT = 0     where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ElseIf (STypes.TaxType = 2) And (STypes.TaxInclu = False) And (STypes.TypeTrans = 1) Then      'Inter tax not Include  ( Sale Purchase not Inclusive )
            ' For TypeTrans 1, the base uses the per-unit price columns (NetPriceMU, NetPriceAU,
            ' NetPriceSU) instead of NetPriceAllUnit.
            If STypes.Region = 1 Then
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then   'Main Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax =  (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then   'Alt Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then   'Sub Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' This reads the AmtBeforeTax value written by the previous statement, so the two
                ' updates cannot be merged or reordered.
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' NetAmt depends on the TaxAmt just computed. Example: 200 + 39.6 = 239.6.
                tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf STypes.Region = 0 Then
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then   'Main Unit
                    ' The Region 0 base uses the same per-unit price columns as Region 1. Only the
                    ' tax split that follows differs.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax =  (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then   'Alt Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then   'Sub Unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' CGST and SGST are each rounded to
                ' GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace before being added. That
                ' keeps TaxAmt equal to CGSTAmt + SGSTAmt. Example at 2 places: base 100.05 at 9%
                ' gives 9.0045, which rounds to 9.00 for each half, so TaxAmt is 18.00.
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = round(AmtBeforeTax * CGSTPer/100," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") , SGSTAmt = round(AmtBeforeTax * SGSTPer/100," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,  CessIGSTAmt = 0 , TaxAmt = round((AmtBeforeTax * CGSTPer/100)," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") + round((AmtBeforeTax * SGSTPer/100)," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' This runs after the rounding step, so NetAmt and the GST*_AMT copies carry the
                ' rounded tax values.
                tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

        Else
            ' All other setting combinations only clear TaxAmt and CessIGSTAmt. AmtBeforeTax, the
            ' GST amounts and NetAmt keep their stored values unless the later steps change them.
            tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If   ' GET TYPE OF TRANSACTION SALE / PURCHASE ?

        ' When TaxType is not 2 and the grid's NetPriceAllUnit is non-zero, NetAmt is overwritten
        ' with quantity times that grid price. The price is inserted into the SQL as a literal
        ' number rather than read from the table.
        If Not STypes.TaxType = 2 And Not CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
            If (GrdTag_Qty = GrdTag_Qty) Then
                ' Here the unit is matched from the GrdTag_Unit cell, not from PerUnitSelection as
                ' in the tax branches above.
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = MainQty * " & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) & "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AltQty * " & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) & "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = SubQty * " & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) & "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            End If
        Else

        End If
        If STypes.TaxType = 0 Then
            ' This must follow the NetAmt recalculation above so that, for TaxType 0, TaxAmt picks
            ' up the updated NetAmt.
            tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If


        ' Every amount column is multiplied by tmpCurrencyConRate into its _MultiCurr twin, so
        ' this runs after all amounts are final. Example: a rate of 0.5 turns a NetAmt of 239.6
        ' into 119.8. ACessIGSTAmt is not computed in this method and is scaled from whatever
        ' value is already stored.
        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' These totals add each unit's free quantity (FreeMU, FreeAU, FreeSU) to its billed
        ' quantity. Example: MainQty 10 with FreeMU 2 gives 12.
        tmpQry_vchdata = "UPDATE tran2 SET MainQtyPlusFreeQty = MainQty + FreeMU ,AltQtyPlusFreeQty = AltQty + FreeAU ,SubQtyPlusFreeQty = SubQty + FreeSU   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        'Bill Qty 
        tmpQry_vchdata = "UPDATE tran2 SET BillMainQty =  MainQty  ,BillAltQty = AltQty  ,BillSubQty = SubQty ,BillFreeMU = FreeMU  ,BillFreeAU = FreeAU  ,BillFreeSU = FreeSU     where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        ' This runs the copy of the current quantities and free quantities into the Bill* columns.
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' This reads the Bill* columns filled by the previous statement, so it has to run after
        ' that copy.
        tmpQry_vchdata = "UPDATE tran2 SET BillMainPlusFreeMU = BillMainQty + BillFreeMU ,BillAltPlusFreeAU = BillAltQty + BillFreeAU ,BillSubPlusFreeSU = BillSubQty + BillFreeSU   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        'Bill Qty 
    End Sub

End Class
