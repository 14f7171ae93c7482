' Rebuilds a restore or modify screen from pending voucher references, filling a main item grid, a
' bill-sundry grid and a consumed-items grid. The pending quantities are summed per reference from
' VchItemRef and each total is written into RefConsolidate under this FormID. Only after that is
' LoadPendingSaleInvVch_ref_2feb_Conso_WO_Consume_DLL asked for the consumed lines. Header,
' salesman and billing values go into vchData, and every grid row is then copied into the
' FormID-keyed tran2 and VchBinItem rows. Main rows use SrNo 0-999 and consumed rows use 1000 and
' up. The method ends by recalculating rows, totals, bill sundries and GST.
Imports System.Math
Imports BarcodeLib
Imports ThoughtWorks.QRCode
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class frmInventryVch_ReStr

    ''' <summary>
    ''' PendingRefCode is pasted as-is inside "refcode in ( ... )", so the caller must pass one or
    ''' more comma-separated SQL literals. The Optional default of an empty string leaves the IN
    ''' list empty. The same text is also handed unchanged to the consumed-lines loader further
    ''' down.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb_Consolidate_Workorder_Consumed(Optional ByRef PendingRefCode As String = "")
        Dim tmpQry As String
        ' VchInfo is where the main grid lines, bill sundries, sale type, material centre and
        ' billing details below are read from. VchInfoConsumed receives the result of the
        ' consumed-lines loader.
        Dim VchInfo As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        Dim VchInfoConsumed As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        ' The recordset holds one row per pending reference once the aggregate query below has
        ' run. It is walked only forward, with MoveNext, until EOF.
        Dim rs_tmp_1 As New ADODB.Recordset
        rs_tmp_1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpSrno As Integer
        ' i and j are shared by both grid sections. In each section j first counts the filled rows
        ' and then acts as the divisor for the progress bar, while i indexes the grid row being
        ' loaded.
        Dim i As Integer
        Dim j As Integer
        ' tmpR1 only mirrors the loop counter k in the recalculation passes that follow each
        ' grid's load.
        Dim tmpR1 As Integer
        Dim k As Integer

        ' The v6 = 2 filter applies only when the voucher basis text is exactly "Against Work
        ' Order" and InventryVchtype is 8. Every other combination sums the references for all v6
        ' values. Both branches still group by refcode and v6, so one reference can give one row
        ' per v6 value.
        If txtType2.TextBox1.Text = "Against Work Order" And InventryVchtype = 8 Then
            ' The outer query wraps the aggregate as m and adds ItemPrice. ItemPrice is the v21
            ' value of the tran2 line (trantype 1) whose vchcode and srno match the voucher and
            ' item serial taken from the reference's method 1 row. If no such tran2 line exists,
            ' ItemPrice comes back NULL.
            tmpQry = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
            ' MainQty, AltQty and SubQty are summed for each refcode and v6 over every row whose
            ' method is not 3, so opposite-signed rows cancel out. For example, rows of 10 and -4
            ' give mqty 6 and are kept, while 10 and -10 give 0 and are dropped by the HAVING
            ' clause.
            tmpQry = tmpQry + "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            ' tmpPrice is the amount per main unit on the reference's method 1 row. Like the
            ' scalar subqueries after it, it expects at most one method 1 row per refcode and
            ' yields NULL when there is none.
            tmpQry = tmpQry + ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
            ' The next subqueries read the voucher code, item serial, item code, material centre
            ' code and parameter serial from that same method 1 row. This gives each aggregated
            ' reference the identity of the line it came from, and the outer ItemPrice lookup
            ' depends on it.
            tmpQry = tmpQry + ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
            tmpQry = tmpQry + ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
            tmpQry = tmpQry + ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
            tmpQry = tmpQry + ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
            tmpQry = tmpQry + ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
            ' The rectype comes from vchData.RectypeAdjustID, so vchData must be set before this
            ' runs. Method 3 rows are left out of the sums, and v6 = 2 narrows the work-order
            ' case.
            tmpQry = tmpQry & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and v6 = 2 and  refcode in "
            ' The reference list is spliced in as given, and the grouped result is aliased m
            ' because the outer ItemPrice subquery refers to m.tmpVchode and m.tmpItemsrono.
            tmpQry = tmpQry & " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        Else
            ' This is the general branch. It matches the query above except that it has no v6
            ' filter, so references for every v6 value are returned.
            tmpQry = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
            tmpQry = tmpQry + "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            tmpQry = tmpQry + ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
            tmpQry = tmpQry + ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
            tmpQry = tmpQry + ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
            tmpQry = tmpQry + ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
            tmpQry = tmpQry + ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
            tmpQry = tmpQry + ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
            ' Here only the rectype and the method <> 3 rule limit the rows before the refcode
            ' list is applied.
            tmpQry = tmpQry & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and  refcode in "
            tmpQry = tmpQry & " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        End If
        ' The finished query replaces rs_tmp_1 with the recordset that RunSqlQueryReturn returns.
        ' Its column aliases (mqty, tmpprice, tmpVchode and so on) must match the field names read
        ' in the loop below.
        rs_tmp_1 = C_EQ.RunSqlQueryReturn(tmpQry, 1)


        ' The whole RefConsolidate table is emptied, whatever its FormID, so afterwards it holds
        ' only the rows this call inserts.
        tmpQry = "delete from RefConsolidate"
        C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)

        ' Each aggregated reference becomes one RefConsolidate row. The loop ends when the
        ' recordset reaches EOF, and an empty result inserts nothing.
        While rs_tmp_1.EOF = False
            ' Each Galaxy pairs a column name with a value. The order of the Add calls fixes both
            ' the column list and the value list of the INSERT built below, so they stay aligned
            ' by position.
            Dim tmpGgl As New List(Of Galaxy)
            tmpQry = ""
            ' FormID is stored with every consolidated row, so these rows belong to the current
            ' form instance, as the tran2 and VchBinItem rows written later do.
            tmpGgl.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            ' ADO fields are looked up by name, so each name here must match an alias produced by
            ' the query above: RefCode, V6, tmpprice, mqty, aqty, sqty and so on.
            tmpGgl.Add(New Galaxy("RefCode", rs_tmp_1.Fields("RefCode").Value))
            tmpGgl.Add(New Galaxy("V6", rs_tmp_1.Fields("V6").Value))
            tmpGgl.Add(New Galaxy("tmpprice", rs_tmp_1.Fields("tmpprice").Value))
            tmpGgl.Add(New Galaxy("tmpVchode", rs_tmp_1.Fields("tmpVchode").Value))
            tmpGgl.Add(New Galaxy("tmpItemsrono", rs_tmp_1.Fields("tmpItemsrono").Value))
            tmpGgl.Add(New Galaxy("tmpSrno", rs_tmp_1.Fields("tmpSrno").Value))
            ' The three summed quantities are stored exactly as aggregated, with no sign change or
            ' formatting.
            tmpGgl.Add(New Galaxy("mqty", rs_tmp_1.Fields("mqty").Value))
            tmpGgl.Add(New Galaxy("aqty", rs_tmp_1.Fields("aqty").Value))
            tmpGgl.Add(New Galaxy("sqty", rs_tmp_1.Fields("sqty").Value))
            tmpGgl.Add(New Galaxy("itemcode", rs_tmp_1.Fields("itemcode").Value))
            tmpGgl.Add(New Galaxy("mccode", rs_tmp_1.Fields("mccode").Value))
            ' ItemPrice comes from the outer tran2 subquery and may be NULL when no matching tran2
            ' line exists.
            tmpGgl.Add(New Galaxy("ItemPrice", rs_tmp_1.Fields("ItemPrice").Value))

            tmpQry = ""
            ' The statement is assembled as "Insert into RefConsolidate (col1,col2,...) values
            ' (val1,val2,...)" from the list just built.
            tmpQry = tmpQry + "Insert into  RefConsolidate ("
            ' The first pass writes the column names and puts a comma before every entry except
            ' the first. With the 13 entries added above, that gives 13 names and 12 commas.
            For i = 0 To tmpGgl.Count - 1
                Dim obj1 As Galaxy
                obj1 = tmpGgl(i)
                If i > 0 Then tmpQry = tmpQry + ","
                tmpQry = tmpQry + obj1.ColumnName
                obj1 = Nothing
            Next
            tmpQry = tmpQry + ") values ("
            ' The second pass walks the same list in the same order and emits each ColumnValue.
            ' The nth value therefore lands in the nth column named by the first pass.
            For i = 0 To tmpGgl.Count - 1
                Dim obj1 As Galaxy
                obj1 = tmpGgl(i)
                If i > 0 Then tmpQry = tmpQry + ","
                tmpQry = tmpQry + obj1.ColumnValue
                obj1 = Nothing
            Next
            tmpQry = tmpQry + " )"
            ' The insert runs through RunTmpSqlQueryExecute, the same call used below to write
            ' this form's tran2 and VchBinItem rows.
            C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)

            ' Moving to the next row is what lets the While loop reach EOF and stop.
            rs_tmp_1.MoveNext()
        End While

        ' The consumed loader is called only after RefConsolidate has been refilled. It is given
        ' the voucher type, the adjustment rectype, the same reference list and FormID. Only the
        ' GridInfoConsumed array of its result is used.
        VchInfoConsumed = LoadPendingSaleInvVch_ref_2feb_Conso_WO_Consume_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ' The main-grid and bill-sundry arrays come from VchInfo, while the consumed array comes
        ' from the loader's result. The display loops below read all three through vchData.
        vchData.GridInfo = VchInfo.GridInfo
        vchData.GridInfoConsumed = VchInfoConsumed.GridInfoConsumed
        vchData.GridBSInfo = VchInfo.GridBSInfo
        ''------>
        vchData.udtSalesman.SpecifySalesman1 = udtVchSalemanDetail.SpecifySalesman1
        ' The three salesman slots are copied field by field from the form-level
        ' udtVchSalemanDetail into vchData.udtSalesman, so vchData carries the salesman settings
        ' already held on the form.
        vchData.udtSalesman.SalesmanName1 = udtVchSalemanDetail.SalesmanName1
        vchData.udtSalesman.Mode1 = udtVchSalemanDetail.Mode1
        vchData.udtSalesman.Commission1 = udtVchSalemanDetail.Commission1
        vchData.udtSalesman.CommissionAmt1 = udtVchSalemanDetail.CommissionAmt1

        vchData.udtSalesman.SpecifySalesman2 = udtVchSalemanDetail.SpecifySalesman2
        vchData.udtSalesman.SalesmanName2 = udtVchSalemanDetail.SalesmanName2
        vchData.udtSalesman.Mode2 = udtVchSalemanDetail.Mode2
        vchData.udtSalesman.Commission2 = udtVchSalemanDetail.Commission2
        vchData.udtSalesman.CommissionAmt2 = udtVchSalemanDetail.CommissionAmt2

        vchData.udtSalesman.SpecifySalesman3 = udtVchSalemanDetail.SpecifySalesman3
        vchData.udtSalesman.SalesmanName3 = udtVchSalemanDetail.SalesmanName3
        vchData.udtSalesman.Mode3 = udtVchSalemanDetail.Mode3
        vchData.udtSalesman.Commission3 = udtVchSalemanDetail.Commission3
        vchData.udtSalesman.CommissionAmt3 = udtVchSalemanDetail.CommissionAmt3

        ' The sale/purchase type is set before its display name is looked up. STypes is loaded
        ' here and loaded again near the end, after the grids are filled.
        vchData.SalePurType = VchInfo.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The material centre code goes into vchData, and its name is shown in the material-centre
        ' box.
        vchData.MatCent = VchInfo.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(VchInfo.MatCent) '25jan2021

        ' Party billing details are copied one field at a time from VchInfo into
        ' vchData.udtBillingDetail.
        vchData.udtBillingDetail.AadharNo = VchInfo.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = VchInfo.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = VchInfo.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = VchInfo.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = VchInfo.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = VchInfo.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = VchInfo.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = VchInfo.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = VchInfo.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = VchInfo.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = VchInfo.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = VchInfo.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = VchInfo.udtBillingDetail.TypeDealer

        ' udtVchGSTReportDetail is filled from vchData after the copy above, so the GST report
        ' details and vchData end up holding the same billing values. Moving this block before the
        ' copy would copy the old values.
        udtVchGSTReportDetail.AadharNo = vchData.udtBillingDetail.AadharNo
        udtVchGSTReportDetail.Add1 = vchData.udtBillingDetail.Add1
        udtVchGSTReportDetail.Add2 = vchData.udtBillingDetail.Add2
        udtVchGSTReportDetail.Add3 = vchData.udtBillingDetail.Add3
        udtVchGSTReportDetail.Add4 = vchData.udtBillingDetail.Add4
        udtVchGSTReportDetail.EmailName = vchData.udtBillingDetail.EmailName
        udtVchGSTReportDetail.GSTReportBasis = vchData.udtBillingDetail.GSTReportBasis
        udtVchGSTReportDetail.GSTTin = vchData.udtBillingDetail.GSTTin
        udtVchGSTReportDetail.ITPan = vchData.udtBillingDetail.ITPan
        udtVchGSTReportDetail.MobileNo = vchData.udtBillingDetail.MobileNo
        udtVchGSTReportDetail.PartyName = vchData.udtBillingDetail.PartyName
        udtVchGSTReportDetail.StateName = vchData.udtBillingDetail.StateName
        udtVchGSTReportDetail.TypeDealer = vchData.udtBillingDetail.TypeDealer

        ' When GridInfo is not an array, the whole main-grid block is skipped, including the
        ' bill-sundry load nested inside it. Only the consumed section and the totals then run.
        If Not IsArray(vchData.GridInfo) Then
        Else
            ' This loop finds the number of filled rows, meaning the index of the first ItemCode
            ' of 0. With four items j ends at 4. If no zero appears in 0-999, j ends at 1000, so
            ' the array must either have a zero-code end marker or hold 1000 entries.
            For j = 0 To 999
                If vchData.GridInfo(j).ItemCode = 0 Then Exit For
            Next
            ' Rows load in index order and stop at the first zero ItemCode, so entries after a gap
            ' are never shown. The grid must already have a row for every index reached. When row
            ' 0 is empty the loop exits before the progress division, so j = 0 is never used as a
            ' divisor.
            For i = 0 To 999
                If vchData.GridInfo(i).ItemCode = 0 Then Exit For
                Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
                ' Only the first item sets the preview images. The path is the configured image
                ' folder, a backslash, the item name and ".jpg".
                If i = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                If i = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                ' The progress percentage is i*100/j. For example, i = 2 of j = 4 gives 50, and
                ' the last row of four shows 75 because i counts from 0. DoEvents lets the bar
                ' repaint, and it also processes any other pending UI events while rows are still
                ' loading.
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = (i * 100) / j
                Application.DoEvents()

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias

                KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
                KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
                ' The group column shows a name that takes two lookups: the item code is turned
                ' into its parent group code, and that code into a name.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

                ' For the voucher types in this first list the stored free quantity is shown with
                ' its sign flipped, so a stored FreeMU of -2 appears as 2. The second list shows
                ' the stored value as it is. Types in neither list leave the free cells as they
                ' were.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' Both FreeQty and FreeMU start from FreeMU here. Later blocks overwrite
                    ' FreeQty with the row's FreeQty and reformat FreeMU, and those later writes
                    ' are the values that remain.
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU * (-1)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU * (-1)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU
                End If

                ' The alternate and sub-unit conversion factors are formatted with their own
                ' configured decimal places. The ConFSU cell is written again further down with
                ' the same formatting.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat((vchData.GridInfo(i).ConFAU), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat((vchData.GridInfo(i).ConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit


                ' The BCN and the five parameter columns are copied straight from the line. The
                ' parameter cells are written a second time later in the loop.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5
                ' The free alternate quantity follows the same sign rule as the free main
                ' quantity: flipped for the first list of types, unchanged for the second.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' ConFTypeSU is first written as the raw code. The blocks below replace it with a
                ' unit-pair label when the code is 0 to 3.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU
                ' The free sub-unit quantity follows the same two-list sign rule as the other free
                ' quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If


                ' The list price and net price use the item-price decimals. The three quantities
                ' use the quantity, alternate and sub-unit decimals respectively.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' The Unit cell is set from the stored unit name, but a few lines later it is
                ' overwritten with the main unit name. The main grid therefore always ends with
                ' the main unit selected.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName

                ' Forcing Unit to the main unit makes the unit comparisons just below take the
                ' main-quantity branch for rows whose unit names are filled. It also matches
                ' tran2, where UnitSelection, PerUnitSelection and FreeUnit are all written as the
                ' main unit code.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

                ' Qty shows the quantity in the selected unit, using that unit's decimals: MainQty
                ' for the main unit, AltQty for the alternate, SubQty for the sub unit. In this
                ' first type list the free quantity is shown sign-flipped.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    ' This overwrites the FreeQty value set earlier from FreeMU with the row's own
                    ' FreeQty, negated for this type list, and sets the free-unit name.
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName

                End If
                ''JUL2018 AU/MU
                If vchData.GridInfo(i).ConFTypeAU = 0 Then
                    ' ConFTypeAU picks the order of the alternate/main label. Code 0 gives
                    ' "alt/main", such as "Box/Pcs", and 1 gives "main/alt". Any other code leaves
                    ' the label as it was.
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfo(i).ConFTypeAU = 1 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
                End If
                ''JAN2019 SU/MU
                If vchData.GridInfo(i).ConFTypeSU = 0 Then
                    ' ConFTypeSU codes 0 to 3 map to the labels sub/alt, alt/sub, sub/main and
                    ' main/sub, built from the unit names in the row. Any other code keeps the raw
                    ' value written earlier.
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value

                End If
                If vchData.GridInfo(i).ConFTypeSU = 1 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

                End If
                If vchData.GridInfo(i).ConFTypeSU = 2 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

                End If
                If vchData.GridInfo(i).ConFTypeSU = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

                End If

                ' The discount and markup structure names and the material-centre name are copied
                ' from the line.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature


                KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName
                ' Extra fields are filled only when the Info array for this index exists, and only
                ' its first entry is used. The consumed grid reads the same
                ' udtAddFieldMultiple_Details index, so row i of both grids draws from one entry.
                If IsArray(udtAddFieldMultiple_Details(i).Info) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
                End If

                ' The three free quantities are formatted one last time with the sign rule. These
                ' are the values left in the FreeMU, FreeAU and FreeSU cells, and the bin rows
                ' below add them to the main quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' tmpUdtVchInfo(i) receives the extra fields, and Desc1 to Desc20 go into
                ' ItemDesc(0) to ItemDesc(19). The consumed loop writes the same indices, so once
                ' both grids load, an index used by both holds the consumed line's values.
                tmpUdtVchInfo(i).AddFld = vchData.GridInfo(i).AddFld
                tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue = vchData.GridInfo(i).Desc1
                tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue = vchData.GridInfo(i).Desc2
                tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue = vchData.GridInfo(i).Desc3
                tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue = vchData.GridInfo(i).Desc4
                tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue = vchData.GridInfo(i).Desc5
                tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue = vchData.GridInfo(i).Desc6
                tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue = vchData.GridInfo(i).Desc7
                tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue = vchData.GridInfo(i).Desc8
                tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue = vchData.GridInfo(i).Desc9
                tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue = vchData.GridInfo(i).Desc10
                tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue = vchData.GridInfo(i).Desc11
                tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue = vchData.GridInfo(i).Desc12
                tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue = vchData.GridInfo(i).Desc13
                tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue = vchData.GridInfo(i).Desc14
                tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue = vchData.GridInfo(i).Desc15
                tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue = vchData.GridInfo(i).Desc16
                tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue = vchData.GridInfo(i).Desc17
                tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue = vchData.GridInfo(i).Desc18
                tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue = vchData.GridInfo(i).Desc19
                tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue = vchData.GridInfo(i).Desc20
                ''-----> 30Jan2017
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

                ' The net amount uses the currency decimal setting, while the GST percentages and
                ' amounts use two decimals. The GST amount cells are written again further down.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)


                ' The alternate and sub-unit list prices are formatted here so the RatePerUnit
                ' choice below can read them back from the row.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)


                '----> 13Nov2020
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                ' Discount percentages use the item discount decimal setting.
                ' discountDecimalsetting(i) runs right after them, before the markups are written.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                '21Feb2018
                discountDecimalsetting(i)
                ' The markup percentages are written here and written again with the same format
                ' after the discount amounts.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                '----> 13Nov2020
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, 2)
                ' The discount and markup amounts are shown with two decimals.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt2, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt4, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, 2)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt1, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt2, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt3, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt4, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt5, 2)

                ' Total discount and total markup are written formatted here, and later
                ' overwritten with the unformatted values from the line.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' The per-unit selection name sets which list price becomes RatePerUnit: the main,
                ' alternate or sub-unit price, reformatted with item-price decimals. If the name
                ' matches none of the three units, RatePerUnit keeps the raw value copied earlier.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName

                If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' The net price for each unit is copied with item-price decimals, next to the rate
                ' chosen above.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                '------>
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = (vchData.GridInfo(i).TotalDiscount)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = (vchData.GridInfo(i).AfterDiscount)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = (vchData.GridInfo(i).TotalMarkup)

                ' The amount before tax is formatted to two decimals, while the tax amount is
                ' stored unformatted.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt

                ' TaxType is first written as the line's raw code. The block below replaces it
                ' with a label taken from udtInventryGridDetails(i), not from vchData.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType

                '01APR2020
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(i).Saleman1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(i).Saleman2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(i).Saleman3

                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(i).SalemanMode1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(i).SalemanMode2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(i).SalemanMode3

                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(i).SalemanPer1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(i).SalemanPer2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(i).SalemanPer3

                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(i).SalemanAmt1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(i).SalemanAmt2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(i).SalemanAmt3

                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(i).SpcSalemanApplied1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(i).SpcSalemanApplied2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(i).SpcSalemanApplied3

                ' Tax type codes 0 to 4 become the labels Exempt, Zero Rated, Nil Rated, Non GST
                ' and Taxable. Any other code leaves the raw value written just above.
                If udtInventryGridDetails(i).TaxType = 0 Then 'GST Audit 01APR2020
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(i).TaxType = 1 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(i).TaxType = 2 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(i).TaxType = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(i).TaxType = 4 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                ' The multi-currency amounts, currency code and rate come from the form-level
                ' udtInventryGridDetails(i) rather than from vchData.GridInfo.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(i).AmtBeforTax_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).IGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).ACessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).SGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(i).TaxAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(i).NetAmt_MultiCurr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(i).CurrencyCode
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(i).CurrencyRate


                ' The five discount account names, then the five markup account names, are copied
                ' straight from the line.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(i).DiscountAccount1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(i).DiscountAccount2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(i).DiscountAccount3
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(i).DiscountAccount4
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(i).DiscountAccount5


                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(i).MarkupAccount1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(i).MarkupAccount2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(i).MarkupAccount3
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(i).MarkupAccount4
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(i).MarkupAccount5

                '06SEP2018 
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(i).DiscountAmount1
                ' The per-slot discount and markup amounts are stored unformatted, unlike the
                ' DisAmt and MarkAmt cells above, which are formatted to two decimals.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(i).DiscountAmount2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(i).DiscountAmount3
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(i).DiscountAmount4
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(i).DiscountAmount5

                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(i).MarkupAmount1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(i).MarkupAmount2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(i).MarkupAmount3
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(i).MarkupAmount4
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(i).MarkupAmount5

                '---- > 22JUNE2019 
                KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
                ' The original IGST, CGST and SGST tax categories and their posting accounts are
                ' copied so the row keeps its tax classification.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
                KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST

                KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST
                ''----> 18JUN2020  
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
                ' The cess posting values written here are later put directly into the tran2
                ' update for this row.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

                ' For voucher bases other than work order, requisition, indent, production order
                ' and job order, the row's multi-price list index is synced with the list box.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' The index drops to 0 when the list has exactly one entry or when the stored
                    ' value is -10.
                    If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then vchData.GridInfo(i).ItemMultiPriceLst = 0

                    ' The list box is moved only when the index fits within its items. Setting
                    ' SelectedIndex first makes ListBox1.Text return the entry name that goes into
                    ' the grid. An index that is too large leaves the name cell unchanged.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then

                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text

                    End If

                End If

                ' For voucher type 5 against an indent, the list price is replaced by ItemCosting
                ' for the item, material centre, voucher date and the quantity in the Qty cell.
                ' The net price is set to match, and the row is then recalculated from the
                ' list-price column.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
                ' Val turns the credit-days text into a number. "12" gives 12, "12x" gives 12, and
                ' text with no leading digits gives 0.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = (vchData.GridInfo(i).NotionalAmt)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = (vchData.GridInfo(i).NotionalPer)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo

                '-------> 11DEC2019 BSON
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & i & " and  FormID = '" & FormID & "' ", 1)
                ' If the lookup finds no row, a stub holding only FormID and SrNo is inserted, so
                ' the UPDATE statements below always have a row to change.
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' BSunOtherNature is reset to 0 on every tran2 row of this FormID. Because this
                ' runs for every grid row, the result is the same no matter how many rows are
                ' loaded.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The account-post name in the grid is turned back into a code, and that code is
                ' stored as both ItemAccountPost and AccPostName.
                tmpQry_vchdata = "UPDATE tran2 SET "
                tmpQry_vchdata = tmpQry_vchdata & "ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " "
                tmpQry_vchdata = tmpQry_vchdata & ", AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0)
                tmpQry_vchdata = tmpQry_vchdata & ", SubUnit = " & vchData.GridInfo(i).SubUnit
                tmpQry_vchdata = tmpQry_vchdata & ", AltUnit = " & vchData.GridInfo(i).AltUnit
                tmpQry_vchdata = tmpQry_vchdata & ", MainUnit = " & vchData.GridInfo(i).MainUnit
                ' PerUnitSelection, UnitSelection and FreeUnit are all stored as the main unit
                ' code, matching the grid's Unit cell, which was forced to the main unit.
                tmpQry_vchdata = tmpQry_vchdata & ", PerUnitSelection = " & vchData.GridInfo(i).MainUnit

                tmpQry_vchdata = tmpQry_vchdata & ", UnitSelection = " & vchData.GridInfo(i).MainUnit
                tmpQry_vchdata = tmpQry_vchdata & ", FreeUnit = " & vchData.GridInfo(i).MainUnit


                ' MatCentCode closes the SET list. The WHERE clause limits the update to this
                ' row's SrNo within this FormID.
                tmpQry_vchdata = tmpQry_vchdata & ", MatCentCode = " & vchData.GridInfo(i).MatCentCode & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The cess and additional-cess posting values are put into the statement exactly
                ' as they sit in the grid cells filled from the line.
                tmpQry_vchdata = "UPDATE tran2 SET " & "AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & i & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' Every row gets the same NotionalCalculateOn value, taken from
                ' GlobalTmpNotionalCalOn.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i & " and  FormID = '" & FormID & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' Row settings and the extra-field changes run only after this row's tran2 record
                ' exists and has been updated.
                UpdateRowSetting_Consumed(i, GrdTag_ItmName, 0)

                InsertModifyGridAddFeildChanges(i)

                ' Moving CurrentCell to row i makes CurrentRow.Index equal i. The VchBinItem
                ' statements read it, giving a 1-based GridSrNo, so row 0 becomes GridSrNo 1 even
                ' though its tran2 SrNo is 0.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)

                ' Any existing bin row for this grid row is deleted before the insert, so each row
                ' has exactly one VchBinItem record after loading.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
                ' The insert lists values by position only, so their order must match the column
                ' order of VchBinItem. Each quantity is the main value plus the free value, so
                ' MainQty 10 and FreeMU 2 give 12. CDbl fails on a blank or non-numeric cell, so
                ' these cells must already be filled.
                If txtMatCent2.Visible = False Then
                    ' When the second material-centre box is hidden, both bin columns get the
                    ' default bin of the line's material centre. The net amount fills all three
                    ' amount positions.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' When the second material-centre box is visible, the second bin column uses
                    ' the default bin looked up for vchData.Party. Everything else matches the
                    ' other branch.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            Next

            ' After every row is filled, a second pass recalculates each filled row from its main
            ' quantity and reapplies row settings and extra fields. Rows recalculated this way can
            ' read the values of other rows that are already loaded.
            tmpR1 = 0
            For k = 0 To 999
                tmpR1 = k
                ' This pass stops at the same zero-ItemCode end marker as the load loop.
                If vchData.GridInfo(k).ItemCode = 0 Then Exit For
                GridEditCalculate(GrdTag_MainQty, tmpR1, True)
                UpdateRowSetting_Consumed(tmpR1, GrdTag_ItmName, 0)
                InsertModifyGridAddFeildChanges(tmpR1)
            Next

            '''' Load BS
            For i = 0 To 99
                ' Up to 100 bill sundries are loaded. The loop stops if the array is Nothing or at
                ' the first zero BSCode. It sits inside the main-grid block, so sundries load only
                ' when GridInfo is an array.
                If IsNothing(vchData.GridBSInfo) Then Exit For
                If vchData.GridBSInfo(i).BSCode = 0 Then Exit For

                ' The name, calculation basis, rate, type and amount come from the stored sundry.
                ' The amount uses the currency decimal setting.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(i).BSundryName
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Percentage, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(i).BSType

                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' The two account-post values are passed through the two-decimal currency
                ' formatter before they are written.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPost, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPartyPost, 2)

                ' The way each sundry was entered sets the suffix shown after the rate: a
                ' percentage gives "%", a per-main-quantity basis gives "/MU", and the alternate
                ' and sub-unit bases give "/AU" and "/SU". Any other basis blanks both the suffix
                ' and the rate written above.
                If vchData.GridBSInfo(i).BSPerRs = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf vchData.GridBSInfo(i).BSPerRs = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf vchData.GridBSInfo(i).BSPerRs = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf vchData.GridBSInfo(i).BSPerRs = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
                End If

                ' The multi-currency amount, currency code and rate, and the adjustment value, are
                ' copied unformatted.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(i).BS_MultiCurrency
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(i).BS_CurrCode
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(i).BS_CurrRate
                KpGridW2.Grid.Rows(i).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(i).BS_Adjustment

                ' A sundry whose non-affective flag is 1 gets a star in its row header. The
                ' addition runs before the concatenation, so index 2 shows "3 *".
                If vchData.GridBSInfo(i).BS_NonAffectiveNature = 1 Then KpGridW2.Grid.Rows(i).HeaderCell.Value = (i + 1 & " *").ToString
            Next
        End If

        ' When GridInfoConsumed is not an array, the consumed grid is left as it is and the method
        ' goes straight to the totals.
        If Not IsArray(vchData.GridInfoConsumed) Then
        Else
            ' As in the main grid, j ends at the index of the first zero ItemCode, or at 1000 when
            ' none is found, and then serves as the progress divisor.
            For j = 0 To 999
                If vchData.GridInfoConsumed(j).ItemCode = 0 Then Exit For
            Next
            ' Consumed rows load into KpGridConsumed in index order and stop at the first zero
            ' ItemCode.
            For i = 0 To 999
                If vchData.GridInfoConsumed(i).ItemCode = 0 Then Exit For

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(i).ItemName
                ' If images are enabled, the first consumed item also sets the preview path.
                ' Because it runs after the main grid, its image replaces the main grid's.
                If i = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                If i = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                KpBackScreen1.ProgBar.Visible = True
                ' Progress here is i*100/j over the consumed rows. The empty-first-row case exits
                ' before the division, as in the main grid.
                KpBackScreen1.ProgBar.Value = (i * 100) / j
                Application.DoEvents()

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(i).ItemAliasName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(i).ItemAlias

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(i).AccPostName_name
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(i).ItemPriceCategory
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(i).ItemCode))

                ' Free quantities in the consumed grid follow the same rule as the main grid:
                ' flipped in sign for the first type list, unchanged for the second.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU * (-1)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU * (-1)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU
                End If

                ' Conversion factors, list and rate values, BCN and parameters are copied exactly
                ' as for the main grid.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat((vchData.GridInfoConsumed(i).ConFAU), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat((vchData.GridInfoConsumed(i).ConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(i).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(i).RatePerUnit

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(i).BCN
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5


                ' The free alternate and sub-unit quantities use the same sign lists as the main
                ' grid.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(i).ConFTypeSU
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If


                ' Prices and the three quantities are formatted with the same decimal settings as
                ' the main grid.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' Unlike the main grid, the Unit cell keeps the stored unit name unless the basis
                ' is "Against Work Order". So the Qty branch below can pick the alternate or
                ' sub-unit quantity for other bases.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(i).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(i).MainUnitName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(i).AltUnitName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(i).SubUnitName

                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value ''07Sep2018 
                End If

                ' Qty shows the quantity in the selected unit. For the first type list the free
                ' quantity is shown sign-flipped, and the free unit name is set.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)

                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
                End If
                ''JUL2018 AU/MU
                If vchData.GridInfoConsumed(i).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(i).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
                End If
                ''JAN2019 SU/MU
                If vchData.GridInfoConsumed(i).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value

                End If
                If vchData.GridInfoConsumed(i).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

                End If
                If vchData.GridInfoConsumed(i).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

                End If
                If vchData.GridInfoConsumed(i).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

                End If

                ' Structure names and the material-centre name are copied from the consumed line.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(i).ItemDisStrature
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(i).ItemMarkStrature

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(i).MatCentName

                ' Extra fields come from the same udtAddFieldMultiple_Details(i) entry the main
                ' grid used for row i.
                If IsArray(udtAddFieldMultiple_Details(i).Info) Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
                End If


                ' These are the final free-quantity values with the sign rule applied. The bin
                ' rows below add them to the main quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' These writes go to the same tmpUdtVchInfo indices as the main grid, so for each
                ' shared index the consumed line's extra fields and descriptions are the ones
                ' kept.
                tmpUdtVchInfo(i).AddFld = vchData.GridInfoConsumed(i).AddFld
                tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(i).Desc1
                tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(i).Desc2
                tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(i).Desc3
                tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(i).Desc4
                tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(i).Desc5
                tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(i).Desc6
                tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(i).Desc7
                tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(i).Desc8
                tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(i).Desc9
                tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(i).Desc10
                tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(i).Desc11
                tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(i).Desc12
                tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(i).Desc13
                tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(i).Desc14
                tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(i).Desc15
                tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(i).Desc16
                tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(i).Desc17
                tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(i).Desc18
                tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(i).Desc19
                tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(i).Desc20
                ''-----> 30Jan2017
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5

                ' The net amount uses the currency decimals, and the GST percentages and amounts
                ' use two decimals.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTPer, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceSU, 2)



                ' In the consumed grid the discount percentages use two decimals, not the item
                ' discount setting that the main grid uses.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount1, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount2, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount3, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount4, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount5, 2)
                '21Feb2018
                discountDecimalsetting(i)
                ' Markups are written before and after the discount amounts with the same format,
                ' as in the main grid.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt5, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' The markup amounts are shown with two decimals.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt1, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt2, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt3, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt4, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt5, 2)

                ' The formatted totals written here are later replaced by the raw line values.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalMarkup, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ItemMRP, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' The rate follows the per-unit selection through three separate checks, each
                ' using two decimals. If none match, the raw rate copied earlier stays.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(i).PerUnitSelectionName

                If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, 2)
                End If


                ' The net prices per unit use the item-price decimals.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                '------>
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = (vchData.GridInfoConsumed(i).TotalDiscount)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = (vchData.GridInfoConsumed(i).AfterDiscount)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = (vchData.GridInfoConsumed(i).TotalMarkup)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).AmtBeforeTax, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i).TaxAmt

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(i).HSNCode
                ' TaxType starts as the raw code and is replaced below by a label taken from
                ' udtInventryGridDetails(i).
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(i).TaxType

                '01APR2020
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(i).Saleman1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(i).Saleman2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(i).Saleman3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(i).SalemanMode1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(i).SalemanMode2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(i).SalemanMode3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(i).SalemanPer1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(i).SalemanPer2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(i).SalemanPer3


                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(i).SalemanAmt1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(i).SalemanAmt2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(i).SalemanAmt3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied3

                ' The same 0-4 mapping to tax-type labels is used. Codes outside that range keep
                ' the raw value.
                If udtInventryGridDetails(i).TaxType = 0 Then 'GST Audit 01APR2020
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(i).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(i).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(i).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"

                ElseIf udtInventryGridDetails(i).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                ' The multi-currency columns are read from udtInventryGridDetails(i), the same
                ' form-level entries the main grid used for row i.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(i).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(i).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(i).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(i).CurrencyCode
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(i).CurrencyRate


                ' Discount and markup account names and amounts are copied straight from the
                ' consumed line.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(i).DiscountAccount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(i).DiscountAccount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(i).DiscountAccount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(i).DiscountAccount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(i).DiscountAccount5


                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(i).MarkupAccount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(i).MarkupAccount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(i).MarkupAccount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(i).MarkupAccount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(i).MarkupAccount5

                '06SEP2018 
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(i).DiscountAmount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(i).DiscountAmount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(i).DiscountAmount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(i).DiscountAmount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(i).DiscountAmount5

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(i).MarkupAmount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(i).MarkupAmount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(i).MarkupAmount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(i).MarkupAmount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(i).MarkupAmount5

                ' The tax categories, tax posting accounts and post-sundry adjustment are copied
                ' so the consumed row keeps its tax setup.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(i).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(i).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(i).AccPostTax_SGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(i).ItemAfterBSundryAdjustment

                ' The multi-price index is synced only for bases outside the listed order types.
                ' Here only -10 is turned into 0; unlike the main grid, a list with exactly one
                ' entry does not force index 0.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    If vchData.GridInfoConsumed(i).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(i).ItemMultiPriceLst = 0
                    ' The list box is moved only when the index fits. The selected entry's text
                    ' then becomes the price-list name cell.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(i).ItemMultiPriceLst Then

                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text

                    End If

                End If

                ' For voucher type 5 against an indent, the consumed row's list price becomes the
                ' ItemCosting value for its quantity, and the net price is set to match before the
                ' consumed-grid recalculation is called.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(i).ItemCode, vchData.GridInfoConsumed(i).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate_Consumed(GrdTag_ListPriceMU, 0, False)
                End If
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(i).GrdTag_RefGrpName
                ' Val gives 0 for credit-days text with no leading digits, and the leading number
                ' otherwise.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(i).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = (vchData.GridInfoConsumed(i).NotionalAmt)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = (vchData.GridInfoConsumed(i).NotionalPer)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(i).ItemSerialNo

                '-------> 11DEC2019 BSON
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & i + 1000, 1)
                ' A stub row holding only FormID and SrNo is inserted when missing, so the updates
                ' below always find a row to change.
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' BSunOtherNature is cleared again across all tran2 rows of this FormID, main and
                ' consumed alike.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Account post and unit codes are written as for the main grid, with every
                ' unit-selection column set to the main unit code.
                tmpQry_vchdata = "UPDATE tran2 SET "
                tmpQry_vchdata = tmpQry_vchdata & "ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " "
                tmpQry_vchdata = tmpQry_vchdata & ", AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0)
                tmpQry_vchdata = tmpQry_vchdata & ", SubUnit = " & vchData.GridInfoConsumed(i).SubUnit
                tmpQry_vchdata = tmpQry_vchdata & ", AltUnit = " & vchData.GridInfoConsumed(i).AltUnit
                tmpQry_vchdata = tmpQry_vchdata & ", MainUnit = " & vchData.GridInfoConsumed(i).MainUnit
                tmpQry_vchdata = tmpQry_vchdata & ", PerUnitSelection = " & vchData.GridInfoConsumed(i).MainUnit

                tmpQry_vchdata = tmpQry_vchdata & ", UnitSelection = " & vchData.GridInfoConsumed(i).MainUnit
                tmpQry_vchdata = tmpQry_vchdata & ", FreeUnit = " & vchData.GridInfoConsumed(i).MainUnit


                ' The WHERE clause uses the same i + 1000 serial used when the row was created.
                tmpQry_vchdata = tmpQry_vchdata & ", MatCentCode = " & vchData.GridInfoConsumed(i).MatCentCode & " where SrNo = " & i + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' NotionalCalculateOn gets the same global value as the main rows.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i + 1000 & " and  FormID = '" & FormID & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Row settings and extra-field changes run after the consumed tran2 row is in
                ' place.
                UpdateRowSetting_Consumed(i, GrdTag_ItmName, 0)

                InsertModifyGridAddFeildChanges(i)

                ' Moving CurrentCell makes CurrentRow.Index equal i, so GridSrNo is i + 1001.
                ' Consumed row 0 becomes 1001, one above its tran2 SrNo of 1000, matching the main
                ' grid's one-higher offset.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(i).Cells(0)
                ' Deleting first keeps a single VchBinItem row per consumed grid row.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                ' The bin row layout is the same as the main grid's: main plus free for each unit,
                ' the net amount in all three amount positions, and the second bin taken from the
                ' party's default bin only when the second material-centre box is visible.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            Next

            ' A second pass recalculates each loaded consumed row from its main quantity and
            ' reapplies row settings.
            tmpR1 = 0
            For k = 0 To 999
                tmpR1 = k
                ' This pass stops at a row whose name cell is empty, or at the zero-ItemCode end
                ' marker, whichever comes first.
                If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(k).ItemCode = 0 Then Exit For

                GridEditCalculate_Consumed(GrdTag_MainQty, tmpR1, True)

                UpdateRowSetting_Consumed(tmpR1, GrdTag_ItmName, 0)
            Next
        End If

        ' For the first type list, the quantity totals are shown sign-flipped. With free
        ' quantities enabled, stored totals of -10 and -2 show as "10+2", each formatted.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            lblAllQty.Visible = False
            ' The alternate-unit total is shown only when alternate units are on. The sub-unit
            ' total is added only when both are on. In every other case the label stays hidden.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * (-1), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If


            ' The amount total is never sign-flipped, whatever the voucher type.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' For the second type list, the totals are shown with their stored sign, with the same
            ' free-quantity and alternate/sub-unit label rules.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        ' The net total uses the currency decimals for every voucher type, including types in
        ' neither list.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' The sale type master is reloaded after the grids are filled, and the type-entry handler
        ' is run against it.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        OnEnterSTPT_Type()

        ' GST info is written first. Totals and GST are then recalculated before and after
        ' recbillsun(0, 0), so the final labels reflect the bill sundries loaded above.
        InsertModifyGST_Info()
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)

        UpdateFormTotalLabel(True)
        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Both grids are put back on their first cell after the per-row CurrentCell moves made
        ' while loading.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
    End Sub

End Class
