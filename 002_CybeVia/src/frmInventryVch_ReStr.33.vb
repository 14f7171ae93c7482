' Merges voucher grid lines that share the same item, material centre, list and net price, BCN,
' five parameters, discounts and markups into one line each, then merges the matching bin rows.
' The form's tran2 and VchBinItem rows are first copied into the snapshot tables
' F2_ConsolidateGrid and F2_ConsolidateVchBinItem, deleted, and rebuilt one group at a time from
' the snapshot with summed quantities and amounts. Serial numbers are rewritten in between: grid
' lines become 0-based srno values, while bin and parameter rows refer to them one-based. The grid
' is then cleared, reloaded through CvsetLoadDataFromInsertGrid and cvset.
Imports GALRAZO.ConfigurationInfo
Imports System.Math
Imports System.Data.SqlClient
Partial Public Class frmInventryVch_ReStr
    Inherits Form


    Private Sub F2_ConsolidateGrid()
        Dim St As String
        Dim RecCount As Integer
        Dim Rst As ADODB.Recordset
        Dim RstITem As ADODB.Recordset
        Dim Rst_ParameterDetail As ADODB.Recordset

        ' Consolidation keeps one line per group, so any item description or additional field
        ' typed on the merged lines is at risk. YesNoClick is reset to 0 before the dialog, so a
        ' value still at 0 afterwards, or 27, cancels and returns focus to the grid.
        If VchSer.AddFld = True Or VchSer.ItmDescription = True Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "You may loose the data input in Item Description or Item Additional field due to item consolidation. Do you want to consolidate ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If



        ' When any BCN or parameter column is shown, the form's parameter details are dropped
        ' here, because InsertParameterSaleGrid rebuilds them for each consolidated row in the
        ' loop below.
        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Or KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True Or KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True Or KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True Or KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True Or KpGridW1.Grid.Columns(GrdTag_Para5).Visible = True Then
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where FormID = '" & FormID & "'", 1)
        End If


        C_EQ.RunTmpSqlQueryExecute("drop table F2_ConsolidateGrid ", 1)

        ' The FormID filter with the 'onlyheader' prefix creates the snapshot table with tran2's
        ' columns. The next two statements clear any rows for this form and copy in its current
        ' lines.
        C_EQ.RunTmpSqlQueryExecute("select * into   F2_ConsolidateGrid from (select * from tran2 where  FormID = 'onlyheader" & FormID & "' )", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from F2_ConsolidateGrid where FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Insert into F2_ConsolidateGrid  select * from tran2 where FormID = '" & FormID & "'", 1)

        ' Discount5 is in the GROUP BY below. Forcing it to 0 in the snapshot means it never
        ' splits otherwise equal lines into separate groups.
        C_EQ.RunTmpSqlQueryExecute("Update F2_ConsolidateGrid  set Discount5 = 0 ", 1)

        Rst = New ADODB.Recordset
        Rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        RstITem = New ADODB.Recordset
        RstITem.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Rst_ParameterDetail = New ADODB.Recordset
        Rst_ParameterDetail.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        ' SNo is a SrNo taken from one snapshot row with the group's key values. That row becomes
        ' the template for the merged line, and ordering by SNo keeps merged lines in source
        ' order. For example, two lines of item 10 with MainQty 3 and 2 and equal keys yield one
        ' row with MQty 5.
        St = "select * from ( "
        St = St & " SELECT (select top 1 SrNo from F2_ConsolidateGrid as f where  FormID = '" & FormID & "' and f.itemcode = f2.itemcode and f.MatCentCode = f2.MatCentCode and f.ListPriceAllUnit = f2.ListPriceAllUnit and f.NetPriceAllUnit = f2.NetPriceAllUnit and f.BCN = f2.BCN and f.Para1 = f2.Para1 and f.Para2 = f2.Para2 and f.Para3 = f2.Para3 and f.Para4 = f2.Para4 and f.Para5 = f2.Para5) as SNo , "
        St = St & " sum(MainQty) as MQty ,sum(AltQty) as AQty ,sum(SubQty) as SQty ,itemcode , MatCentCode ,ListPriceAllUnit, NetPriceAllUnit  ,BCN,Para1,Para2,Para3,Para4,Para5,"

        St = St & " sum(NetAmt) as f2_NetAmt , sum(IGSTAmt) as f2_IGSTAmt ,sum(CGSTAmt) as f2_CGSTAmt , sum(SGSTAmt) as f2_SGSTAmt ,"
        St = St & " sum(TaxAmt) as f2_TaxAmt  ,sum(AmtBeforeTax) as f2_AmtBeforeTax , sum(GSTCGST_AMT) as f2_GSTCGST_AMT ,sum(GSTSGST_AMT) as f2_GSTSGST_AMT  ,"

        St = St & " sum(GSTIGST_AMT) as f2_GSTIGST_AMT  ,sum(CessIGSTAmt) as f2_CessIGSTAmt , sum(ACessIGSTAmt) as f2_ACessIGSTAmt ,sum(AmtBeforTax_MultiCurr) as f2_AmtBeforTax_MultiCurr , sum(SGSTAmt_MultiCurr) as f2_SGSTAmt_MultiCurr ,"

        St = St & " sum(CGSTAmt_MultiCurr) as f2_CGSTAmt_MultiCurr , sum(IGSTAmt_MultiCurr) as f2_IGSTAmt_MultiCurr ,sum(CessIGSTAmt_MultiCurr) as f2_CessIGSTAmt_MultiCurr , sum(ACessIGSTAmt_MultiCurr) as f2_ACessIGSTAmt_MultiCurr ,"

        St = St & " sum(TaxAmt_MultiCurr) as f2_TaxAmt_MultiCurr , sum(NetAmt_MultiCurr) as f2_NetAmt_MultiCurr ,sum(MainQtyPlusFreeQty) as f2_MainQtyPlusFreeQty , sum(AltQtyPlusFreeQty) as f2_AltQtyPlusFreeQty ,"

        St = St & " sum(SubQtyPlusFreeQty) as f2_SubQtyPlusFreeQty , sum(BillMainQty) as f2_BillMainQty ,sum(BillAltQty) as f2_BillAltQty , sum(BillSubQty) as f2_BillSubQty  , sum(BillMainPlusFreeMU) as f2_BillMainPlusFreeMU ,"

        St = St & " sum(BillAltPlusFreeAU) as f2_BillAltPlusFreeAU ,sum(BillSubPlusFreeSU) as f2_BillSubPlusFreeSU"


        St = St & " from F2_ConsolidateGrid as f2 where  FormID = '" & FormID & "' group by "
        St = St & " itemcode , MatCentCode ,ListPriceAllUnit, NetPriceAllUnit,BCN,Para1,Para2,Para3,Para4,Para5,Discount1,Discount2,Discount3,Discount4,Discount5,Markup1,Markup2,Markup3,Markup4,Markup5"
        St = St & "  ) as v order by v.sno"

        Rst = C_EQ.RunTmpSqlQueryExecute(St, 1)
        RecCount = 0


        ' The form's lines are removed only after the grouped result is read, so every new line is
        ' built from the snapshot and none is counted twice.
        C_EQ.RunTmpSqlQueryExecute("Delete from   Tran2  where  FormID = '" & FormID & "' ", 1)

        While Rst.EOF = False

            ' The template row is copied back with its old srno. The update then overwrites its
            ' quantities and amounts with the group sums and moves srno to RecCount, so the new
            ' lines are numbered 0, 1, 2 and so on in SNo order.
            C_EQ.RunTmpSqlQueryExecute("Insert into tran2  select * from F2_ConsolidateGrid where srno = " & Rst.Fields("Sno").Value & "", 1)

            St = "Update tran2  set MainQty = " & Rst.Fields("MQty").Value & ", AltQty = " & Rst.Fields("AQty").Value & ", SubQty = " & Rst.Fields("SQty").Value & " ,"
            St = St & "NetAmt = " & Rst.Fields("f2_NetAmt").Value & ", IGSTAmt = " & Rst.Fields("f2_IGSTAmt").Value & ",CGSTAmt = " & Rst.Fields("f2_CGSTAmt").Value & ",SGSTAmt = " & Rst.Fields("f2_SGSTAmt").Value & ",TaxAmt = " & Rst.Fields("f2_TaxAmt").Value & ",AmtBeforeTax = " & Rst.Fields("f2_AmtBeforeTax").Value & ",GSTCGST_AMT = " & Rst.Fields("f2_GSTCGST_AMT").Value & ",GSTSGST_AMT = " & Rst.Fields("f2_GSTSGST_AMT").Value & ",GSTIGST_AMT = " & Rst.Fields("f2_GSTIGST_AMT").Value & ",CessIGSTAmt = " & Rst.Fields("f2_CessIGSTAmt").Value & ",ACessIGSTAmt = " & Rst.Fields("f2_ACessIGSTAmt").Value & ",AmtBeforTax_MultiCurr = " & Rst.Fields("f2_AmtBeforTax_MultiCurr").Value & ",SGSTAmt_MultiCurr = " & Rst.Fields("f2_SGSTAmt_MultiCurr").Value & ","
            St = St & "CGSTAmt_MultiCurr = " & Rst.Fields("f2_CGSTAmt_MultiCurr").Value & ", IGSTAmt_MultiCurr = " & Rst.Fields("f2_IGSTAmt_MultiCurr").Value & ",CessIGSTAmt_MultiCurr = " & Rst.Fields("f2_CessIGSTAmt_MultiCurr").Value & ",ACessIGSTAmt_MultiCurr = " & Rst.Fields("f2_ACessIGSTAmt_MultiCurr").Value & ",TaxAmt_MultiCurr = " & Rst.Fields("f2_TaxAmt_MultiCurr").Value & ",NetAmt_MultiCurr = " & Rst.Fields("f2_NetAmt_MultiCurr").Value & ",MainQtyPlusFreeQty = " & Rst.Fields("f2_MainQtyPlusFreeQty").Value & ",AltQtyPlusFreeQty = " & Rst.Fields("f2_AltQtyPlusFreeQty").Value & ",SubQtyPlusFreeQty = " & Rst.Fields("f2_SubQtyPlusFreeQty").Value & ",BillMainQty = " & Rst.Fields("f2_BillMainQty").Value & ",BillAltQty = " & Rst.Fields("f2_BillAltQty").Value & ",BillSubQty = " & Rst.Fields("f2_BillSubQty").Value & ",BillMainPlusFreeMU = " & Rst.Fields("f2_BillMainPlusFreeMU").Value & ",BillAltPlusFreeAU = " & Rst.Fields("f2_BillAltPlusFreeAU").Value & ",BillSubPlusFreeSU = " & Rst.Fields("f2_BillSubPlusFreeSU").Value & ","
            St = St & " srno = " & RecCount & " where srno = " & Rst.Fields("Sno").Value & ""
            C_EQ.RunTmpSqlQueryExecute(St, 1)

            ' RecCount doubles as the grid row index, so the main-quantity edit calculation runs
            ' on the row that matches the line just written.
            GridEditCalculate(GrdTag_MainQty, RecCount, True)


            If KpGridW1.Grid.Rows(RecCount).Cells(GrdTag_BCN).Visible = True Or KpGridW1.Grid.Rows(RecCount).Cells(GrdTag_Para1).Visible = True Or KpGridW1.Grid.Rows(RecCount).Cells(GrdTag_Para2).Visible = True Or KpGridW1.Grid.Rows(RecCount).Cells(GrdTag_Para3).Visible = True Or KpGridW1.Grid.Rows(RecCount).Cells(GrdTag_Para4).Visible = True Or KpGridW1.Grid.Rows(RecCount).Cells(GrdTag_Para5).Visible = True Then
                InsertParameterSaleGrid(RecCount)
            Else


                ' When no parameter cell is shown, all source SrNo values of this group are looked
                ' up. Their bin and parameter rows are then repointed to the new line. Text keys
                ' have single quotes doubled, while numeric keys are inlined as they are.
                St = "select SrNo from F2_ConsolidateGrid as f where  FormID = '" & FormID & "' and f.itemcode = " & Rst.Fields("itemcode").Value & " and f.MatCentCode = " & Rst.Fields("MatCentCode").Value & " and f.ListPriceAllUnit = " & Rst.Fields("ListPriceAllUnit").Value & " and f.NetPriceAllUnit = " & Rst.Fields("NetPriceAllUnit").Value & " and f.BCN = '" & Replace(Rst.Fields("BCN").Value & "", "'", "''") & "' and f.Para1 = '" & Replace(Rst.Fields("Para1").Value & "", "'", "''") & "' and f.Para2 = '" & Replace(Rst.Fields("Para2").Value & "", "'", "''") & "' and f.Para3 = '" & Replace(Rst.Fields("Para3").Value & "", "'", "''") & "' and f.Para4 = '" & Replace(Rst.Fields("Para4").Value & "", "'", "''") & "' and f.Para5 = '" & Replace(Rst.Fields("Para5").Value & "", "'", "''") & "' "


                RstITem = C_EQ.RunTmpSqlQueryExecute(St, 1)

                While RstITem.EOF = False
                    ' Bin and parameter rows store the grid serial one-based, hence the +1 on both
                    ' sides. For example, old SrNo 4 with new RecCount 1 moves rows with GridSrNo
                    ' 5 to 2.
                    C_EQ.RunTmpSqlQueryExecute("Update VchBinItem  set GridSrNo = " & (RecCount + 1) & " where GridSrNo = " & RstITem.Fields("SrNo").Value + 1 & "", 1)
                    ' Srno is lifted by 1000 plus the old ItemSrno so that rows merged from
                    ' different source lines keep distinct values under the same new ItemSrno
                    ' until the renumbering loop below.
                    C_EQ.RunTmpSqlQueryExecute("Update VchItemParameterDetails  set ItemSrno = " & (RecCount + 1) & " , Srno = ItemSrno + 1000 + srno where ItemSrno = " & RstITem.Fields("SrNo").Value + 1 & "", 1)

                    RstITem.MoveNext()
                End While

            End If

            RecCount = RecCount + 1
            Rst.MoveNext()
        End While

        Dim PSrNo As Integer
        ' 88888 serves as an initial value so that the first ItemSrno read starts a new numbering
        ' run.
        PSrNo = 88888

        St = "select * from VchItemParameterDetails as f where  FormID = '" & FormID & "'  order by ItemSrno, srno "
        Rst_ParameterDetail = C_EQ.RunTmpSqlQueryExecute(St, 1)
        Dim asrno As Integer
        ' Rows are read ordered by ItemSrno and then srno, and Srno restarts at 1 for each
        ' ItemSrno. For example, values 1003 and 1005 under ItemSrno 2 become 1 and 2.
        While Rst_ParameterDetail.EOF = False
            If PSrNo <> Rst_ParameterDetail.Fields("ItemSrno").Value Then
                asrno = 1
                PSrNo = CInt(Rst_ParameterDetail.Fields("ItemSrno").Value)
            End If
            C_EQ.RunTmpSqlQueryExecute("Update VchItemParameterDetails  set Srno = " & asrno & " where ItemSrno = " & Rst_ParameterDetail.Fields("ItemSrno").Value & " and Srno = " & Rst_ParameterDetail.Fields("SrNo").Value & "", 1)
            asrno = asrno + 1
            Rst_ParameterDetail.MoveNext()
        End While

        C_EQ.RunTmpSqlQueryExecute("drop table F2_ConsolidateVchBinItem ", 1)

        ' The same snapshot approach as for tran2 is used here, with the 'headeronly' prefix
        ' creating an empty copy of VchBinItem's columns.
        C_EQ.RunTmpSqlQueryExecute("select * into   F2_ConsolidateVchBinItem from (select * from VchBinItem where  FormID = 'headeronly" & FormID & "' )", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from F2_ConsolidateVchBinItem where FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Insert into F2_ConsolidateVchBinItem  select * from VchBinItem where FormID = '" & FormID & "'", 1)


        ' Because the subquery also matches on GridSrNo, GrdSNo is always the group's own
        ' GridSrNo. Bin rows for the same item, masters and target bin on one grid line therefore
        ' collapse into one row with V1 to V6 summed.
        St = "SELECT (select top 1 GridSrNo from F2_ConsolidateVchBinItem as V where  FormID = '" & FormID & "' and v.itemcode = v2.itemcode and v.MasterCode1 = v2.MasterCode1 and v.MasterCode2 = v2.MasterCode2 and v.TargetBin = v2.TargetBin and v.GridSrNo = v2.GridSrNo) as GrdSNo , "
        St = St & " sum(V1) as tV1 ,sum(v2) as tV2 ,sum(v3) as tV3 ,sum(v4) as tV4,sum(v5) as tV5,sum(v6) as tV6 , itemcode , MasterCode1 ,MasterCode2, TargetBin"
        St = St & " from F2_ConsolidateVchBinItem as V2 where  FormID = '" & FormID & "' group by "
        St = St & " itemcode , MasterCode1 ,MasterCode2, TargetBin,GridSrNo"

        Rst = C_EQ.RunTmpSqlQueryExecute(St, 1)
        RecCount = 0

        ' As with tran2, the live rows are deleted only after the grouped result is read. Each
        ' group is then restored from one snapshot row and given the summed values.
        C_EQ.RunTmpSqlQueryExecute("Delete from   VchBinItem  where  FormID = '" & FormID & "' ", 1)

        While Rst.EOF = False

            C_EQ.RunTmpSqlQueryExecute("Insert into VchBinItem  select top 1 * from F2_ConsolidateVchBinItem where FormID = '" & FormID & "' and GridSrNo = " & Rst.Fields("GrdSNo").Value & " and ItemCode = " & Rst.Fields("ItemCode").Value & " and MasterCode2 = " & Rst.Fields("MasterCode2").Value & " and TargetBin = " & Rst.Fields("TargetBin").Value & " ", 1)
            C_EQ.RunTmpSqlQueryExecute("Update VchBinItem  set v1 = " & Rst.Fields("tv1").Value & ", v2 = " & Rst.Fields("tv2").Value & ", v3 = " & Rst.Fields("tv3").Value & ", v4 = " & Rst.Fields("tv4").Value & ", v5 = " & Rst.Fields("tv5").Value & ", v6 = " & Rst.Fields("tv6").Value & " where GridSrNo = " & Rst.Fields("GrdSNo").Value & " and ItemCode = " & Rst.Fields("ItemCode").Value & " and MasterCode2 = " & Rst.Fields("MasterCode2").Value & " and TargetBin = " & Rst.Fields("TargetBin").Value & " ", 1)
            RecCount = RecCount + 1
            Rst.MoveNext()
        End While
        ' After the tables are rebuilt, the grid is reset to 999 rows with header labels counting
        ' from 1, matching the one-based serials stored in the bin and parameter rows.
        CvsetLoadDataFromInsertGrid(1000)
        KpGridW1.Grid.Rows.Clear()
        KpGridW1.Grid.RowCount = 999
        For Each c As DataGridViewRow In KpGridW1.Grid.Rows
            c.HeaderCell.Value = String.Format("{0}", c.Index + 1)
        Next
        cvset()
    End Sub


End Class
