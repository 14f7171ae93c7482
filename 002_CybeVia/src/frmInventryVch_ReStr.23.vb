' Spreads a voucher's bill-sundry total and its additional purchase expenses across the voucher's
' item lines to get a cost value for each line. It then copies that value down into the bin,
' parameter, purchase-reference, batch, serial-number and MRP detail rows kept for the same
' FormID. The item lines come from tran2. The detail tables link to them through a grid serial
' that is always the tran2 SrNo plus one. The shared state it reads is FormID, vchData's expense
' values, the STypes tax mode, the VchSer discount, markup and notional switches, and the
' GlobalConstant inventory switches that decide which detail tables are touched. tran2, bsuninfo
' and the detail tables must already hold this form's rows before the routine runs.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Goes through this form's tran2 rows in SrNo order. For each row it derives a cost value in
    ''' dblNetAmt, stores it on the row, and then rewrites the computed v-columns of each enabled
    ''' detail table for that row. Most queries filter on FormID. A few aggregate sums below
    ''' deliberately span every row of the form, so one line's result can depend on the other lines.
    ''' </summary>
    Private Sub CalculateBinNetValue()
        ' Scratch recordset reused for every aggregate lookup in the loop. It is closed first
        ' whenever it is still open, before being reassigned.
        Dim rs1 As New ADODB.Recordset
        Dim rs As New ADODB.Recordset With {.CursorLocation = ADODB.CursorLocationEnum.adUseClient}
        Dim RsCal As New ADODB.Recordset With {.CursorLocation = ADODB.CursorLocationEnum.adUseClient}
        Dim rsSumCalVal As New ADODB.Recordset With {.CursorLocation = ADODB.CursorLocationEnum.adUseClient}
        Dim RsSundrycst As New ADODB.Recordset With {.CursorLocation = ADODB.CursorLocationEnum.adUseClient}
        Dim strsql As String
        Dim dblNetAmt As Double
        Dim dblTemp As Double
        dblNetAmt = 0

        ' dblNetAmt first holds the total of the five additional expenses, and only this SQL text
        ' uses it. Inside the loop the same variable is overwritten to hold each row's cost.
        dblNetAmt = dblNetAmt + vchData.udtPurAddExpense.ExpenseValue1 + vchData.udtPurAddExpense.ExpenseValue2 + vchData.udtPurAddExpense.ExpenseValue3 + vchData.udtPurAddExpense.ExpenseValue4 + vchData.udtPurAddExpense.ExpenseValue5

        ' AfterDisc is the negated sum of the bsuninfo amounts flagged AffectGoodsInSale = -1, or
        ' 0 when there are none. n2 is the form's total netamt, forced to 1 when that total is 0
        ' so the division below cannot hit zero. Each row's share of (AfterDisc - expenses) is
        ' weighted by its netamt over n2.
        If STypes.TaxType = e_TaxType.InCludeInRate Then
            ' In the tax-included mode the share is taken off AmtBeforeTax, though it is still
            ' weighted by netamt. For example, AmtBeforeTax 380, netamt 400, n2 1000, AfterDisc
            ' 150 and expenses 50 give 380 - 100*400/1000 = 340.
            rs = C_EQ.RunTmpSqlQueryExecute("select  Round(AmtBeforeTax -  ( (AfterDisc - " & dblNetAmt & ")  * netamt )/n2," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") as itemCosting,* from ( SELECT iif((select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1) is not null,(select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1),0) as AfterDisc ,NetPriceAllUnit,(TaxAmt) as NetPriceAllUnit_TaxInclude,SrNo,AmtBeforeTax,netamt ,ItemDisStrature,ItemMarkStrature, DisAmt1,DisAmt2,DisAmt3,DisAmt4,DisAmt5 ,Markamt1,Markamt2,Markamt3,Markamt4,Markamt5,NotionalAmt, (SELECT iif(sum(netamt)<>0,sum(netamt),1) from tran2 as t2  where  FormID = '" & FormID & "') as n2  FROM  tran2 where  FormID = '" & FormID & "'   order by SrNo)", 1)
        Else
            ' Otherwise the share is taken off netamt itself. With netamt 400, n2 1000, AfterDisc
            ' 150 and expenses 50, itemCosting = 400 - 400*100/1000 = 360, rounded to the
            ' configured currency decimals.
            rs = C_EQ.RunTmpSqlQueryExecute("select  Round(netamt - (netamt * (AfterDisc - " & dblNetAmt & "))/n2," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") as itemCosting,* from ( SELECT iif((select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1) is not null,(select sum(amount) *-1 from bsuninfo where  FormID = '" & FormID & "' and  AffectGoodsInSale = -1),0) as AfterDisc ,NetPriceAllUnit,(TaxAmt) as NetPriceAllUnit_TaxInclude,SrNo,NetAmt, ItemDisStrature,ItemMarkStrature , DisAmt1,DisAmt2,DisAmt3,DisAmt4,DisAmt5 ,Markamt1,Markamt2,Markamt3,Markamt4,Markamt5,NotionalAmt , (SELECT iif(sum(netamt)<>0,sum(netamt),1) from tran2 as t2  where  FormID = '" & FormID & "') as n2  FROM  tran2 where  FormID = '" & FormID & "'   order by SrNo)", 1)
        End If

        rsSumCalVal = C_EQ.RunTmpSqlQueryExecute("SELECT sum(NetAmt) as TotalNetValue FROM  tran2   ", 1)
        While rs.EOF = False
            ' When itemCosting is null, dblNetAmt keeps whatever value it already had. On the
            ' first row that is the expense total; on later rows it is the previous row's cost.
            If IsDBNull(rs.Fields("itemCosting").Value) = False Then
                dblNetAmt = rs.Fields("itemCosting").Value
            End If

            ' Each discount slot whose structure entry has AffectCostGoods = 0 is added back. The
            ' structure is read through RunSqlQueryExecute, not the temp-query call used for the
            ' voucher tables. Srno values outside 1 to 5 match no column and are ignored.
            If VchSer.ItmDiscount = True Then
                RsSundrycst = C_EQ.RunSqlQueryExecute("select  Srno  FROM  DisStructure where  MasterCode = " & rs.Fields("ItemDisStrature").Value & " and AffectCostGoods = 0  order by SrNo", 1, 0, "")
                Do While RsSundrycst.EOF = False
                    If RsSundrycst.Fields("Srno").Value = 1 Then dblNetAmt = dblNetAmt + rs.Fields("DisAmt1").Value
                    If RsSundrycst.Fields("Srno").Value = 2 Then dblNetAmt = dblNetAmt + rs.Fields("DisAmt2").Value
                    If RsSundrycst.Fields("Srno").Value = 3 Then dblNetAmt = dblNetAmt + rs.Fields("DisAmt3").Value
                    If RsSundrycst.Fields("Srno").Value = 4 Then dblNetAmt = dblNetAmt + rs.Fields("DisAmt4").Value
                    If RsSundrycst.Fields("Srno").Value = 5 Then dblNetAmt = dblNetAmt + rs.Fields("DisAmt5").Value
                    RsSundrycst.MoveNext()
                Loop
            End If

            ' Markup slots whose structure entry has AffectCostGoods = 0 are subtracted, mirroring
            ' the discount add-back above.
            If VchSer.ItmMarkup = True Then
                RsSundrycst = C_EQ.RunSqlQueryExecute("select  Srno  FROM  DisStructure where  MasterCode = " & rs.Fields("ItemMarkStrature").Value & "  and AffectCostGoods = 0 order by SrNo", 1, 0, "")
                Do While RsSundrycst.EOF = False
                    If RsSundrycst.Fields("Srno").Value = 1 Then dblNetAmt = dblNetAmt - rs.Fields("Markamt1").Value
                    If RsSundrycst.Fields("Srno").Value = 2 Then dblNetAmt = dblNetAmt - rs.Fields("Markamt2").Value
                    If RsSundrycst.Fields("Srno").Value = 3 Then dblNetAmt = dblNetAmt - rs.Fields("Markamt3").Value
                    If RsSundrycst.Fields("Srno").Value = 4 Then dblNetAmt = dblNetAmt - rs.Fields("Markamt4").Value
                    If RsSundrycst.Fields("Srno").Value = 5 Then dblNetAmt = dblNetAmt - rs.Fields("Markamt5").Value
                    RsSundrycst.MoveNext()
                Loop
            End If

            ' Notional amounts count towards cost only when the voucher series enables it, and
            ' null amounts are skipped.
            If VchSer.udtConfigNotationalDetails.EffectOfCostInVch = True Then
                If IsDBNull(rs.Fields("NotionalAmt").Value) = False Then dblNetAmt = dblNetAmt + rs.Fields("NotionalAmt").Value
            End If



            ' Stores the final cost on the tran2 row. Every detail table below addresses the same
            ' line as SrNo + 1.
            strsql = "update tran2 set ItemCostPriceBSundryAdjustment  = " & KP_DoubleValue(dblNetAmt) & "   where SrNo = " & rs.Fields("SrNo").Value & " and  FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(strsql, 1)

            ' v4 becomes the bin quantity v1 times the unit net price, or v1 unchanged when no
            ' price is set. v5 receives the voucher-wide AfterDisc so the spread below can read it
            ' row by row.
            If IsDBNull(rs.Fields("NetPriceAllUnit").Value) = False Then
                strsql = "update VchBinItem set v4 = v1 * " & rs.Fields("NetPriceAllUnit").Value & " , v5 = " & rs.Fields("AfterDisc").Value & "   where GridSrNo = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
            Else
                strsql = "update VchBinItem set v4 = v1   , v5 = " & rs.Fields("AfterDisc").Value & "   where GridSrNo = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
            End If

            C_EQ.RunTmpSqlQueryExecute(strsql, 1)

            ' Yields to the message loop between the database round trips of this long per-row
            ' loop.
            Application.DoEvents()

            dblTemp = 0
            ' The total of v4 over this item's bins is the denominator for spreading v5.
            strsql = "select sum(v4) from VchBinItem   where  FormID = '" & FormID & "' and  GridSrNo = " & (rs.Fields("SrNo").Value + 1)
            If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
            rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
            If IsDBNull(rs1.Fields(0).Value) = False Then
                dblTemp = rs1.Fields(0).Value
                ' Only a positive bin total is used, which avoids dividing by zero. With bins of
                ' v4 300 and 100 (total 400) and v5 40, v6 becomes 300 - 30 = 270 and 100 - 10 =
                ' 90.
                If dblTemp > 0 Then
                    strsql = "update VchBinItem set v6  = v4-(v4/ " & dblTemp & " * v5)  where GridSrNo = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                    C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                End If
            End If
            Application.DoEvents()
            ''''''''''''''''''''''''''''''''''''''''''''''''''''' Binwise Column value update as value of item & Update in Parameter as per mainqty of unit
            Dim dblQtyMainUnit As Double = 0
            ' Because these two are declared with initializers inside the loop, they start at zero
            ' for every tran2 row. The later sections reset them again explicitly.
            Dim dblMainQty As Double = 0
            ' The parameter rows take the same v1/v2 treatment as the bins, using MainQty in place
            ' of the bin quantity.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                If IsDBNull(rs.Fields("NetPriceAllUnit").Value) = False Then
                    strsql = "update VchItemParameterDetails set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                Else
                    strsql = "update VchItemParameterDetails set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                dblTemp = 0

                Application.DoEvents()
                ' The sum of v3 for this item becomes the weighting base dblQtyMainUnit. The
                ' item's MainQty sum is read into dblMainQty, but this section does not use it.
                strsql = "select sum(v3), sum(MainQty) from VchItemParameterDetails where  FormID = '" & FormID & "'  and ItemSrno = " & (rs.Fields("SrNo").Value + 1)
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblQtyMainUnit = rs1.Fields(0).Value
                End If
                If IsDBNull(rs1.Fields(1).Value) = False Then dblMainQty = rs1.Fields(1).Value

                ' These sums cover every item on the form, not just this row. The else branch
                ' below divides by the form-wide sMainQty, and the v1 sum only gates whether v5 is
                ' written.
                strsql = "select sum(v1),sum(MainQty) as sMainQty from VchItemParameterDetails where  FormID = '" & FormID & "'"
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblTemp = rs1.Fields(0).Value
                    ' Rows whose tran2 NetAmt is 0 leave v5 unchanged.
                    If rs.Fields("NetAmt").Value <> 0 Then
                        If dblQtyMainUnit > 0 Then
                            ' With a positive v3 base, the cost is split by MainQty * v4. For
                            ' example, cost 360, v3 sum 12, and a row with MainQty 2 and v4 3 give
                            ' 360/12 * 6 = 180.
                            strsql = "update VchItemParameterDetails set v5  = " & KP_DoubleValue(CStr(dblNetAmt / dblQtyMainUnit)) & " * (MainQty * v4)  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        Else
                            ' Without a v3 base, the cost is split by MainQty over the form-wide
                            ' MainQty total. For example, cost 360, total 10 and row MainQty 4
                            ' give 144.
                            strsql = "update VchItemParameterDetails set v5  = " & KP_DoubleValue(CStr(dblNetAmt / rs1.Fields("sMainQty").Value)) & " * (MainQty )  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        End If
                        C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                    End If
                    Application.DoEvents()
                End If
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''Purchase Rate'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            strsql = "select sum(MainQty) as sMainQty from VchItemRef where  FormID = '" & FormID & "'"
            ' The purchase-reference quantity total is also form-wide, not limited to this item.
            If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
            rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
            If IsDBNull(rs1.Fields(0).Value) = False Then
                ' Only reference rows whose Amount is still 0 are filled, so amounts already
                ' present are kept. Each filled Amount is the cost times MainQty over the
                ' form-wide total.
                strsql = "update VchItemRef set Amount  = " & KP_DoubleValue(CStr(dblNetAmt / rs1.Fields("sMainQty").Value)) & " * (MainQty )  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "' and Amount = 0 "
                C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                Application.DoEvents()
            End If
            ''''''''''''''''''''''Batchwise Column Value & Update In Parameter
            If GlobalConstant.ConfInventoryVij.EnableBatch = True Then
                ' The batch rows repeat the parameter logic exactly, including the form-wide
                ' divisor in the fallback branch.
                If IsDBNull(rs.Fields("NetPriceAllUnit").Value) = False Then
                    strsql = "update VchBatchDetails set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                Else
                    strsql = "update VchBatchDetails set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                dblTemp = 0

                Application.DoEvents()
                ' These are reset so values carried over from the parameter section cannot leak in
                ' when this item's sums come back null.
                dblQtyMainUnit = 0
                dblMainQty = 0
                strsql = "select sum(v3), sum(MainQty) from VchBatchDetails where  FormID = '" & FormID & "'  and ItemSrno = " & (rs.Fields("SrNo").Value + 1)
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblQtyMainUnit = rs1.Fields(0).Value
                End If
                If IsDBNull(rs1.Fields(1).Value) = False Then dblMainQty = rs1.Fields(1).Value

                ' The form-wide v1 sum and MainQty total serve the same roles as in the parameter
                ' section.
                strsql = "select sum(v1),sum(MainQty) as sMainQty from VchBatchDetails where  FormID = '" & FormID & "'"
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblTemp = rs1.Fields(0).Value
                    If rs.Fields("NetAmt").Value <> 0 Then
                        If dblQtyMainUnit > 0 Then
                            ' With cost 360, a batch v3 sum of 12, and a row with MainQty 2 and v4
                            ' 3, v5 = 30 * 6 = 180.
                            strsql = "update VchBatchDetails set v5  = " & KP_DoubleValue(CStr(dblNetAmt / dblQtyMainUnit)) & " * (MainQty * v4)  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        Else
                            strsql = "update VchBatchDetails set v5  = " & KP_DoubleValue(CStr(dblNetAmt / rs1.Fields("sMainQty").Value)) & " * (MainQty )  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        End If
                        C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                    End If
                    Application.DoEvents()
                End If
            End If
            ''''''''''''''''''''''Serial Number wise Column Value & Update In Parameter
            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True Then
                ' Serial-number rows are keyed by VchItemSN rather than ItemSrno, but use the same
                ' SrNo + 1 value.
                If IsDBNull(rs.Fields("NetPriceAllUnit").Value) = False Then
                    strsql = "update VchItemSerialNumer set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where VchItemSN = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                Else
                    strsql = "update VchItemSerialNumer set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where VchItemSN = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                dblTemp = 0

                Application.DoEvents()
                dblQtyMainUnit = 0
                dblMainQty = 0
                ' Here the item's own MainQty sum, dblMainQty, is kept for use as the fallback
                ' divisor.
                strsql = "select sum(v3), sum(MainQty) from VchItemSerialNumer where  FormID = '" & FormID & "'  and VchItemSN = " & (rs.Fields("SrNo").Value + 1)
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblQtyMainUnit = rs1.Fields(0).Value
                End If
                If IsDBNull(rs1.Fields(1).Value) = False Then dblMainQty = rs1.Fields(1).Value

                strsql = "select sum(v1),sum(MainQty) as sMainQty from VchItemSerialNumer where  FormID = '" & FormID & "'"
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblTemp = rs1.Fields(0).Value
                    If rs.Fields("NetAmt").Value <> 0 Then
                        If dblQtyMainUnit > 0 Then
                            strsql = "update VchItemSerialNumer set v5  = " & KP_DoubleValue(CStr(dblNetAmt / dblQtyMainUnit)) & " * (MainQty * v4)  where VchItemSN = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        Else
                            ' Unlike the parameter and batch sections, the fallback here divides
                            ' by this item's MainQty total rather than the form-wide one. For
                            ' example, cost 360, item total 6 and row MainQty 2 give 120.
                            strsql = "update VchItemSerialNumer set v5  = " & KP_DoubleValue(CStr(dblNetAmt / dblMainQty)) & " * (MainQty )  where VchItemSN = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        End If
                        C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                    End If
                    Application.DoEvents()
                End If
            End If
            ''''''''''''''''''''''MRP wise Column Value & Update In Parameter
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
                ' The MRP-wise rows follow the serial-number variant: keyed by ItemSrno, with the
                ' item's own MainQty total as the fallback divisor.
                If IsDBNull(rs.Fields("NetPriceAllUnit").Value) = False Then
                    strsql = "update VchItemMRPWiseDetails set v1 = MainQty * " & rs.Fields("NetPriceAllUnit").Value & " , v2 = " & rs.Fields("AfterDisc").Value & "    where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                Else
                    strsql = "update VchItemMRPWiseDetails set v1 = MainQty * 1 , v2 = " & rs.Fields("AfterDisc").Value & "   where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                End If
                C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                dblTemp = 0

                Application.DoEvents()
                dblQtyMainUnit = 0
                dblMainQty = 0
                ' The item-level sums feed dblQtyMainUnit and dblMainQty, which were reset just
                ' above for this row.
                strsql = "select sum(v3), sum(MainQty) from VchItemMRPWiseDetails where  FormID = '" & FormID & "'  and ItemSrno = " & (rs.Fields("SrNo").Value + 1)
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblQtyMainUnit = rs1.Fields(0).Value
                End If
                If IsDBNull(rs1.Fields(1).Value) = False Then dblMainQty = rs1.Fields(1).Value

                strsql = "select sum(v1),sum(MainQty) as sMainQty from VchItemMRPWiseDetails where  FormID = '" & FormID & "'"
                If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
                rs1 = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If IsDBNull(rs1.Fields(0).Value) = False Then
                    dblTemp = rs1.Fields(0).Value
                    If rs.Fields("NetAmt").Value <> 0 Then
                        If dblQtyMainUnit > 0 Then
                            strsql = "update VchItemMRPWiseDetails set v5  = " & KP_DoubleValue(CStr(dblNetAmt / dblQtyMainUnit)) & " * (MainQty * v4)  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        Else
                            ' The fallback split uses the item's own quantity total, matching the
                            ' serial-number section.
                            strsql = "update VchItemMRPWiseDetails set v5  = " & KP_DoubleValue(CStr(dblNetAmt / dblMainQty)) & " * (MainQty )  where ItemSrno = " & (rs.Fields("SrNo").Value + 1) & " and  FormID = '" & FormID & "'"
                        End If
                        C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                    End If
                    Application.DoEvents()
                End If
            End If
            ' Advances to the next tran2 row. dblNetAmt is not reset, which is why the null
            ' itemCosting case above inherits the previous value.
            rs.MoveNext()
        End While


    End Sub

End Class
