' Computes a cost value for each item line of the current voucher in tran2, selected by FormID,
' and spreads it into that line's detail tables. The purchase expenses and the bill-sundry total
' marked AffectGoodsInSale = -1 are shared out across lines by each line's share of total net
' amount. Each line's figure is then adjusted for discount and markup slots whose structure rows
' have AffectCostGoods = 0, and for the notional amount. The result is stored on the tran2 row and
' distributed by quantity to VchItemRef and to the parameter, batch, serial-number and MRP detail
' tables when those features are on. VchBinItem gets its own value-based split of the sundry
' total. Detail rows are matched to a tran2 line by SrNo + 1, so both sides must keep that offset.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports BarcodeLib

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Cost flows through dblCostValue. It starts as the expense total fed into the SQL, is
    ''' overwritten per line by itemCosting, and every later update for that line reads the adjusted
    ''' figure.
    ''' </summary>
    Private Sub CalculateBinNetValue()
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim rs3 As ADODB.Recordset
        Dim rs4 As ADODB.Recordset
        Dim strCalculation As String

        ' TotItmCost, TotalQty and MatchQty are scratch totals, reset inside the loop before each
        ' section that uses them.
        Dim dblCostValue As Double
        Dim TotItmCost As Double
        Dim TotalQty As Double
        Dim MatchQty As Double
        ' rs4 is created up front so its State can be tested before the first aggregate query
        ' replaces it.
        rs4 = New ADODB.Recordset
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs1 = New ADODB.Recordset
        rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs3 = New ADODB.Recordset
        rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs2 = New ADODB.Recordset
        rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        dblCostValue = 0
        ' Sum of the five additional purchase expenses, e.g. 10 and 20 with the rest zero give 30.
        ' This total is written into the SQL below, where it offsets the sundry total before that
        ' total is shared out.
        dblCostValue = dblCostValue + vchData.udtPurAddExpense.ExpenseValue1 + vchData.udtPurAddExpense.ExpenseValue2 + vchData.udtPurAddExpense.ExpenseValue3 + vchData.udtPurAddExpense.ExpenseValue4 + vchData.udtPurAddExpense.ExpenseValue5

        'TaxInclude
        If STypes.TaxType = 2 Then
            ' In the tax-inclusive case (TaxType 2) costing starts from AmtBeforeTax. AfterDisc is
            ' the negated sum of bsuninfo amounts flagged AffectGoodsInSale = -1, or 0 when no
            ' such row exists. n2 is the form's total netamt, replaced by 1 when it sums to zero.
            ' Each line takes AmtBeforeTax minus its netamt/n2 share of (AfterDisc - expenses),
            ' rounded to the currency decimal places, with rows returned in SrNo order.
            rs = C_EQ.RunTmpSqlQueryExecute("select  Round(AmtBeforeTax -  ( (AfterDisc - " & dblCostValue & ")  * netamt )/n2," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") as itemCosting,* from ( SELECT iif((select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1) is not null,(select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1),0) as AfterDisc ,NetPriceAllUnit,(TaxAmt) as NetPriceAllUnit_TaxInclude,SrNo,AmtBeforeTax,netamt ,ItemDisStrature,ItemMarkStrature, DisAmt1,DisAmt2,DisAmt3,DisAmt4,DisAmt5 ,Markamt1,Markamt2,Markamt3,Markamt4,Markamt5,NotionalAmt, (SELECT iif(sum(netamt)<>0,sum(netamt),1) from tran2 as t2  where  FormID = '" & FormID & "') as n2  FROM  tran2 where  FormID = '" & FormID & "'   order by SrNo)", 1)
        Else
            ' Other tax types start from netamt itself. Example: netamt 200, n2 1000, AfterDisc 50
            ' and expenses 30 give 200 - 200 * (50 - 30) / 1000 = 196.
            rs = C_EQ.RunTmpSqlQueryExecute("select  Round(netamt - (netamt * (AfterDisc - " & dblCostValue & "))/n2," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") as itemCosting,* from ( SELECT iif((select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1) is not null,(select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1),0) as AfterDisc ,NetPriceAllUnit,(TaxAmt) as NetPriceAllUnit_TaxInclude,SrNo,NetAmt, ItemDisStrature,ItemMarkStrature , DisAmt1,DisAmt2,DisAmt3,DisAmt4,DisAmt5 ,Markamt1,Markamt2,Markamt3,Markamt4,Markamt5,NotionalAmt , (SELECT iif(sum(netamt)<>0,sum(netamt),1) from tran2 as t2  where  FormID = '" & FormID & "') as n2  FROM  tran2 where  FormID = '" & FormID & "'   order by SrNo)", 1)
        End If
        rs3 = C_EQ.RunTmpSqlQueryExecute("SELECT sum(NetAmt) as TotalNetValue FROM  tran2   ", 1)

        Do While Not rs.EOF
            ' When itemCosting is null the previous dblCostValue is kept: the expense total on the
            ' first line, or the prior line's cost after that.
            If Not IsDBNull(rs.Fields("itemCosting").Value) Then
                dblCostValue = rs.Fields("itemCosting").Value
            End If

            ' Discount slots whose structure rows have AffectCostGoods = 0 are added back, so
            ' those discounts do not lower the cost. Srno 1 to 5 select DisAmt1 to DisAmt5, and
            ' any other Srno is ignored.
            If VchSer.ItmDiscount = True Then

                ' DisStructure is read through RunSqlQueryExecute, while the per-form tables go
                ' through RunTmpSqlQueryExecute. The line's ItemDisStrature code is used as
                ' MasterCode.
                rs2 = C_EQ.RunSqlQueryExecute("select  Srno  FROM  DisStructure where  MasterCode = " & rs.Fields("ItemDisStrature").Value & " and AffectCostGoods = 0  order by SrNo", 1, 0, "")
                Do While Not rs2.EOF
                    If rs2.Fields("Srno").Value = 1 Then
                        dblCostValue = dblCostValue + CDbl(rs.Fields("DisAmt1").Value)
                    End If
                    If rs2.Fields("Srno").Value = 2 Then
                        dblCostValue = dblCostValue + CDbl(rs.Fields("DisAmt2").Value)
                    End If
                    If rs2.Fields("Srno").Value = 3 Then
                        dblCostValue = dblCostValue + CDbl(rs.Fields("DisAmt3").Value)
                    End If
                    If rs2.Fields("Srno").Value = 4 Then
                        dblCostValue = dblCostValue + CDbl(rs.Fields("DisAmt4").Value)
                    End If
                    If rs2.Fields("Srno").Value = 5 Then
                        dblCostValue = dblCostValue + CDbl(rs.Fields("DisAmt5").Value)
                    End If
                    rs2.MoveNext()
                Loop
            End If
            ' Markup slots with AffectCostGoods = 0 are subtracted instead, mirroring the discount
            ' loop with Markamt1 to Markamt5. For example, cost 196 with a 10 discount added back
            ' and a 6 markup removed becomes 200.
            If VchSer.ItmMarkup = True Then
                rs2 = C_EQ.RunSqlQueryExecute("select  Srno  FROM  DisStructure where  MasterCode = " & rs.Fields("ItemMarkStrature").Value & "  and AffectCostGoods = 0 order by SrNo", 1, 0, "")
                Do While Not rs2.EOF
                    If rs2.Fields("Srno").Value = 1 Then
                        dblCostValue = dblCostValue - CDbl(rs.Fields("Markamt1").Value)
                    End If
                    If rs2.Fields("Srno").Value = 2 Then
                        dblCostValue = dblCostValue - CDbl(rs.Fields("Markamt2").Value)
                    End If
                    If rs2.Fields("Srno").Value = 3 Then
                        dblCostValue = dblCostValue - CDbl(rs.Fields("Markamt3").Value)
                    End If
                    If rs2.Fields("Srno").Value = 4 Then
                        dblCostValue = dblCostValue - CDbl(rs.Fields("Markamt4").Value)
                    End If
                    If rs2.Fields("Srno").Value = 5 Then
                        dblCostValue = dblCostValue - CDbl(rs.Fields("Markamt5").Value)
                    End If
                    rs2.MoveNext()
                Loop
            End If
            ' The notional amount is added only when the voucher series turns on its effect on
            ' cost and the column is not null.
            If VchSer.udtConfigNotationalDetails.EffectOfCostInVch = True Then
                If Not IsDBNull(rs.Fields("NotionalAmt").Value) Then
                    dblCostValue = dblCostValue + CDbl(rs.Fields("NotionalAmt").Value)
                End If
            End If
            ' Stores the final line cost on the tran2 row matched by SrNo and FormID. The value
            ' passes through KP_DoubleValue before it goes into the SQL text.
            strCalculation = "update tran2 set ItemCostPriceBSundryAdjustment  = " & NewGlobalConstant.KP_DoubleValue(CStr(dblCostValue), 0) & "   where SrNo = " & rs.Fields("SrNo").Value & " and  FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)

            ' Bin rows for this line are found by GridSrNo = SrNo + 1. v4 becomes v1 scaled by the
            ' unit net price, or v1 alone when that price is null. v5 holds the whole-voucher
            ' AfterDisc on each of the line's bin rows.
            If Not IsDBNull(rs.Fields("NetPriceAllUnit").Value) Then
                strCalculation = "update VchBinItem set v4 = v1 * " & rs.Fields("NetPriceAllUnit").Value & " , v5 = " & rs.Fields("AfterDisc").Value & "   where GridSrNo = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

            Else
                strCalculation = "update VchBinItem set v4 = v1   , v5 = " & rs.Fields("AfterDisc").Value & "   where GridSrNo = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"
            End If
            C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
            ' Lets the form process pending window messages between the many statements run for
            ' each line.
            System.Windows.Forms.Application.DoEvents()
            TotItmCost = 0

            ' Sums v4 over this line's bins; that total is the base for splitting v5 below.
            strCalculation = "select sum(v4) from VchBinItem  " & _
                             " where  FormID = '" & FormID & "' and " & _
                             " GridSrNo = " & rs.Fields("SrNo").Value + 1

            ' rs4 is reused for every aggregate query, so if it is still open (State 1) it is
            ' closed before being replaced.
            If rs4.State = 1 Then rs4.Close()
            rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
            If Not IsDBNull(rs4.Fields(0).Value) Then
                TotItmCost = rs4.Fields(0).Value
                If TotItmCost > 0 Then
                    ' Each bin gets v4 less its v4 share of v5. Example: bins with v4 of 60 and 40
                    ' and v5 of 10 get v6 of 54 and 36. This step is skipped when the total is
                    ' null or not positive.
                    strCalculation = "update VchBinItem set v6  = v4-(v4/ " & TotItmCost & " * v5)  where GridSrNo = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                    C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                End If
            End If
            System.Windows.Forms.Application.DoEvents()

            TotalQty = 0
            MatchQty = 0

            ' For parameter details, v1 becomes MainQty times the unit net price (or times 1) and
            ' v2 becomes AfterDisc, on rows whose ItemSrno is SrNo + 1.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then

                If Not IsDBNull(rs.Fields("NetPriceAllUnit").Value) Then
                    strCalculation = "update VchItemParameterDetails set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                Else
                    strCalculation = "update VchItemParameterDetails set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)

                TotItmCost = 0
                System.Windows.Forms.Application.DoEvents()
                ' TotalQty is the sum of v3 and MatchQty the sum of MainQty, both limited to this
                ' line's parameter rows.
                strCalculation = "select sum(v3), sum(MainQty) from VchItemParameterDetails where  FormID = '" & FormID & "'  and ItemSrno = " & rs.Fields("SrNo").Value + 1


                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotalQty = rs4.Fields(0).Value
                End If


                If Not IsDBNull(rs4.Fields(1).Value) Then
                    MatchQty = rs4.Fields(1).Value
                End If

                ' These sums cover every parameter row of the form, not just this line. sMainQty
                ' feeds the fallback rate below.
                strCalculation = "select sum(v1),sum(MainQty) as sMainQty from VchItemParameterDetails where  FormID = '" & FormID & "'"

                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotItmCost = rs4.Fields(0).Value
                    ' v5 is written only when the form-wide v1 sum is not null and the line's
                    ' NetAmt is non-zero.
                    If rs.Fields("NetAmt").Value <> 0 Then

                        If TotalQty > 0 Then
                            ' When v3 totals above zero, the cost per v3 unit is scaled by MainQty
                            ' * v4. Example: cost 120 and TotalQty 4 give a rate of 30, so a row
                            ' with MainQty 2 and v4 1 gets v5 = 60.
                            strCalculation = "update VchItemParameterDetails set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / TotalQty)), 0) & " * (MainQty * v4)  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"


                        Else
                            ' Otherwise the cost is divided by the form-wide MainQty total from
                            ' the query above and scaled by each row's MainQty.
                            strCalculation = "update VchItemParameterDetails set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / rs4.Fields("sMainQty").Value)), 0) & " * (MainQty )  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                        End If
                        C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                    End If

                    System.Windows.Forms.Application.DoEvents()
                End If
            End If

            ' VchItemRef is updated whatever the settings. Here sMainQty is the MainQty total over
            ' all reference rows of the form.
            strCalculation = "select sum(MainQty) as sMainQty from VchItemRef where  FormID = '" & FormID & "'"

            If rs4.State = 1 Then rs4.Close()
            rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
            If Not IsDBNull(rs4.Fields(0).Value) Then

                ' Only this line's reference rows whose Amount is still 0 are filled, so amounts
                ' already set are kept. Example: cost 100 and a form total of 5 give 20 per unit,
                ' so a row with MainQty 2 gets 40.
                strCalculation = "update VchItemRef set Amount  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / rs4.Fields("sMainQty").Value)), 0) & " * (MainQty )  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "' and Amount = 0 "


                C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                System.Windows.Forms.Application.DoEvents()

            End If

            'BatchWiseDetails
            If GlobalConstant.ConfInventoryVij.EnableBatch = True Then

                ' Batch details repeat the parameter-detail steps on VchBatchDetails, keyed by
                ' ItemSrno = SrNo + 1, including the fallback to the form-wide sMainQty.
                If Not IsDBNull(rs.Fields("NetPriceAllUnit").Value) Then
                    strCalculation = "update VchBatchDetails set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                Else
                    strCalculation = "update VchBatchDetails set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)

                TotItmCost = 0
                System.Windows.Forms.Application.DoEvents()
                TotalQty = 0
                MatchQty = 0
                strCalculation = "select sum(v3), sum(MainQty) from VchBatchDetails where  FormID = '" & FormID & "'  and ItemSrno = " & rs.Fields("SrNo").Value + 1


                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotalQty = rs4.Fields(0).Value
                End If


                If Not IsDBNull(rs4.Fields(1).Value) Then
                    MatchQty = rs4.Fields(1).Value
                End If

                strCalculation = "select sum(v1),sum(MainQty) as sMainQty from VchBatchDetails where  FormID = '" & FormID & "'"

                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotItmCost = rs4.Fields(0).Value
                    If rs.Fields("NetAmt").Value <> 0 Then

                        If TotalQty > 0 Then
                            strCalculation = "update VchBatchDetails set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / TotalQty)), 0) & " * (MainQty * v4)  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"


                        Else
                            strCalculation = "update VchBatchDetails set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / rs4.Fields("sMainQty").Value)), 0) & " * (MainQty )  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                        End If
                        C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End If





            End If
            'SerialNoWiseDetails
            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True Then
                ' Serial-number details follow the same steps on VchItemSerialNumer, keyed by
                ' VchItemSN = SrNo + 1.
                If Not IsDBNull(rs.Fields("NetPriceAllUnit").Value) Then
                    strCalculation = "update VchItemSerialNumer set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where VchItemSN = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                Else
                    strCalculation = "update VchItemSerialNumer set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where VchItemSN = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)

                TotItmCost = 0
                System.Windows.Forms.Application.DoEvents()
                TotalQty = 0
                MatchQty = 0
                strCalculation = "select sum(v3), sum(MainQty) from VchItemSerialNumer where  FormID = '" & FormID & "'  and VchItemSN = " & rs.Fields("SrNo").Value + 1


                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotalQty = rs4.Fields(0).Value
                End If


                If Not IsDBNull(rs4.Fields(1).Value) Then
                    MatchQty = rs4.Fields(1).Value
                End If

                strCalculation = "select sum(v1),sum(MainQty) as sMainQty from VchItemSerialNumer where  FormID = '" & FormID & "'"

                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotItmCost = rs4.Fields(0).Value
                    If rs.Fields("NetAmt").Value <> 0 Then

                        If TotalQty > 0 Then
                            strCalculation = "update VchItemSerialNumer set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / TotalQty)), 0) & " * (MainQty * v4)  where VchItemSN = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"


                        Else
                            ' Unlike the parameter and batch cases, this fallback divides by
                            ' MatchQty, which is this line's own MainQty total.
                            strCalculation = "update VchItemSerialNumer set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / MatchQty)), 0) & " * (MainQty )  where VchItemSN = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                        End If
                        C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If

            'MRPWiseDetails
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                ' MRP-wise details repeat the serial-number steps on VchItemMRPWiseDetails, keyed
                ' by ItemSrno = SrNo + 1.
                If Not IsDBNull(rs.Fields("NetPriceAllUnit").Value) Then
                    strCalculation = "update VchItemMRPWiseDetails set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                Else
                    strCalculation = "update VchItemMRPWiseDetails set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)

                TotItmCost = 0
                System.Windows.Forms.Application.DoEvents()
                TotalQty = 0
                MatchQty = 0
                strCalculation = "select sum(v3), sum(MainQty) from VchItemMRPWiseDetails where  FormID = '" & FormID & "'  and ItemSrno = " & rs.Fields("SrNo").Value + 1


                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotalQty = rs4.Fields(0).Value
                End If


                If Not IsDBNull(rs4.Fields(1).Value) Then
                    MatchQty = rs4.Fields(1).Value
                End If

                strCalculation = "select sum(v1),sum(MainQty) as sMainQty from VchItemMRPWiseDetails where  FormID = '" & FormID & "'"

                If rs4.State = 1 Then rs4.Close()
                rs4 = C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                If Not IsDBNull(rs4.Fields(0).Value) Then
                    TotItmCost = rs4.Fields(0).Value
                    If rs.Fields("NetAmt").Value <> 0 Then

                        If TotalQty > 0 Then
                            strCalculation = "update VchItemMRPWiseDetails set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / TotalQty)), 0) & " * (MainQty * v4)  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"


                        Else
                            ' This fallback also divides by the line's MatchQty rather than a
                            ' form-wide total.
                            strCalculation = "update VchItemMRPWiseDetails set v5  = " & NewGlobalConstant.KP_DoubleValue(CStr((dblCostValue / MatchQty)), 0) & " * (MainQty )  where ItemSrno = " & rs.Fields("SrNo").Value + 1 & " and  FormID = '" & FormID & "'"

                        End If
                        C_EQ.RunTmpSqlQueryExecute(strCalculation, 1)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If


            ' Moves to the next tran2 line. dblCostValue carries over and is replaced by the next
            ' itemCosting whenever that value is not null.
            rs.MoveNext()
        Loop
    End Sub

End Class
