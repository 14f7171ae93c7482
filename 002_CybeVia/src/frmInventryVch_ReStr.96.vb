' Recomputes the stored amounts of one voucher line after its grid row changes.
' GridItemCalculation reads the unit choice and price from row GridRowIndex of KpGridW1. It then
' sends a chain of UPDATE statements through C_EQ to the tran2 row whose SrNo equals that index
' and whose FormID matches the form. The STypes settings (TaxType, TaxInclu, TypeTrans, Region)
' pick between tax-inclusive formulas, tax-exclusive formulas, an IGST-only or CGST/SGST split,
' and a path for TaxType 0. Many statements read columns that an earlier statement wrote, so the
' order of the updates is what keeps the totals consistent.
Imports System.Data.OleDb
Imports GALRAZO
Imports System.Data.SqlClient

Partial Public Class frmInventryVch_ReStr
    Inherits Form


    ''' <summary>
    ''' Every query is filtered by SrNo = GridRowIndex, so the grid row index must equal the SrNo of
    ''' the matching tran2 row. GridRowIndex is passed ByRef but is only read here.
    ''' </summary>
    Private Sub GridItemCalculation(ByRef GridRowIndex As Integer)

        ' For TaxType 0 the grid's TaxAmt cell takes the grid NetAmt, and all the tran2 tax
        ' formulas are skipped. Further down, the tran2 TaxAmt is set from NetAmt in the same way.
        If STypes.TaxType = 0 Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            GoTo LAST1:
        End If

        ' This is the tax-inclusive case: the entered price already contains GST, so the base
        ' amount is extracted by dividing the gross amount by (rate + 100) and multiplying by 100.
        ' If the selected unit matches none of main, alt or sub, no amount is updated, but the
        ' mirror copy below still runs.
        If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then

            If STypes.Region = 1 Then  'Interstate

                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then 'Qty Is Main unit

                    ' Worked example: MainQty 2 at NetPriceAllUnit 59 with IGSTPer 18 gives a
                    ' gross of 118, an AmtBeforeTax of 118/118*100 = 100 and an IGSTAmt of 18.
                    ' TaxAmt receives the same pre-tax expression as AmtBeforeTax, and NetAmt uses
                    ' the main-unit price NetPriceMU.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100    , NetAmt = (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100     , NetAmt = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100     , NetAmt = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

                ' Copies the amounts just written into the GSTIGST_AMT, GSTCGST_AMT and
                ' GSTSGST_AMT columns. It must run after the unit branch so that the fresh values
                ' are copied.
                tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf STypes.Region = 0 Then
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then 'Qty Is Main unit

                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt =  (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100 , NetAmt = (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt =  (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100 , NetAmt = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt =  (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100 , NetAmt = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then 'Exclusive
            ' When TypeTrans is 0, the base is the selected unit's quantity times NetPriceAllUnit,
            ' whichever unit is chosen. With TypeTrans 1, further down, each unit uses its own
            ' price column.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then 'Qty Is Main unit
                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax =  (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then

                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then

                tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            End If

            ' IGST is charged on the base, and cess is charged on the IGST amount, not on the
            ' base. Example: a base of 100 at 18% gives 18, and a cess of 10% gives 1.8, so TaxAmt
            ' is 19.8. NetAmt is not updated in this branch, and the mirror columns are set
            ' directly instead of being copied.
            tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100) , GSTIGST_AMT = AmtBeforeTax * IGSTPer/100 , GSTCGST_AMT = 0 , GSTSGST_AMT = 0     where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then 'Exclusive

            If STypes.Region = 1 Then 'Interstate
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then 'Qty Is Main unit
                    ' The main, alt and sub units each multiply by their own price column
                    ' (NetPriceMU, NetPriceAU, NetPriceSU) to form AmtBeforeTax, which the tax
                    ' statement below then reads.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax =  (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then

                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then

                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                End If

                ' This uses the same IGST-plus-cess-on-IGST formula as the TypeTrans 0 branch, but
                ' leaves NetAmt and the mirror columns to the next statement.
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' This must follow the tax update because it reads the TaxAmt stored there.
                ' Example: 100 + 19.8 gives a NetAmt of 119.8.
                tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ElseIf STypes.Region = 0 Then
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then 'Qty Is Main unit
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax =  (MainQty * NetPriceMU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then

                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (AltQty * NetPriceAU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then

                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax  = (SubQty * NetPriceSU)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                End If

                ' CGST and SGST are each rounded to CurrencyDecimalPlace, and TaxAmt is the sum of
                ' the two rounded values, so it always equals CGSTAmt + SGSTAmt. Example with 2
                ' places: a base of 33.33 at 9% gives 2.9997, which rounds to 3.00 for each half,
                ' so TaxAmt is 6.00.
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = round(AmtBeforeTax * CGSTPer/100," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") , SGSTAmt = round(AmtBeforeTax * SGSTPer/100," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,  CessIGSTAmt = 0 , TaxAmt = round((AmtBeforeTax * CGSTPer/100)," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") + round((AmtBeforeTax * SGSTPer/100)," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Runs after the rounding step so that NetAmt (39.33 in the example above) is
                ' built from the rounded tax.
                tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            End If
        Else
            ' Any other combination of settings clears TaxAmt and CessIGSTAmt but leaves
            ' AmtBeforeTax and NetAmt as they are.
            tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


        End If

LAST1:

        ' For any TaxType other than 2 with a nonzero grid price, NetAmt is rebuilt as the
        ' quantity times the grid's NetPriceAllUnit. The grid price is written into the SQL text
        ' as a number. For TaxType 2, NetAmt keeps the value set by the branches above.
        If Not STypes.TaxType = 2 And Not KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = 0 Then

            If GrdTag_Qty = GrdTag_Qty Then

                ' This block picks the unit from the GrdTag_Unit cell, while the tax branches
                ' above use GrdTag_PerUnitSelection. If the unit matches none of main, alt or sub,
                ' NetAmt is left unchanged.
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
            '(Issue on 20210521: on Debit Note KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = 0 due to this grid Taxate was not calculating.)
            'Don't add code here for Taxable Amount calculation.. It should be calculate in all condition..
        End If

        ' Runs after the NetAmt rebuild, so for TaxType 0 the stored TaxAmt equals the final
        ' NetAmt.
        If STypes.TaxType = 0 Then
            tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
        ' Each multi-currency column is the matching base column times tmpCurrencyConRate, so this
        ' statement must stay after every amount is final. Example: a rate of 0.5 turns a NetAmt
        ' of 119.8 into 59.9. ACessIGSTAmt is not written in this method, so its stored value is
        ' converted as it is.
        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' Adds the free quantity to the billed quantity for each unit. Example: MainQty 10 with
        ' FreeMU 2 gives 12.
        tmpQry_vchdata = "UPDATE tran2 SET MainQtyPlusFreeQty = MainQty + FreeMU ,AltQtyPlusFreeQty = AltQty + FreeAU ,SubQtyPlusFreeQty = SubQty + FreeSU   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' Copies the quantities into the Bill columns, which the next statement reads.
        tmpQry_vchdata = "UPDATE tran2 SET BillMainQty =  MainQty  ,BillAltQty = AltQty  ,BillSubQty = SubQty ,BillFreeMU = FreeMU  ,BillFreeAU = FreeAU  ,BillFreeSU = FreeSU     where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' Depends on the copy just above, because it sums the Bill columns rather than the base
        ' quantities.
        tmpQry_vchdata = "UPDATE tran2 SET BillMainPlusFreeMU = BillMainQty + BillFreeMU ,BillAltPlusFreeAU = BillAltQty + BillFreeAU ,BillSubPlusFreeSU = BillSubQty + BillFreeSU   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

    End Sub

End Class
