' Loads references that earlier vouchers have left open into the voucher form's item, bill-sundry
' and consumed grids. It queries the reference table for the chosen vouchers and stages each
' reference that still has an unsettled main quantity as a RefConsolidate row tagged with FormID.
' It then asks MasterStuctures.LoadPendingSaleInvVch_ref_Others for a voucher header built from
' those vouchers. Header, billing and salesman details go into the shared vchData state. Each
' item, sundry and consumed line is written into KpGridW1, KpGridW2 and KpGridConsumed, with the
' form's own recalculation routines run per row. Temporary tran2 and VchBinItem rows are kept in
' step with the grids, and the quantity, amount and net total labels are refreshed last.
Imports System.Data.SqlClient
Imports ADODB
Imports System.Math
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' PendingVchCode is a comma-separated list of voucher codes that is pasted unchanged into a
    ''' SQL IN list, so it must hold at least one code in a form the database accepts. The three
    ''' optional arguments are not read here; they are only passed on to the header loader. The
    ''' method works on shared form state (vchData, InventryVchtype, FormID, ModVchCode, txtType2
    ''' and the three grids). Grid rows are addressed by index and never added, so each grid must
    ''' already hold enough rows for every line the loader returns.
    ''' </summary>
    Private Sub LoadPendingVchData_3Jan_Consolidate(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim PendingVchCodeArr() As String = Split(PendingVchCode, ",")
        Dim PendingItemSrnoArr() As String = Split(PendingItemSrno, ",")

        ' Receives the header built from the pending vouchers; its GridInfo, GridInfoConsumed and
        ' GridBSInfo arrays become vchData's, and its sale type, material centre and billing
        ' fields are copied out one by one.
        Dim tmpUdtVchHeader As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails

        ' Holds the consolidated reference rows, which are read once from first to last to stage
        ' RefConsolidate and then closed before the header loader runs.
        Dim tmpRSAdo_vchRef As New Recordset
        tmpRSAdo_vchRef.CursorLocation = CursorLocationEnum.adUseClient

        ' The outer query wraps the grouped result m and adds ItemPrice: the v21 value of the
        ' tran2 row with trantype 1 that belongs to the reference's originating voucher
        ' (tmpVchode) at its item serial number (tmpItemsrono). As a scalar subquery it must find
        ' at most one such tran2 row; when it finds none, ItemPrice comes back null.
        Dim Tmpstr As String = " select * ,(Select v21 from tran2 where   " & _
                                    " vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice " & _
                                    " from("
        ' Each group of the inner query is one (refcode, v6) pair, with main, alternate and sub
        ' quantities summed over all of that reference's adjustment rows. The net main quantity,
        ' mqty, is what decides below whether the reference is still pending.
        Tmpstr = Tmpstr & "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
        ' tmpPrice is the per-main-unit price of the reference's method 1 row, worked out as
        ' amount divided by MainQty; for example, amount 500 over MainQty 10 gives 50. Like the
        ' lookups that follow, this scalar subquery needs at most one method 1 row per refcode, or
        ' the database rejects the query.
        Tmpstr = Tmpstr & ", (Select (amount/MainQty) from VchItemRef where   " & _
                                " refcode =v.refcode and method = 1 ) as tmpPrice "
        ' tmpVchode is the voucher code of the method 1 row for the reference; the outer query
        ' uses it to find ItemPrice in tran2.
        Tmpstr = Tmpstr & ", (Select vchcode from VchItemRef where   " & _
                                " refcode =v.refcode and method = 1 ) as tmpVchode  "
        ' tmpItemsrono is the item serial number on that method 1 row; the outer query pairs it
        ' with tmpVchode to pick the tran2 line.
        Tmpstr = Tmpstr & ", (Select ItemSrno from VchItemRef where   " & _
                                " refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
        ' ItemCode and MCCode of the method 1 row identify the item and material centre of the
        ' reference, since the grouping itself only keeps refcode and v6.
        Tmpstr = Tmpstr & ", (Select ItemCode from VchItemRef where   " & _
                                " refcode =v.refcode and method = 1 ) as ItemCode "
        Tmpstr = Tmpstr & ", (Select MCCode from VchItemRef where   " & _
                                " refcode =v.refcode and method = 1 ) as MCCode"
        ' tmpSrno carries ParaItemSrno from the method 1 row into RefConsolidate under that name.
        Tmpstr = Tmpstr & ", (Select ParaItemSrno from VchItemRef where   " & _
                                " refcode =v.refcode and method = 1 ) as tmpSrno "

        ' Only rows of the adjustment record type vchData.RectypeAdjustID count, and rows with
        ' method 3 are left out. Their quantities therefore never enter the sums that decide
        ' whether a reference is open.
        Tmpstr = Tmpstr & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and " & " refcode in "
        ' The IN list takes every reference that any row of the pending vouchers touches, so rows
        ' of other vouchers that adjust those same references are summed as well. HAVING
        ' sum(MainQty) <> 0 keeps only open balances: rows holding 10 and -4 give mqty 6 and stay,
        ' while 10 and -10 sum to zero and the reference is dropped.
        Tmpstr = Tmpstr & " ( select v.refcode from vchitemref as v where" & _
                          "          " & vbTab & "vchcode in (" & PendingVchCode & ")) group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        ' The recordset built above is replaced by the one C_EQ returns, and the loop below reads
        ' that one.
        tmpRSAdo_vchRef = _
               C_EQ.RunSqlQueryReturn(Tmpstr, 1)
        ' The delete carries no FormID filter, so it empties the whole RefConsolidate table before
        ' this form's rows are restaged.
        C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate", 1)
        ' One insert is built and run per open reference. If the query returns no rows,
        ' RefConsolidate stays empty and the header loader is still called.
        While tmpRSAdo_vchRef.EOF = False
            ' A fresh column list per row keeps columns and values from the previous reference out
            ' of this row's insert.
            Dim TmpGalaxy = New List(Of Galaxy)
            Tmpstr = ""
            ' FormID is the only value passed through KP_StringValue; every other column gets the
            ' raw recordset field value, including null for a reference that has no method 1 row.
            TmpGalaxy.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            TmpGalaxy.Add(New Galaxy("RefCode", tmpRSAdo_vchRef.Fields("RefCode").Value))
            TmpGalaxy.Add(New Galaxy("V6", tmpRSAdo_vchRef.Fields("V6").Value))
            TmpGalaxy.Add(New Galaxy("tmpprice", tmpRSAdo_vchRef.Fields("tmpprice").Value))
            TmpGalaxy.Add(New Galaxy("tmpVchode", tmpRSAdo_vchRef.Fields("tmpVchode").Value))
            TmpGalaxy.Add(New Galaxy("tmpItemsrono", tmpRSAdo_vchRef.Fields("tmpItemsrono").Value))
            TmpGalaxy.Add(New Galaxy("tmpSrno", tmpRSAdo_vchRef.Fields("tmpSrno").Value))
            TmpGalaxy.Add(New Galaxy("mqty", tmpRSAdo_vchRef.Fields("mqty").Value))
            TmpGalaxy.Add(New Galaxy("aqty", tmpRSAdo_vchRef.Fields("aqty").Value))
            TmpGalaxy.Add(New Galaxy("sqty", tmpRSAdo_vchRef.Fields("sqty").Value))
            TmpGalaxy.Add(New Galaxy("itemcode", tmpRSAdo_vchRef.Fields("itemcode").Value))
            TmpGalaxy.Add(New Galaxy("mccode", tmpRSAdo_vchRef.Fields("mccode").Value))
            ' ItemPrice is the column added by the outer query; the other columns come from the
            ' grouped subquery m.
            TmpGalaxy.Add(New Galaxy("ItemPrice", tmpRSAdo_vchRef.Fields("ItemPrice").Value))
            Tmpstr = ""
            ' The insert text names its columns explicitly, so RefConsolidate may have further
            ' columns as long as they accept a missing value.
            Tmpstr = Tmpstr & "Insert into  RefConsolidate ("
            ' Column names and values come from two loops over the same list in the same order, so
            ' each value lines up with its name. Adding a column takes only one more Add call
            ' above.
            For i As Integer = 0 To TmpGalaxy.Count - 1
                ' A comma goes before every entry except the first: the thirteen columns give
                ' twelve separators in each list.
                If i > 0 Then
                    Tmpstr = Tmpstr & ","
                End If
                Tmpstr = Tmpstr & TmpGalaxy(i).ColumnName
            Next
            Tmpstr = Tmpstr & ") values ("
            For i As Integer = 0 To TmpGalaxy.Count - 1
                If i > 0 Then
                    Tmpstr = Tmpstr & ","
                End If
                ' ColumnValue is joined into the VALUES list with no quoting or conversion here,
                ' so each value has to arrive from Galaxy already written as a SQL literal.
                Tmpstr = Tmpstr & TmpGalaxy(i).ColumnValue
            Next
            Tmpstr = Tmpstr & " )"
            ' Each insert runs as its own statement. A failure on one reference raises before
            ' MoveNext, and the rows already inserted stay in the table.
            C_EQ.RunTmpSqlQueryExecute(Tmpstr, 1)
            tmpRSAdo_vchRef.MoveNext()
        End While
        ' The recordset is closed once every reference is staged, before the loader is called.
        tmpRSAdo_vchRef.Close()

        ' The loader runs after RefConsolidate has been refilled and receives the same FormID that
        ' tags those rows, along with the voucher list, voucher type, the code of the voucher
        ' being modified, the adjustment record type and the optional filters.
        tmpUdtVchHeader = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ' vchData takes the three arrays from the returned header. Every later loop reads vchData,
        ' so all grid contents come from this header.
        vchData.GridInfo = tmpUdtVchHeader.GridInfo
        vchData.GridInfoConsumed = tmpUdtVchHeader.GridInfoConsumed
        vchData.GridBSInfo = tmpUdtVchHeader.GridBSInfo

        ' Salesman details are taken from the shared MasterStuctures.udtVchSalemanDetail rather
        ' than from the returned header. Each of the three salesman slots has five fields: whether
        ' it is specified, the name, the mode, the commission rate and the commission amount.
        vchData.udtSalesman.SpecifySalesman1 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman1
        vchData.udtSalesman.SalesmanName1 = MasterStuctures.udtVchSalemanDetail.SalesmanName1
        vchData.udtSalesman.Mode1 = MasterStuctures.udtVchSalemanDetail.Mode1
        vchData.udtSalesman.Commission1 = MasterStuctures.udtVchSalemanDetail.Commission1
        vchData.udtSalesman.CommissionAmt1 = MasterStuctures.udtVchSalemanDetail.CommissionAmt1

        vchData.udtSalesman.SpecifySalesman2 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman2
        vchData.udtSalesman.SalesmanName2 = MasterStuctures.udtVchSalemanDetail.SalesmanName2
        vchData.udtSalesman.Mode2 = MasterStuctures.udtVchSalemanDetail.Mode2
        vchData.udtSalesman.Commission2 = MasterStuctures.udtVchSalemanDetail.Commission2
        vchData.udtSalesman.CommissionAmt2 = MasterStuctures.udtVchSalemanDetail.CommissionAmt2

        vchData.udtSalesman.SpecifySalesman3 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman3
        vchData.udtSalesman.SalesmanName3 = MasterStuctures.udtVchSalemanDetail.SalesmanName3
        vchData.udtSalesman.Mode3 = MasterStuctures.udtVchSalemanDetail.Mode3
        vchData.udtSalesman.Commission3 = MasterStuctures.udtVchSalemanDetail.Commission3
        vchData.udtSalesman.CommissionAmt3 = MasterStuctures.udtVchSalemanDetail.CommissionAmt3


        ' The sale or purchase type code is shown by name in txtSaleType, and STypes is reloaded
        ' from that type's master record with 0 as the second argument.
        vchData.SalePurType = tmpUdtVchHeader.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The voucher-level material centre is stored as a code in vchData and shown by name.
        vchData.MatCent = tmpUdtVchHeader.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(tmpUdtVchHeader.MatCent)

        ' The thirteen billing fields are copied one at a time from the header into
        ' vchData.udtBillingDetail.
        vchData.udtBillingDetail.AadharNo = tmpUdtVchHeader.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = tmpUdtVchHeader.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = tmpUdtVchHeader.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = tmpUdtVchHeader.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = tmpUdtVchHeader.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = tmpUdtVchHeader.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = tmpUdtVchHeader.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = tmpUdtVchHeader.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = tmpUdtVchHeader.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = tmpUdtVchHeader.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = tmpUdtVchHeader.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = tmpUdtVchHeader.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = tmpUdtVchHeader.udtBillingDetail.TypeDealer


        ' The GST report detail is filled from vchData after the copy above, so both structures
        ' end up with the same thirteen values. This block must stay after the billing copy, or it
        ' would pick up the billing details that were there before this load.
        MasterStuctures.udtVchGSTReportDetail.AadharNo = vchData.udtBillingDetail.AadharNo
        MasterStuctures.udtVchGSTReportDetail.Add1 = vchData.udtBillingDetail.Add1
        MasterStuctures.udtVchGSTReportDetail.Add2 = vchData.udtBillingDetail.Add2
        MasterStuctures.udtVchGSTReportDetail.Add3 = vchData.udtBillingDetail.Add3
        MasterStuctures.udtVchGSTReportDetail.Add4 = vchData.udtBillingDetail.Add4
        MasterStuctures.udtVchGSTReportDetail.EmailName = vchData.udtBillingDetail.EmailName
        MasterStuctures.udtVchGSTReportDetail.GSTReportBasis = vchData.udtBillingDetail.GSTReportBasis
        MasterStuctures.udtVchGSTReportDetail.GSTTin = vchData.udtBillingDetail.GSTTin
        MasterStuctures.udtVchGSTReportDetail.ITPan = vchData.udtBillingDetail.ITPan
        MasterStuctures.udtVchGSTReportDetail.MobileNo = vchData.udtBillingDetail.MobileNo
        MasterStuctures.udtVchGSTReportDetail.PartyName = vchData.udtBillingDetail.PartyName
        MasterStuctures.udtVchGSTReportDetail.StateName = vchData.udtBillingDetail.StateName
        MasterStuctures.udtVchGSTReportDetail.TypeDealer = vchData.udtBillingDetail.TypeDealer


        Dim iCntItem As Integer
        For iCntItem = 0 To 999
            If vchData.GridInfo(iCntItem).ItemCode = 0 Then
                Exit For
            End If
        Next
        ' Fills one grid row per item line and stops at the same ItemCode 0 sentinel. Every line
        ' handled inside the body therefore comes before that sentinel, so iCntItem is at least i
        ' + 1 and the progress division always has a positive divisor.
        For i As Integer = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If
            ' The item name is written first because the image path below is built from this cell.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first line sets the preview images; the file is the item name plus .jpg
            ' inside ImgItmFolder.
            If i = 0 And ItemImage.Enabled = True Then

                ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            If i = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is the share of lines done before this one: with 4 lines the bar shows 0,
            ' 25, 50 and 75 and never reaches 100 inside the loop.
            KpBackScreen1.ProgBar.Value = (i * 100) / iCntItem
            ' DoEvents repaints the progress bar during a long load, but it also lets other queued
            ' form events run before the row is finished.
            System.Windows.Forms.Application.DoEvents()
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
            ' The group column shows the name of the item's parent group, found by turning the
            ' item code into its parent group code and that code into a name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

            ' Free quantities change sign by voucher type. For types 9, 11, 12, 40, 41, 5, 31, 26
            ' and 10 the stored value is negated, so a stored FreeMU of -3 shows as 3. For types
            ' 2, 32, 8, 6, 4, 39, 13, 27 and 3 it is shown as stored. Any other type leaves these
            ' cells untouched.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU * -1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU
            End If

            ' The conversion factors are formatted with the decimal counts of the alternate and
            ' sub units, not the main quantity setting.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = _
            KPQuantityFormat(vchData.GridInfo(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = _
                        KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            ' FreeAU follows the same sign rule, formatted with QtyDecimal; it is written again
            ' further down.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = _
                KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = _
                KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If


            ' ConFTypeSU first receives the raw code; the block further down replaces it with
            ' unit-pair text when the code is 0 to 3.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = _
               KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = _
                    KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = _
                    KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' List and net prices use ItemPriceDecimal, while main, alternate and sub quantities
            ' each use their own decimal count.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' The unit column first gets the line's selected unit name, then the three unit names
            ' that the quantity and rate choices compare against.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName

            ' The unit column is overwritten with the main unit. This makes the following
            ' comparison match the main unit first, so Qty shows MainQty with QtyDecimal whatever
            ' unit the line carried.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            ' The same two voucher-type sets decide the sign of FreeQty and whether the free unit
            ' name is filled; the Qty choice is identical in both branches.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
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


            ' ConFTypeAU picks the direction of the alternate-to-main pair text: 0 gives
            ' alternate/main and 1 gives main/alternate, so with Box and Pcs, code 0 shows
            ' Box/Pcs. Any other code leaves whatever the cell held before.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If


            ' ConFTypeSU codes 0 to 3 give sub/alternate, alternate/sub, sub/main and main/sub.
            ' Any other code leaves the raw code written above.
            If vchData.GridInfo(i).ConFTypeSU = 0 Then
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

            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName

            ' The three additional numeric fields come from the first Info entry of the form's
            ' per-row additional-field details, and only when that row's Info array has been
            ' allocated.
            If IsArray(udtAddFieldMultiple_Details(i).Info) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If

            ' The three free quantity cells are written once more with the sign rule and
            ' QtyDecimal, so these formatted values replace the raw FreeMU written earlier. This
            ' set lists each type once; it has the same members as the earlier sets.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If


            ' tmpUdtVchInfo keeps the per-row additional fields and twenty description values that
            ' the grid does not show, at the same row index as the grid.
            tmpUdtVchInfo(i).AddFld = vchData.GridInfo(i).AddFld


            ' The descriptions map one-to-one, Desc1 to ItemDesc(0) through Desc20 to
            ' ItemDesc(19), so ItemDesc must hold at least twenty entries.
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

            ' The five parameter cells are written again with the same values set earlier in the
            ' row.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            ' Net amount uses the company currency decimal setting; GST percentages and amounts
            ' are fixed at two decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)


            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            ' Alternate and sub list prices and the five discount percentages are fixed at two
            ' decimals here.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5, 2)

            ' discountDecimalsetting runs right after the discount percentages are written for row
            ' i, so it sees this row's values; the markup percentages follow with
            ' ItemDiscountPriceDecimal.
            discountDecimalsetting(i)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)


            ' The discount amounts are fixed at two decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, 2)

            ' The markup percentages are written again with the same format. Markup amounts, total
            ' discount, total markup and the GST amounts follow, the last again fixed at two
            ' decimals.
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
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            ' MRP is shown with two decimals, and the net price for all units is written again
            ' with ItemPriceDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' The rate column follows the per-unit selection by comparing unit names. If the
            ' selection equals the alternate unit name, for example, the rate is the alternate
            ' list price already shown in its cell, reformatted with ItemPriceDecimal. A selection
            ' that matches no unit keeps the raw RatePerUnit written earlier.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If


            ' Net prices per main, alternate and sub unit use ItemPriceDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


            ' Total discount, after-discount value and total markup are written as raw values
            ' here, replacing the two-decimal text set a few steps earlier.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount


            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup

            ' Amount before tax is formatted, while tax amount, HSN code and tax type go in raw;
            ' the tax type is replaced with text further down.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType


            ' Each of the three salesman slots has name, mode, percentage, amount and an applied
            ' flag on the row.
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


            ' Tax type text comes from MasterStuctures.udtInventryGridDetails at the same index as
            ' the grid row, so that array must be in step with vchData.GridInfo. Codes 0 to 4
            ' become Exempt, Zero Rated, Nil Rated, Non GST and Taxable; any other code keeps the
            ' raw value written above.
            If MasterStuctures.udtInventryGridDetails(i).TaxType = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf MasterStuctures.udtInventryGridDetails(i).TaxType = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(i).TaxType = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(i).TaxType = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf MasterStuctures.udtInventryGridDetails(i).TaxType = 4 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            ' The multi-currency amounts, currency code and rate also come from
            ' MasterStuctures.udtInventryGridDetails, not from vchData.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = MasterStuctures.udtInventryGridDetails(i).CurrencyCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = MasterStuctures.udtInventryGridDetails(i).CurrencyRate


            ' Account names and amounts for the five discount and five markup slots are copied
            ' without formatting.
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

            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(i).DiscountAmount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(i).DiscountAmount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(i).DiscountAmount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(i).DiscountAmount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(i).DiscountAmount5

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(i).MarkupAmount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(i).MarkupAmount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(i).MarkupAmount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(i).MarkupAmount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(i).MarkupAmount5

            ' The original IGST, CGST and SGST tax categories and the account each tax posts to
            ' are kept on the row.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST

            ' Cess and additional cess posting accounts are kept on the row beside the GST
            ' postings.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

            ' Price-list selection is skipped for Against Work Order, Requisition, Indent,
            ' Production Order and Job Order vouchers. For other voucher kinds, a stored value of
            ' -10, or a price list with exactly one entry, is treated as index 0.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(i).ItemMultiPriceLst = 0
                End If
                ' The stored index is used only when it lies inside the list. With three lists, a
                ' stored 2 selects the third and writes its name, while a stored 5 is skipped and
                ' the cell keeps the raw 5.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' For type 5 vouchers against an indent, the main-unit list price is replaced by the
            ' item's cost at the line's material centre on the voucher date for the shown
            ' quantity. The net price takes the same value at two decimals.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)

                ' The row is then recalculated from the new list price, so its amounts follow the
                ' cost instead of the loaded price.
                GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
            End If
            ' Credit days go through Val, so non-numeric text becomes 0. The notional amount and
            ' percentage go through CDbl, which raises on text it cannot convert.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i).NotionalAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i).NotionalPer)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo
            ' Update_GridValues recalculates the row from its quantity. The add-field changes,
            ' form totals and GST settings for row i follow, so the total labels are refreshed
            ' after every row.
            Update_GridValues(i, GrdTag_Qty, False, True, True, False)

            InsertModifyGridAddFeildChanges(i)
            UpdateFormTotalLabel(True)
            UpdateGSTSetting(i, 0, False)

            ' Moving the current cell to row i makes CurrentRow.Index equal i; the bin statements
            ' below read that index, so this step must come first.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)

            ' The bin row for this line, GridSrNo i + 1, is deleted before being inserted again,
            ' so reloading leaves exactly one row per line and form.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where " & _
                                    " FormID = '" & FormID & "'" & " and " & _
                                    "  GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' Both bin codes are the default bin of the line's material centre when txtMatCent2 is
            ' hidden. When it is shown, the second bin code is worked out from the voucher party
            ' instead.
            If txtMatCent2.Visible = False Then 'For avoiding sql error
                ' VALUES are positional: FormID, grid serial, 1, item, material centre, two bin
                ' codes, main, alternate and sub quantities each with their free quantity added,
                ' the net amount three times, then 0 and 0. Main 10 with free 2 gives 12. The
                ' order must match the VchBinItem columns, and CDbl needs numeric text in every
                ' cell it reads.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & _
                                       "VALUES ('" & FormID & "'," & _
                                       (KpGridW1.Grid.CurrentRow.Index + 1) & _
                                       ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & _
                                       " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & _
                                       C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                       C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                       CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                       CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                       CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                       CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                       CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                       CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' The same positional insert as above, except that the second bin code is taken
                ' from vchData.Party rather than from the line's material centre.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & _
                                      "VALUES ('" & FormID & "'," & _
                                      (KpGridW1.Grid.CurrentRow.Index + 1) & _
                                      ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & _
                                      " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & _
                                      C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                      C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
                                      CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                      CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                      CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                      CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                      CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                      CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

        Next

        Dim BsundryNo As Integer = 0
        Dim iCntBS As Integer
        ' Fills up to 100 bill-sundry rows. The loop stops when the array was never assigned or at
        ' the first row whose BSCode is 0.
        For iCntBS = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then
                Exit For
            End If

            If vchData.GridBSInfo(iCntBS).BSCode = 0 Then
                Exit For
            End If

            ' Sundry name, the calculate-on basis and the rate are copied; the basis is written
            ' twice with the same value.
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(iCntBS).BSundryName
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(iCntBS).Calculate
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(iCntBS).Percentage, 2)
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(iCntBS).Calculate

            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(iCntBS).BSType

            ' The amount uses the currency decimal setting, and the two posting columns are
            ' formatted through KPCurrencyFormat at two decimals.
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(iCntBS).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(iCntBS).AccountPost, 2)
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(iCntBS).AccountPartyPost, 2)


            ' The rate unit shows as %, /MU, /AU or /SU according to how the sundry is fed. Any
            ' other feed blanks both the unit and the rate, so a lump-sum sundry shows no rate.
            If vchData.GridBSInfo(iCntBS).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(iCntBS).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(iCntBS).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(iCntBS).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAtRate).Value = ""
            End If

            ' The multi-currency amount, currency code and rate are copied raw.
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(iCntBS).BS_MultiCurrency
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(iCntBS).BS_CurrCode
            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(iCntBS).BS_CurrRate


            KpGridW2.Grid.Rows(iCntBS).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(iCntBS).BS_Adjustment

            ' A sundry whose non-affective nature flag is 1 gets a starred row header: the third
            ' row, index 2, shows 3 *.
            If vchData.GridBSInfo(iCntBS).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(iCntBS).HeaderCell.Value = CStr(iCntBS + 1) & " *".ToString()

            End If
        Next

        ' The tax command runs after every sundry row is on screen and before the second pass
        ' recalculates them.
        CallCmdTaxF4click()
        ' Second pass over the same rows and stop rules. NewItemSkip_Function is set to True
        ' before each sundry row is recalculated from its amount, and it is left True after the
        ' loop.
        For iCntBS = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then
                Exit For
            End If

            If vchData.GridBSInfo(iCntBS).BSCode = 0 Then
                Exit For
            End If
            NewItemSkip_Function = True
            UpdateBSunRowSetting(iCntBS, GrdTag_BSAmount, True, True)
        Next

        ' The consumed grid is filled only when the loader returned a consumed array.
        If IsArray(vchData.GridInfoConsumed) Then

            Dim iCntConsumed As Integer
            ' Counts consumed lines up to the first ItemCode 0, the same way the item count works,
            ' and the count is used only as the progress divisor.
            For iCntConsumed = 0 To 999
                If vchData.GridInfoConsumed(iCntConsumed).ItemCode = 0 Then
                    Exit For
                End If
            Next
            ' Fills one consumed-grid row per line using the same sentinel, so iCntConsumed is at
            ' least d + 1 inside the body.
            For d As Integer = 0 To 999
                If vchData.GridInfoConsumed(d).ItemCode = 0 Then
                    Exit For
                End If
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(d).ItemName
                ' When both grids have lines, this write replaces the item grid's first image with
                ' the first consumed item's image, since it runs later.
                If d = 0 And ItemImage.Enabled = True Then

                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                If d = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = (d * 100) / iCntConsumed
                System.Windows.Forms.Application.DoEvents()
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(d).ItemAliasName
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(d).ItemAlias
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(d).AccPostName_name
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(d).ItemPriceCategory
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(d).ItemCode))

                ' Consumed free quantities use the same two voucher-type sets and sign rule as the
                ' item grid.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(d).FreeMU * -1

                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(d).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(d).FreeMU
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(d).FreeMU
                End If

                ' Conversion factors, list price for all units, rate, BCN and the five parameters
                ' are copied as in the item grid.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFAU).Value = _
                KPQuantityFormat(vchData.GridInfoConsumed(d).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFSU).Value = _
                            KPQuantityFormat(vchData.GridInfoConsumed(d).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(d).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(d).RatePerUnit
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(d).BCN
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(d).Para1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(d).Para2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(d).Para3
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(d).Para4
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(d).Para5

                ' FreeAU and, further down, FreeSU follow the same sign rule and are formatted
                ' with QtyDecimal.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeAU).Value = _
                    KPQuantityFormat(vchData.GridInfoConsumed(d).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeAU).Value = _
                    KPQuantityFormat(vchData.GridInfoConsumed(d).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If


                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFSU).Value = _
                            KPQuantityFormat(vchData.GridInfoConsumed(d).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(d).ConFTypeSU


                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeSU).Value = _
                        KPQuantityFormat(vchData.GridInfoConsumed(d).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeSU).Value = _
                        KPQuantityFormat(vchData.GridInfoConsumed(d).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If


                ' Prices and quantities use the same decimal settings as the item grid.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' The four unit names are copied first so the unit comparison below has values to
                ' work with.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(d).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(d).MainUnitName
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(d).AltUnitName
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(d).SubUnitName
                ' Only Against Work Order forces the consumed unit to the main unit. Otherwise the
                ' line's own unit name picks MainQty, AltQty or SubQty for Qty, and a name that
                ' matches none leaves Qty unset.
                If txtType2.TextBox1.Text = "Against Work Order" Then

                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value
                End If
                ' The voucher-type sets again choose the sign of FreeQty and whether the free unit
                ' name is filled.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(d).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(d).FreeUnitName
                End If


                ' Unit-pair text for the consumed rows uses the same code meanings as the item
                ' grid.
                If vchData.GridInfoConsumed(d).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(d).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value
                End If


                If vchData.GridInfoConsumed(d).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(d).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value
                End If
                If vchData.GridInfoConsumed(d).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(d).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value
                End If

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(d).ItemDisStrature
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(d).ItemMarkStrature
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(d).MatCentName

                ' The additional numeric fields are read from the same per-row details array as
                ' the item grid, at index d.
                If IsArray(udtAddFieldMultiple_Details(d).Info) Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(d).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(d).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(d).Info(0).AddfldNumber3
                End If

                ' The three free quantity cells are rewritten formatted with QtyDecimal under the
                ' sign rule.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(d).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' Consumed additional fields and descriptions are written into the same
                ' tmpUdtVchInfo array, at the same indices the item loop uses.
                tmpUdtVchInfo(d).AddFld = vchData.GridInfoConsumed(d).AddFld


                tmpUdtVchInfo(d).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(d).Desc1
                tmpUdtVchInfo(d).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(d).Desc2
                tmpUdtVchInfo(d).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(d).Desc3
                tmpUdtVchInfo(d).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(d).Desc4
                tmpUdtVchInfo(d).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(d).Desc5
                tmpUdtVchInfo(d).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(d).Desc6
                tmpUdtVchInfo(d).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(d).Desc7
                tmpUdtVchInfo(d).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(d).Desc8
                tmpUdtVchInfo(d).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(d).Desc9
                tmpUdtVchInfo(d).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(d).Desc10

                tmpUdtVchInfo(d).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(d).Desc11
                tmpUdtVchInfo(d).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(d).Desc12
                tmpUdtVchInfo(d).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(d).Desc13
                tmpUdtVchInfo(d).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(d).Desc14
                tmpUdtVchInfo(d).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(d).Desc15
                tmpUdtVchInfo(d).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(d).Desc16
                tmpUdtVchInfo(d).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(d).Desc17
                tmpUdtVchInfo(d).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(d).Desc18
                tmpUdtVchInfo(d).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(d).Desc19
                tmpUdtVchInfo(d).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(d).Desc20

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(d).Para1

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(d).Para2

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(d).Para3

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(d).Para4

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(d).Para5

                ' Net amount uses the currency decimals; GST percentages and amounts, alternate
                ' and sub list prices and discounts are fixed at two decimals.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).SGSTPer, 2)


                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).ListPriceSU, 2)


                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Discount1, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Discount2, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Discount3, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Discount4, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Discount5, 2)


                ' discountDecimalsetting is called with the consumed row index d, after this row's
                ' discount percentages are written.
                discountDecimalsetting(d)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).DisAmt5, 2)

                ' Markup percentages are written twice with the same format, then markup amounts,
                ' totals, GST amounts and MRP.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markamt1, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markamt2, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markamt3, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markamt4, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).Markamt5, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).TotalMarkup, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).ItemMRP, 2)

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' The rate follows the per-unit selection, but here with fixed two decimals and
                ' three separate tests. If two unit names are equal, the last matching test wins:
                ' with the alternate and sub unit both named Box, the sub list price is used.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(d).PerUnitSelectionName
                If KpGridConsumed.Grid.Rows(d).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceMU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(d).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceAU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(d).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceSU).Value, 2)
                End If

                ' Net prices per unit use ItemPriceDecimal.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


                ' Total discount, after-discount value and total markup are written raw, replacing
                ' the formatted text above.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(d).TotalDiscount
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(d).AfterDiscount


                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(d).TotalMarkup

                ' Amount before tax is formatted; tax amount, HSN code and the raw tax type
                ' follow, and the tax type is replaced with text below.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(d).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(d).TaxAmt
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(d).HSNCode
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(d).TaxType

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(d).Saleman1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(d).Saleman2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(d).Saleman3

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(d).SalemanMode1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(d).SalemanMode2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(d).SalemanMode3

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(d).SalemanPer1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(d).SalemanPer2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(d).SalemanPer3

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(d).SalemanAmt1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(d).SalemanAmt2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(d).SalemanAmt3

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(d).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(d).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(d).SpcSalemanApplied3


                ' Tax type text comes from MasterStuctures.udtInventryGridDetails at index d with
                ' the same code meanings; unknown codes keep the raw value.
                If MasterStuctures.udtInventryGridDetails(d).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf MasterStuctures.udtInventryGridDetails(d).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf MasterStuctures.udtInventryGridDetails(d).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf MasterStuctures.udtInventryGridDetails(d).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf MasterStuctures.udtInventryGridDetails(d).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                ' Multi-currency values are also taken from MasterStuctures.udtInventryGridDetails
                ' at index d.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_IGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_SGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_TaxAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(d).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CurrencyCode).Value = MasterStuctures.udtInventryGridDetails(d).CurrencyCode
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_CurrencyRate).Value = MasterStuctures.udtInventryGridDetails(d).CurrencyRate

                ' Discount and markup account names and amounts are copied raw, as in the item
                ' grid.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(d).DiscountAccount1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(d).DiscountAccount2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(d).DiscountAccount3
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(d).DiscountAccount4
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(d).DiscountAccount5

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(d).MarkupAccount1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(d).MarkupAccount2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(d).MarkupAccount3
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(d).MarkupAccount4
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(d).MarkupAccount5

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(d).DiscountAmount1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(d).DiscountAmount2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(d).DiscountAmount3
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(d).DiscountAmount4
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(d).DiscountAmount5

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(d).MarkupAmount1
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(d).MarkupAmount2
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(d).MarkupAmount3
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(d).MarkupAmount4
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(d).MarkupAmount5

                ' The original tax categories, tax posting accounts and the after-sundry
                ' adjustment are kept on the consumed row; cess postings are not set here.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(d).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(d).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(d).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(d).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(d).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(d).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(d).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(d).ItemMultiPriceLst
                ' The same voucher kinds skip price-list selection, but here only a stored -10 is
                ' reset to 0; a one-entry list does not force index 0.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    If vchData.GridInfoConsumed(d).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(d).ItemMultiPriceLst = 0
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(d).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(d).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(d).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' For type 5 vouchers against an indent, the consumed line's list price becomes
                ' the item's cost for its quantity, material centre and voucher date, and the row
                ' is recalculated from it.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then

                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(d).ItemCode, vchData.GridInfoConsumed(d).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(d).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ListPriceMU).Value, 2)

                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If
                ' Reference group, credit days, notional values and item serial are set as in the
                ' item grid; Val turns non-numeric days into 0.
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(d).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(d).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(d).NotionalAmt)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(d).NotionalPer)
                KpGridConsumed.Grid.Rows(d).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(d).ItemSerialNo

                ' Each consumed row has a temporary tran2 row at SrNo d + 1000 for this form, so
                ' consumed row 0 uses 1000. The row is inserted only when the select finds none,
                ' which keeps reloads from duplicating it.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & d + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & d + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' BSunOtherNature is reset to 0 on every tran2 row of this form, not just the
                ' consumed one, and this is repeated on each pass.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  " & _
                "where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Writes the posting account code, found from the account name shown on the row,
                ' into both ItemAccountPost and AccPostName. The unit codes and material centre
                ' follow; PerUnitSelection, UnitSelection and FreeUnit all take the main unit
                ' code.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & _
                C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                " , AccPostName = " & _
                C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(d).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                ", SubUnit = " & vchData.GridInfoConsumed(d).SubUnit & _
                ", AltUnit = " & vchData.GridInfoConsumed(d).AltUnit & _
                ", MainUnit = " & vchData.GridInfoConsumed(d).MainUnit & _
                ", PerUnitSelection = " & vchData.GridInfoConsumed(d).MainUnit & _
                ", UnitSelection = " & vchData.GridInfoConsumed(d).MainUnit & _
                ", FreeUnit = " & vchData.GridInfoConsumed(d).MainUnit & _
                ", MatCentCode = " & vchData.GridInfoConsumed(d).MatCentCode & _
                " where SrNo = " & d + 1000 & _
                " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' The notional calculation basis is the form-wide GlobalTmpNotionalCalOn value,
                ' the same for every consumed row.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & _
                                                                              " where SrNo = " & d + 1000 & _
                                     " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Row settings run after the tran2 row is updated, then the additional-field
                ' changes for the same index.
                UpdateRowSetting_Consumed(d, GrdTag_ItmName, 0)

                InsertModifyGridAddFeildChanges(d)

                ' Moving the current cell sets CurrentRow.Index to d. Bin rows for consumed lines
                ' use GridSrNo index + 1001, so consumed row 0 is 1001 and cannot clash with item
                ' rows 1 to 1000.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(d).Cells(0)
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where " & _
                                         " FormID = '" & FormID & "'" & " and  " & _
                                         "GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                ' Same bin choice as the item grid: both bins come from the line's material centre
                ' unless txtMatCent2 is shown, in which case the second bin comes from the party.
                If txtMatCent2.Visible = False Then 'For avoiding sql error
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & _
                                            "VALUES ('" & FormID & "'," & _
                                            (KpGridConsumed.Grid.CurrentRow.Index + 1001) & _
                                            ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & _
                                            " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
                                            C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                            C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else

                    ' Positional insert with the party-based second bin; quantities include free
                    ' quantities, and the net amount fills three columns.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & _
                                          "VALUES ('" & FormID & "'," & _
                                          (KpGridConsumed.Grid.CurrentRow.Index + 1001) & _
                                          ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & _
                                          " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
                                          C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                          C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
                                          CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                          CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                          CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                          CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                          CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                          CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If

            Next

            ' A final pass recalculates every consumed row once all of them are in place. It stops
            ' at the first row with an empty item name cell or ItemCode 0; tmpR1 always equals
            ' tmpR.
            Dim tmpR1 As Integer = 0
            For tmpR As Integer = 0 To 999
                tmpR1 = tmpR
                If KpGridConsumed.Grid.Rows(tmpR).Cells(GrdTag_ItmName).Value = Nothing Then
                    Exit For

                End If

                If vchData.GridInfoConsumed(tmpR).ItemCode = 0 Then
                    Exit For
                End If
                ' Each row is recalculated from its main quantity, then its row settings are
                ' applied again.
                GridEditCalculate_Consumed(GrdTag_MainQty, tmpR1, True)

                UpdateRowSetting_Consumed(tmpR1, GrdTag_ItmName, 0)
            Next
        End If

        ' Total labels use the voucher-type sets: the first set shows negated totals, so stored
        ' totals of -12 and free -2 appear as 12+2 when free quantity is enabled. Voucher types in
        ' neither set keep their earlier quantity and amount labels.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False

            ' The extra quantity label shows only when alternate units are enabled: (AU: x) alone,
            ' or (AU: x SU: y) when sub units are enabled too. It stays hidden otherwise.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True

            End If
            ' The amount total is not negated for either set and uses the currency decimals.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' For the second set, the quantity totals are shown as stored, with the free quantity
            ' appended when free quantity is enabled.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False

            ' The same alternate and sub unit settings decide the extra label, without sign
            ' change.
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
        ' The net total label is refreshed for every voucher type, including those in neither set.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
    End Sub

End Class
