' Merges the current voucher's item rows in tran2 that share an item, location, prices, BCN and
' Para1–Para5 into single rows, summing their quantity, amount and tax columns. Each merged row is
' renumbered from 0 in result order. Bin rows and parameter detail rows are then re-pointed to
' those new numbers, and the bin rows are summed as well. Work goes through scratch copies,
' F2_ConsolidateGrid and F2_ConsolidateVchBinItem, keyed by FormID. The grid is rebuilt at the
' end.
Imports System.Data.SqlClient
Imports GALRAZO
Imports System.Management
Imports CybeVia.FTPClientConn

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters: tran2 must be rebuilt before the bin and parameter tables are
    ''' remapped, because the remap uses the new row index i. The grid reset comes last.
    ''' </summary>
    Private Sub F2_ConsolidateGrid()
        ' Free text in the description or additional fields survives only in the one row kept per
        ' group, so the user is asked to confirm first. The dialog reports the answer through
        ' YesNoClick.
        If VchSer.AddFld = True Or VchSer.ItmDescription = True Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "You may loose the data input in Item Description or Item Additional field due to item consolidation. Do you want to consolidate ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Escape or an unchanged 0 both mean the user declined. Nothing has been altered at
            ' this point.
            If YesNoClick = System.Windows.Forms.Keys.Escape Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' When any BCN or Para column is shown, the parameter details for this FormID are deleted.
        ' They are later rebuilt per merged row by InsertParameterSaleGrid instead of being
        ' remapped.
        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Or _
            KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True Or _
            KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True Or _
            KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True Or _
            KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True Or _
            KpGridW1.Grid.Columns(GrdTag_Para5).Visible = True Then

            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where FormID = '" & FormID & "'", 1)

        End If

        ' The scratch table is dropped and rebuilt each run, so its columns always match tran2.
        C_EQ.RunTmpSqlQueryExecute("drop table F2_ConsolidateGrid ", 1)
        ' SELECT INTO with the 'onlyheader' FormID copies tran2's structure. Any rows it brings in
        ' are cleared by the next delete, and the current voucher's rows are then added.
        C_EQ.RunTmpSqlQueryExecute("select * into   F2_ConsolidateGrid from (select * from tran2 where  FormID = 'onlyheader" & FormID & "' )", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from F2_ConsolidateGrid where FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Insert into F2_ConsolidateGrid  select * from tran2 where FormID = '" & FormID & "'", 1)

        ' Discount5 is zeroed only in the copy, because it is one of the grouping columns below.
        ' Rows that differ only in Discount5 therefore still merge.
        C_EQ.RunTmpSqlQueryExecute("Update F2_ConsolidateGrid  set Discount5 = 0 ", 1)

        Dim _Rs, _Rs2, _Rs3 As New ADODB.Recordset
        _Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        _Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        _Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim TmpStr As String


        TmpStr = "select * from ( "
        ' SNo takes the SrNo of a matching row in the group. It later selects which original row
        ' becomes the template for the merged row.
        TmpStr = TmpStr & " SELECT (select top 1 SrNo from F2_ConsolidateGrid as f where  FormID = '" & FormID & "' and f.itemcode = f2.itemcode and f.MatCentCode = f2.MatCentCode and f.ListPriceAllUnit = f2.ListPriceAllUnit and f.NetPriceAllUnit = f2.NetPriceAllUnit and f.BCN = f2.BCN and f.Para1 = f2.Para1 and f.Para2 = f2.Para2 and f.Para3 = f2.Para3 and f.Para4 = f2.Para4 and f.Para5 = f2.Para5) as SNo , "

        TmpStr = TmpStr & " sum(MainQty) as MQty ,sum(AltQty) as AQty ,sum(SubQty) as SQty ,itemcode , MatCentCode ,ListPriceAllUnit, NetPriceAllUnit  ,BCN,Para1,Para2,Para3,Para4,Para5,"
        TmpStr = TmpStr & " sum(NetAmt) as f2_NetAmt , sum(IGSTAmt) as f2_IGSTAmt ,sum(CGSTAmt) as f2_CGSTAmt , sum(SGSTAmt) as f2_SGSTAmt ,"
        TmpStr = TmpStr & " sum(TaxAmt) as f2_TaxAmt  ,sum(AmtBeforeTax) as f2_AmtBeforeTax , sum(GSTCGST_AMT) as f2_GSTCGST_AMT ,sum(GSTSGST_AMT) as f2_GSTSGST_AMT  ,"
        TmpStr = TmpStr & " sum(GSTIGST_AMT) as f2_GSTIGST_AMT  ,sum(CessIGSTAmt) as f2_CessIGSTAmt , sum(ACessIGSTAmt) as f2_ACessIGSTAmt ,sum(AmtBeforTax_MultiCurr) as f2_AmtBeforTax_MultiCurr , sum(SGSTAmt_MultiCurr) as f2_SGSTAmt_MultiCurr ,"
        TmpStr = TmpStr & " sum(CGSTAmt_MultiCurr) as f2_CGSTAmt_MultiCurr , sum(IGSTAmt_MultiCurr) as f2_IGSTAmt_MultiCurr ,sum(CessIGSTAmt_MultiCurr) as f2_CessIGSTAmt_MultiCurr , sum(ACessIGSTAmt_MultiCurr) as f2_ACessIGSTAmt_MultiCurr ,"
        TmpStr = TmpStr & " sum(TaxAmt_MultiCurr) as f2_TaxAmt_MultiCurr , sum(NetAmt_MultiCurr) as f2_NetAmt_MultiCurr ,sum(MainQtyPlusFreeQty) as f2_MainQtyPlusFreeQty , sum(AltQtyPlusFreeQty) as f2_AltQtyPlusFreeQty ,"
        TmpStr = TmpStr & " sum(SubQtyPlusFreeQty) as f2_SubQtyPlusFreeQty , sum(BillMainQty) as f2_BillMainQty ,sum(BillAltQty) as f2_BillAltQty , sum(BillSubQty) as f2_BillSubQty  , sum(BillMainPlusFreeMU) as f2_BillMainPlusFreeMU ,"
        TmpStr = TmpStr & " sum(BillAltPlusFreeAU) as f2_BillAltPlusFreeAU ,sum(BillSubPlusFreeSU) as f2_BillSubPlusFreeSU"
        TmpStr = TmpStr & " from F2_ConsolidateGrid as f2 where  FormID = '" & FormID & "' group by "
        ' Grouping also covers Discount1–5 and Markup1–5, so rows with different discounts or
        ' markups stay separate even when item, prices and parameters match.
        TmpStr = TmpStr & " itemcode , MatCentCode ,ListPriceAllUnit, NetPriceAllUnit,BCN,Para1,Para2,Para3,Para4,Para5,Discount1,Discount2,Discount3,Discount4,Discount5,Markup1,Markup2,Markup3,Markup4,Markup5"
        TmpStr = TmpStr & "  ) as v order by v.sno"


        ' Example: rows with SrNo 0 and 2 for the same item, price and parameters, with MainQty 3
        ' and 4, give one result with MQty 7.
        _Rs = C_EQ.RunTmpSqlQueryExecute(TmpStr, 1)
        Dim i As Integer

        i = 0

        ' The voucher's rows in tran2 are emptied. Only the grouped results are written back, and
        ' the originals stay readable in the scratch copy.
        C_EQ.RunTmpSqlQueryExecute("Delete from   Tran2  where  FormID = '" & FormID & "' ", 1)

        While _Rs.EOF = False
            ' The template row is copied back whole, so non-summed columns such as description
            ' come from that one row only.
            C_EQ.RunTmpSqlQueryExecute("Insert into tran2  select * from F2_ConsolidateGrid where srno = " & _Rs.Fields("Sno").Value & "", 1)

            TmpStr = "Update tran2  set MainQty = " & _Rs.Fields("MQty").Value & ", AltQty = " & _Rs.Fields("AQty").Value & ", SubQty = " & _Rs.Fields("SQty").Value & " ,"
            TmpStr = TmpStr & "NetAmt = " & _Rs.Fields("f2_NetAmt").Value & ", IGSTAmt = " & _Rs.Fields("f2_IGSTAmt").Value & ",CGSTAmt = " & _Rs.Fields("f2_CGSTAmt").Value & ",SGSTAmt = " & _Rs.Fields("f2_SGSTAmt").Value & ",TaxAmt = " & _Rs.Fields("f2_TaxAmt").Value & ",AmtBeforeTax = " & _Rs.Fields("f2_AmtBeforeTax").Value & ",GSTCGST_AMT = " & _Rs.Fields("f2_GSTCGST_AMT").Value & ",GSTSGST_AMT = " & _Rs.Fields("f2_GSTSGST_AMT").Value & ",GSTIGST_AMT = " & _Rs.Fields("f2_GSTIGST_AMT").Value & ",CessIGSTAmt = " & _Rs.Fields("f2_CessIGSTAmt").Value & ",ACessIGSTAmt = " & _Rs.Fields("f2_ACessIGSTAmt").Value & ",AmtBeforTax_MultiCurr = " & _Rs.Fields("f2_AmtBeforTax_MultiCurr").Value & ",SGSTAmt_MultiCurr = " & _Rs.Fields("f2_SGSTAmt_MultiCurr").Value & ","
            TmpStr = TmpStr & "CGSTAmt_MultiCurr = " & _Rs.Fields("f2_CGSTAmt_MultiCurr").Value & ", IGSTAmt_MultiCurr = " & _Rs.Fields("f2_IGSTAmt_MultiCurr").Value & ",CessIGSTAmt_MultiCurr = " & _Rs.Fields("f2_CessIGSTAmt_MultiCurr").Value & ",ACessIGSTAmt_MultiCurr = " & _Rs.Fields("f2_ACessIGSTAmt_MultiCurr").Value & ",TaxAmt_MultiCurr = " & _Rs.Fields("f2_TaxAmt_MultiCurr").Value & ",NetAmt_MultiCurr = " & _Rs.Fields("f2_NetAmt_MultiCurr").Value & ",MainQtyPlusFreeQty = " & _Rs.Fields("f2_MainQtyPlusFreeQty").Value & ",AltQtyPlusFreeQty = " & _Rs.Fields("f2_AltQtyPlusFreeQty").Value & ",SubQtyPlusFreeQty = " & _Rs.Fields("f2_SubQtyPlusFreeQty").Value & ",BillMainQty = " & _Rs.Fields("f2_BillMainQty").Value & ",BillAltQty = " & _Rs.Fields("f2_BillAltQty").Value & ",BillSubQty = " & _Rs.Fields("f2_BillSubQty").Value & ",BillMainPlusFreeMU = " & _Rs.Fields("f2_BillMainPlusFreeMU").Value & ",BillAltPlusFreeAU = " & _Rs.Fields("f2_BillAltPlusFreeAU").Value & ",BillSubPlusFreeSU = " & _Rs.Fields("f2_BillSubPlusFreeSU").Value & ","

            ' srno is reset to i, giving merged rows consecutive numbers from 0 in SNo order.
            TmpStr = TmpStr & " srno = " & i & " where srno = " & _Rs.Fields("Sno").Value & ""

            C_EQ.RunTmpSqlQueryExecute(TmpStr, 1)
            ' Row i is recalculated from its new quantity, using the same path as a MainQty edit.
            GridEditCalculate(GrdTag_MainQty, i, True)

            If KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Visible = True Or _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Visible = True Or _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Visible = True Or _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Visible = True Or _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Visible = True Or _
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Visible = True Then


                InsertParameterSaleGrid(i)

            Else

                ' Every original SrNo that fell into this group is fetched, so each one's bin and
                ' parameter rows can be moved to the merged row. Quotes are doubled for the text
                ' columns.
                TmpStr = "select SrNo from F2_ConsolidateGrid as f where  FormID = '" & FormID & "' and f.itemcode = " & _Rs.Fields("itemcode").Value & " and f.MatCentCode = " & _Rs.Fields("MatCentCode").Value & " and f.ListPriceAllUnit = " & _Rs.Fields("ListPriceAllUnit").Value & " and f.NetPriceAllUnit = " & _Rs.Fields("NetPriceAllUnit").Value & " and f.BCN = '" & Replace(_Rs.Fields("BCN").Value.ToString(), "'", "''") & "' and f.Para1 = '" & Replace(_Rs.Fields("Para1").Value.ToString(), "'", "''") & "' and f.Para2 = '" & Replace(_Rs.Fields("Para2").Value.ToString(), "'", "''") & "' and f.Para3 = '" & Replace(_Rs.Fields("Para3").Value.ToString(), "'", "''") & "' and f.Para4 = '" & Replace(_Rs.Fields("Para4").Value.ToString(), "'", "''") & "' and f.Para5 = '" & Replace(_Rs.Fields("Para5").Value.ToString(), "'", "''") & "' "
                _Rs2 = C_EQ.RunTmpSqlQueryExecute(TmpStr, 1)
                While _Rs2.EOF = False

                    ' Grid serial numbers are one higher than srno. Example: original SrNo 2 maps
                    ' GridSrNo 3 to i + 1.
                    C_EQ.RunTmpSqlQueryExecute("Update VchBinItem  set GridSrNo = " & i + 1 & " where GridSrNo = " & _Rs2.Fields("SrNo").Value + 1 & "", 1)
                    ' The right-hand ItemSrno is the value before the update. Example: old SrNo 2
                    ' with detail Srno 1 gives ItemSrno 3 → i+1, Srno 3 + 1000 + 1 = 1004. Details
                    ' from different merged rows thus keep distinct Srno values until they are
                    ' renumbered below.
                    C_EQ.RunTmpSqlQueryExecute("Update VchItemParameterDetails  set ItemSrno = " & i + 1 & " , Srno = ItemSrno + 1000 + srno where ItemSrno = " & _Rs2.Fields("SrNo").Value + 1 & "", 1)

                    _Rs2.MoveNext()
                End While
            End If
            i = i + 1
            _Rs.MoveNext()
        End While

        Dim j As Integer
        Dim SrIndex As Integer
        ' 88888 is a starting value that does not match the first ItemSrno, so j is set on the
        ' first record.
        SrIndex = 88888
        TmpStr = "select * from VchItemParameterDetails as f where  FormID = '" & FormID & "'  order by ItemSrno, srno "
        _Rs3 = C_EQ.RunTmpSqlQueryExecute(TmpStr, 1)
        While _Rs3.EOF = False

            ' Rows arrive sorted by ItemSrno, so a change of ItemSrno starts a new item and
            ' restarts numbering at 1. Example: Srno 1 and 1004 under one item become 1 and 2.
            If SrIndex <> _Rs3.Fields("ItemSrno").Value Then
                j = 1
                SrIndex = _Rs3.Fields("ItemSrno").Value
            End If

            C_EQ.RunTmpSqlQueryExecute("Update VchItemParameterDetails  set Srno = " & j & " where ItemSrno = " & _Rs3.Fields("ItemSrno").Value & " and Srno = " & _Rs3.Fields("SrNo").Value & "", 1)
            j = j + 1
            _Rs3.MoveNext()
        End While


        ' Bin rows use the same drop, copy and refill pattern as tran2, now keyed by the remapped
        ' GridSrNo.
        C_EQ.RunTmpSqlQueryExecute("drop table F2_ConsolidateVchBinItem ", 1)
        C_EQ.RunTmpSqlQueryExecute("select * into   F2_ConsolidateVchBinItem from (select * from VchBinItem where  FormID = 'headeronly" & FormID & "' )", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from F2_ConsolidateVchBinItem where FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Insert into F2_ConsolidateVchBinItem  select * from VchBinItem where FormID = '" & FormID & "'", 1)

        ' GrdSNo matches on GridSrNo itself, so it equals the group's GridSrNo. Bin rows merge
        ' only when they sit on the same merged grid row with the same item, master codes and
        ' target bin.
        TmpStr = "SELECT (select top 1 GridSrNo from F2_ConsolidateVchBinItem as V where  FormID = '" & FormID & "' and v.itemcode = v2.itemcode and v.MasterCode1 = v2.MasterCode1 and v.MasterCode2 = v2.MasterCode2 and v.TargetBin = v2.TargetBin and v.GridSrNo = v2.GridSrNo) as GrdSNo , "
        TmpStr = TmpStr & " sum(V1) as tV1 ,sum(v2) as tV2 ,sum(v3) as tV3 ,sum(v4) as tV4,sum(v5) as tV5,sum(v6) as tV6 , itemcode , MasterCode1 ,MasterCode2, TargetBin"
        TmpStr = TmpStr & " from F2_ConsolidateVchBinItem as V2 where  FormID = '" & FormID & "' group by "
        TmpStr = TmpStr & " itemcode , MasterCode1 ,MasterCode2, TargetBin,GridSrNo"

        _Rs = C_EQ.RunTmpSqlQueryExecute(TmpStr, 1)
        i = 0

        ' The bin rows of this FormID are cleared, then one row per group is reinserted from the
        ' scratch copy.
        C_EQ.RunTmpSqlQueryExecute("Delete from   VchBinItem  where  FormID = '" & FormID & "' ", 1)

        While _Rs.EOF = False
            ' One source row is copied as the template. V1–V6 are then overwritten with the group
            ' totals.
            C_EQ.RunTmpSqlQueryExecute("Insert into VchBinItem  select top 1 * from F2_ConsolidateVchBinItem where FormID = '" & FormID & "' and GridSrNo = " & _Rs.Fields("GrdSNo").Value & " and ItemCode = " & _Rs.Fields("ItemCode").Value & " and MasterCode2 = " & _Rs.Fields("MasterCode2").Value & " and TargetBin = " & _Rs.Fields("TargetBin").Value & " ", 1)
            TmpStr = "Update VchBinItem  set v1 = " & _Rs.Fields("tv1").Value & ", v2 = " & _Rs.Fields("tv2").Value & ", v3 = " & _Rs.Fields("tv3").Value & ", v4 = " & _Rs.Fields("tv4").Value & ", v5 = " & _Rs.Fields("tv5").Value & ", v6 = " & _Rs.Fields("tv6").Value & " where GridSrNo = " & _Rs.Fields("GrdSNo").Value & " and ItemCode = " & _Rs.Fields("ItemCode").Value & " and MasterCode2 = " & _Rs.Fields("MasterCode2").Value & " and TargetBin = " & _Rs.Fields("TargetBin").Value & " "
            C_EQ.RunTmpSqlQueryExecute(TmpStr, 1)
            i = i + 1
            _Rs.MoveNext()
        End While

        ' Called with 1000 once tran2, bins and parameters are consistent, before the grid is
        ' cleared and redrawn.
        CvsetLoadDataFromInsertGrid(1000)

        KpGridW1.Grid.Rows.Clear()
        ' The grid is reset to a fixed 999 rows. Each header shows its 1-based row number,
        ' matching the GridSrNo convention used above.
        KpGridW1.Grid.RowCount = 999
        Dim r As DataGridViewRow
        For Each r In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        cvset()
    End Sub


End Class
