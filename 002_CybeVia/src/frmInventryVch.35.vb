' Loads the rows behind a list of pending references into the voucher form, for references whose
' summed MainQty is not zero. The open totals per reference go into the RefConsolidate staging
' table, and the line detail comes back from LoadPendingSaleInvVch_ref_2feb_Conso_WO_Consume_DLL.
' Header fields, the main grid, the bill-sundry grid and the consumed grid are then filled from
' vchData, and each grid row is mirrored into the tran2 and VchBinItem tables under this form's
' FormID. Main rows use their own index there and consumed rows are offset by 1000, so both sets
' share those tables without collisions. Once every row is placed, each row is recalculated, and
' totals, GST and bill sundries are refreshed in a fixed order.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ExecuteQuery
Imports CybeVia.GlobalConstant.ConfInventoryVij

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PendingRefCode is pasted as is between the parentheses of an SQL IN clause, so the caller
    ''' must pass a ready comma-separated list of refcode literals; the default empty string leaves
    ''' that list empty. It is declared ByRef, but nothing here assigns it. The method also relies
    ''' on form state prepared elsewhere: InventryVchtype, FormID, vchData, and the grids KpGridW1,
    ''' KpGridW2 and KpGridConsumed with enough rows already created. It also uses the per-row
    ''' arrays udtInventryGridDetails, udtAddFieldMultiple_Details and tmpUdtVchInfo, which are all
    ''' indexed by grid row.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb_Consolidate_Workorder_Consumed(Optional ByRef PendingRefCode As String = "")
        Dim tmpsql As String
        ' Two header structures play different parts. The one the DLL call returns supplies only
        ' the consumed-grid lines. VchTranSaleVchHeaderDetails supplies the main grid, bill
        ' sundries, sale type, material centre and billing details copied below.
        Dim TmpTranSaleVchHeaderDetails As TranSaleVchHeaderDetails
        Dim VchTranSaleVchHeaderDetails As TranSaleVchHeaderDetails
        Dim RstTmp As ADODB.Recordset
        ' col only mirrors the loop index in the two recalculation loops. row and rowConsumed end
        ' up holding the number of filled rows in each grid and serve as progress-bar
        ' denominators.
        Dim col As Integer
        Dim row As Integer
        Dim rowConsumed As Integer
        Dim d As Integer
        Dim gridRow As Integer
        Dim calcRow As Integer
        Dim bsRow As Integer
        Dim consumedRow As Integer
        Dim calcConsumedRow As Integer

        RstTmp = New ADODB.Recordset
        RstTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The work-order branch for voucher type 8 differs from the other branch only by the extra
        ' v6 = 2 filter. Any other voucher type or selection reads every v6 value of the given
        ' references.
        If txtType2.TextBox1.Text = "Against Work Order" And InventryVchtype = 8 Then
            ' The outer query adds ItemPrice, read from tran2 column v21 for the voucher code and
            ' item serial found in the inner query, with trantype = 1. If no tran2 row matches,
            ' ItemPrice comes back NULL.
            tmpsql = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
            ' The inner query sums the three quantity columns per refcode and v6. Each scalar
            ' subquery reads the method = 1 row of that refcode for its price (amount divided by
            ' MainQty), voucher code, item serial, item code, material centre and ParaItemSrno. A
            ' refcode without a method = 1 row gets NULL in those columns.
            tmpsql &= "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            tmpsql &= ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
            tmpsql &= ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
            tmpsql &= ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
            tmpsql &= ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
            tmpsql &= ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
            tmpsql &= ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
            ' Rows with method 3 are left out of the sums, and only records of
            ' vchData.RectypeAdjustID are read.
            tmpsql &= " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and v6 = 2 and  refcode in "
            ' The HAVING clause keeps only references whose summed MainQty is not zero. Example: a
            ' method 1 row with MainQty 10 plus a method 2 row with MainQty -4 sums to 6 and is
            ' kept; with -10 instead, the sum is 0 and the reference is dropped.
            tmpsql &= " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        Else
            ' Same query as above without the v6 = 2 condition. Because grouping is still by
            ' refcode and v6, one refcode can yield several rows here, one per v6 value, each
            ' carrying the same subquery columns.
            tmpsql = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
            tmpsql &= "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            tmpsql &= ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
            tmpsql &= ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
            tmpsql &= ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
            tmpsql &= ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
            tmpsql &= ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
            tmpsql &= ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
            tmpsql &= " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and  refcode in "
            tmpsql &= " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        End If

        ' The field names read in the loop below (RefCode, V6, tmpprice, tmpVchode, tmpItemsrono,
        ' tmpSrno, mqty, aqty, sqty, itemcode, mccode, ItemPrice) must stay in step with the
        ' aliases in the query text. Renaming an alias means changing both places.
        RstTmp = C_EQ.RunSqlQueryReturn(tmpsql)
        ' Empties the whole RefConsolidate table, not only this form's rows, before it is refilled
        ' from the query result.
        C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate")

        While RstTmp.EOF = False
            ' Each result row becomes a list of column-name/value pairs, thirteen in all, with
            ' FormID first so the staged rows can be told apart per form.
            Dim str As List(Of NewGlobalConstant.Galaxy) = New List(Of NewGlobalConstant.Galaxy)
            tmpsql = ""
            str.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
            str.Add(New NewGlobalConstant.Galaxy("RefCode", RstTmp.Fields("RefCode").Value))
            str.Add(New NewGlobalConstant.Galaxy("V6", RstTmp.Fields("V6").Value))
            str.Add(New NewGlobalConstant.Galaxy("tmpprice", RstTmp.Fields("tmpprice").Value))
            str.Add(New NewGlobalConstant.Galaxy("tmpVchode", RstTmp.Fields("tmpVchode").Value))
            str.Add(New NewGlobalConstant.Galaxy("tmpItemsrono", RstTmp.Fields("tmpItemsrono").Value))
            str.Add(New NewGlobalConstant.Galaxy("tmpSrno", RstTmp.Fields("tmpSrno").Value))
            str.Add(New NewGlobalConstant.Galaxy("mqty", RstTmp.Fields("mqty").Value))
            str.Add(New NewGlobalConstant.Galaxy("aqty", RstTmp.Fields("aqty").Value))
            str.Add(New NewGlobalConstant.Galaxy("sqty", RstTmp.Fields("sqty").Value))
            str.Add(New NewGlobalConstant.Galaxy("itemcode", RstTmp.Fields("itemcode").Value))
            str.Add(New NewGlobalConstant.Galaxy("mccode", RstTmp.Fields("mccode").Value))
            str.Add(New NewGlobalConstant.Galaxy("ItemPrice", RstTmp.Fields("ItemPrice").Value))
            tmpsql = ""
            ' The column list and the value list are built from the same pairs in the same order,
            ' so position n in one always matches position n in the other. Example with the first
            ' two pairs: "Insert into RefConsolidate (FormID,RefCode) values (<FormID
            ' value>,<RefCode value> )". Values are concatenated exactly as ColumnValue returns
            ' them, so any quoting a literal needs must already be in that value.
            tmpsql &= "Insert into  RefConsolidate ("
            For d = 0 To str.Count - 1
                If d > 0 Then tmpsql &= ","
                tmpsql &= str(d).ColumnName
            Next
            tmpsql &= ") values ("
            d = 0
            For d = 0 To str.Count - 1
                If d > 0 Then tmpsql &= ","
                tmpsql &= str(d).ColumnValue
            Next
            tmpsql &= " )"
            ' Runs one insert per result row, then advances. An empty result leaves RefConsolidate
            ' empty after the delete above.
            C_EQ.RunTmpSqlQueryExecute(tmpsql)
            RstTmp.MoveNext()
        End While
        ' The recordset is closed before the DLL call, which takes the reference list and FormID
        ' again instead of this recordset.
        RstTmp.Close()

        ' Only GridInfoConsumed is taken from this result. The remaining header and grid data are
        ' copied from VchTranSaleVchHeaderDetails and from the form's udtVchSalemanDetail.
        TmpTranSaleVchHeaderDetails = LoadPendingSaleInvVch_ref_2feb_Conso_WO_Consume_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        vchData.GridInfo = VchTranSaleVchHeaderDetails.GridInfo
        vchData.GridInfoConsumed = TmpTranSaleVchHeaderDetails.GridInfoConsumed
        vchData.GridBSInfo = VchTranSaleVchHeaderDetails.GridBSInfo
        ' Copies the three salesman slots (specify flag, name, mode, commission percent and
        ' amount) field by field from the form's salesman detail into vchData.
        vchData.udtSalesman.SpecifySalesman1 = udtVchSalemanDetail.SpecifySalesman1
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


        ' The sale/purchase type code is stored, shown by name, and used to reload STypes. The
        ' same reload is repeated near the end of the method, just before OnEnterSTPT_Type.
        vchData.SalePurType = VchTranSaleVchHeaderDetails.SalePurType
        Me.txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        vchData.MatCent = VchTranSaleVchHeaderDetails.MatCent

        ' The material-centre name shown comes from the header structure directly, not from
        ' vchData.MatCent, though both hold the same code after the line above.
        Me.txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(VchTranSaleVchHeaderDetails.MatCent)
        ' Copies the billing party details into vchData one field at a time, from the Aadhaar
        ' number through the dealer type.
        vchData.udtBillingDetail.AadharNo = VchTranSaleVchHeaderDetails.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = VchTranSaleVchHeaderDetails.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = VchTranSaleVchHeaderDetails.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = VchTranSaleVchHeaderDetails.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = VchTranSaleVchHeaderDetails.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = VchTranSaleVchHeaderDetails.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = VchTranSaleVchHeaderDetails.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = VchTranSaleVchHeaderDetails.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = VchTranSaleVchHeaderDetails.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = VchTranSaleVchHeaderDetails.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = VchTranSaleVchHeaderDetails.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = VchTranSaleVchHeaderDetails.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = VchTranSaleVchHeaderDetails.udtBillingDetail.TypeDealer

        ' The GST report detail is filled from vchData's billing detail just set, so both hold
        ' identical party details after this block.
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
        ' Main-grid rows are filled only when GridInfo is an array. The array must either contain
        ' an entry with ItemCode 0 after the last line or hold 1000 entries, because the loops
        ' index it up to 999 until they meet a zero item code.
        If IsArray(vchData.GridInfo) Then
            ' Counts filled lines: row stops at the index of the first ItemCode 0 entry. Example:
            ' four items give row = 4. If all 1000 entries are filled, the loop completes and row
            ' becomes 1000.
            For row = 0 To 999
                If vchData.GridInfo(row).ItemCode = 0 Then Exit For
            Next

            ' Fills the main grid one row per GridInfo entry. KpGridW1 must already have a row for
            ' every filled entry, since rows are addressed by index and never added here.
            For gridRow = 0 To 999
                If vchData.GridInfo(gridRow).ItemCode = 0 Then Exit For

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItmName).Value = vchData.GridInfo(gridRow).ItemName
                ' Only the first item's picture is shown in each picture box. The path is
                ' ImgItmFolder, a backslash, the item name and ".jpg".
                If gridRow = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If gridRow = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                KpBackScreen1.ProgBar.Visible = True
                ' gridRow is always less than row here, so the divisor is at least 1 and the bar
                ' runs from 0 towards 100. Example: row = 3 gives 0, 33.3 and 66.7, which the
                ' integer Value property stores as 0, 33 and 67.
                KpBackScreen1.ProgBar.Value = (gridRow * 100) / row

                ' Lets the form repaint the progress bar and handle pending window messages
                ' between rows.
                Application.DoEvents()

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(gridRow).ItemAliasName
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Alias).Value = vchData.GridInfo(gridRow).ItemAlias
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(gridRow).AccPostName_name

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(gridRow).ItemPriceCategory
                ' The item group shown is the name of the item's parent group code, resolved
                ' through two master lookups.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(gridRow).ItemCode))
                ' Voucher types fall into two fixed groups throughout this method. Types 9, 11,
                ' 12, 40, 41, 5, 31, 26 and 10 show free quantities with their sign flipped. Types
                ' 2, 32, 8, 6, 4, 39, 13, 27 and 3 show them as stored. Any other type leaves
                ' these cells untouched. Example: a stored FreeMU of -2 displays as 2 for type 9
                ' and as -2 for type 2.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 _
                    Or InventryVchtype = 10 Then
                    ' These raw values do not last: later in the same row the formatted FreeQty
                    ' replaces the FreeQty cell and the formatted FreeMU replaces the FreeMU cell.
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(gridRow).FreeMU * -1
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(gridRow).FreeMU * -1
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(gridRow).FreeMU
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(gridRow).FreeMU
                    End If
                End If

                ' Alternate and sub-unit conversion factors are formatted with their own decimal
                ' settings. ConFSU is written again a few lines further on with the same value.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).ConFAU, AltQtyDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).ConFSU, SubUnitDecimal)


                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(gridRow).ListPriceAllUnit
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(gridRow).RatePerUnit
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_BCN).Value = vchData.GridInfo(gridRow).BCN

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para1).Value = vchData.GridInfo(gridRow).Para1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para2).Value = vchData.GridInfo(gridRow).Para2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para3).Value = vchData.GridInfo(gridRow).Para3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para4).Value = vchData.GridInfo(gridRow).Para4
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para5).Value = vchData.GridInfo(gridRow).Para5

                ' FreeAU follows the same sign rule as FreeMU but is formatted with QtyDecimal
                ' rather than AltQtyDecimal.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 _
                    Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeAU * -1, QtyDecimal)
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeAU, QtyDecimal)
                    End If
                End If

                ' ConFTypeSU first receives the raw type code. The unit-pair text set further down
                ' replaces it for codes 0 to 3; any other code stays in the cell as a number.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).ConFSU, SubUnitDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(gridRow).ConFTypeSU
                ' Same sign rule applied to the sub-unit free quantity.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeSU * -1, QtyDecimal)
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeSU, QtyDecimal)
                    End If
                End If
                ' Prices use ItemPriceDecimal, while each quantity uses the decimal setting of its
                ' own unit: main, alternate or sub.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).ListPriceMU, ItemPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).NetPriceAllUnit, ItemPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).MainQty, QtyDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).AltQty, AltQtyDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).SubQty, SubUnitDecimal)

                ' The Unit cell is first set from the stored unit name and then immediately
                ' replaced by the main-unit name. In the main grid the selected unit therefore
                ' always matches the main unit when the Qty cell is chosen below.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = vchData.GridInfo(gridRow).GrdTag_UnitName
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(gridRow).MainUnitName
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(gridRow).AltUnitName
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(gridRow).SubUnitName
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value
                ' Qty takes the quantity of whichever unit the Unit cell names. Because Unit was
                ' just copied from MainUnit, the MainQty branch is the one that matches; the
                ' alternate and sub branches apply only if that comparison fails.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).MainQty, QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).AltQty, AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).SubQty, SubUnitDecimal)
                    End If
                    ' Free quantity and its unit name follow the same sign rule as the other free
                    ' fields, here using FreeQty rather than FreeMU.
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeQty * -1, QtyDecimal)
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(gridRow).FreeUnitName
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        If KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).MainQty, QtyDecimal)
                        ElseIf KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).AltQty, AltQtyDecimal)
                        ElseIf KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).SubQty, SubUnitDecimal)
                        End If
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeQty, QtyDecimal)
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(gridRow).FreeUnitName
                    End If
                End If

                ' The alternate conversion type decides the ratio label. Example: main unit "Kg"
                ' and alternate "Bag" give "Bag/Kg" for type 0 and "Kg/Bag" for type 1.
                If vchData.GridInfo(gridRow).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfo(gridRow).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value

                ' Sub-unit types pair the sub unit with either the alternate or the main unit: 0
                ' sub/alt, 1 alt/sub, 2 sub/main, 3 main/sub.
                If vchData.GridInfo(gridRow).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfo(gridRow).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value
                If vchData.GridInfo(gridRow).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfo(gridRow).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value

                ' Discount and markup structure names and the material-centre name are copied as
                ' stored, with no lookup.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(gridRow).ItemDisStrature
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(gridRow).ItemMarkStrature
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MC).Value = vchData.GridInfo(gridRow).MatCentName

                ' Only the first entry of the row's additional-field info fills the three item
                ' additional-field cells. A row without such info keeps whatever those cells held.
                If IsArray(udtAddFieldMultiple_Details(gridRow).Info) = True Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(gridRow).Info(0).AddfldNumber1
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(gridRow).Info(0).AddfldNumber2
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(gridRow).Info(0).AddfldNumber3
                End If

                ' Final write of the three free-unit cells for the row, formatted and signed by
                ' voucher group. It replaces the earlier raw FreeMU value.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeMU * -1, QtyDecimal)
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeAU * -1, QtyDecimal)
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeSU * -1, QtyDecimal)
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeMU, QtyDecimal)
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeAU, QtyDecimal)
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(gridRow).FreeSU, QtyDecimal)
                    End If
                End If

                ' Copies the row's additional fields and its twenty description values into the
                ' per-row description store. Desc1 maps to ItemDesc(0) through Desc20 to
                ' ItemDesc(19), so the array needs at least twenty slots per row.
                tmpUdtVchInfo(gridRow).AddFld = vchData.GridInfo(gridRow).AddFld
                tmpUdtVchInfo(gridRow).ItemDesc(0).DesciptionValue = vchData.GridInfo(gridRow).Desc1
                tmpUdtVchInfo(gridRow).ItemDesc(1).DesciptionValue = vchData.GridInfo(gridRow).Desc2
                tmpUdtVchInfo(gridRow).ItemDesc(2).DesciptionValue = vchData.GridInfo(gridRow).Desc3
                tmpUdtVchInfo(gridRow).ItemDesc(3).DesciptionValue = vchData.GridInfo(gridRow).Desc4
                tmpUdtVchInfo(gridRow).ItemDesc(4).DesciptionValue = vchData.GridInfo(gridRow).Desc5
                tmpUdtVchInfo(gridRow).ItemDesc(5).DesciptionValue = vchData.GridInfo(gridRow).Desc6
                tmpUdtVchInfo(gridRow).ItemDesc(6).DesciptionValue = vchData.GridInfo(gridRow).Desc7
                tmpUdtVchInfo(gridRow).ItemDesc(7).DesciptionValue = vchData.GridInfo(gridRow).Desc8
                tmpUdtVchInfo(gridRow).ItemDesc(8).DesciptionValue = vchData.GridInfo(gridRow).Desc9
                tmpUdtVchInfo(gridRow).ItemDesc(9).DesciptionValue = vchData.GridInfo(gridRow).Desc10

                tmpUdtVchInfo(gridRow).ItemDesc(10).DesciptionValue = vchData.GridInfo(gridRow).Desc11
                tmpUdtVchInfo(gridRow).ItemDesc(11).DesciptionValue = vchData.GridInfo(gridRow).Desc12
                tmpUdtVchInfo(gridRow).ItemDesc(12).DesciptionValue = vchData.GridInfo(gridRow).Desc13
                tmpUdtVchInfo(gridRow).ItemDesc(13).DesciptionValue = vchData.GridInfo(gridRow).Desc14
                tmpUdtVchInfo(gridRow).ItemDesc(14).DesciptionValue = vchData.GridInfo(gridRow).Desc15
                tmpUdtVchInfo(gridRow).ItemDesc(15).DesciptionValue = vchData.GridInfo(gridRow).Desc16
                tmpUdtVchInfo(gridRow).ItemDesc(16).DesciptionValue = vchData.GridInfo(gridRow).Desc17
                tmpUdtVchInfo(gridRow).ItemDesc(17).DesciptionValue = vchData.GridInfo(gridRow).Desc18
                tmpUdtVchInfo(gridRow).ItemDesc(18).DesciptionValue = vchData.GridInfo(gridRow).Desc19
                tmpUdtVchInfo(gridRow).ItemDesc(19).DesciptionValue = vchData.GridInfo(gridRow).Desc20

                ' The five Para cells are written again with the same values as before. NetAmt
                ' uses the company currency decimal places, and the tax percentages and amounts
                ' below are fixed at two.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para1).Value = vchData.GridInfo(gridRow).Para1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para2).Value = vchData.GridInfo(gridRow).Para2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para3).Value = vchData.GridInfo(gridRow).Para3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para4).Value = vchData.GridInfo(gridRow).Para4
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Para5).Value = vchData.GridInfo(gridRow).Para5
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).IGSTPer, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).CGSTPer, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).SGSTPer, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).IGSTAmt, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).CGSTAmt, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).SGSTAmt, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).ListPriceAU, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).ListPriceSU, 2)
                ' Discount percentages use ItemDiscountPriceDecimal in the main grid.
                ' discountDecimalsetting runs for this row after they are written and before the
                ' markup cells are filled.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Discount1, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Discount2, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Discount3, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Discount4, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Discount5, ItemDiscountPriceDecimal)
                discountDecimalsetting(gridRow)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup1, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup2, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup3, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup4, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup5, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).DisAmt1, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).DisAmt2, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).DisAmt3, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).DisAmt4, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).DisAmt5, 2)

                ' The markup cells receive the same values a second time, followed by the five
                ' markup amounts at two decimals.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup1, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup2, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup3, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup4, ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markup5, ItemDiscountPriceDecimal)

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markamt1, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markamt2, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markamt3, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markamt4, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).Markamt5, 2)

                ' TotalDis and TotalMrk are set here at two decimals, but further down they are
                ' replaced by the unformatted TotalDiscount and TotalMarkup values, which are what
                ' remain in the grid.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).TotalDiscount, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).TotalMarkup, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).IGSTAmt, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).CGSTAmt, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).SGSTAmt, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).ItemMRP, 2)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).NetPriceAllUnit, ItemPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(gridRow).PerUnitSelectionName
                ' RatePerUnit shows the list price of whichever unit the per-unit selection names.
                ' Example: a selection of "Box" equal to the alternate unit "Box" gives the
                ' formatted ListPriceAU. If no unit matches, the cell keeps the RatePerUnit value
                ' copied earlier.
                If (KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MainUnit).Value) Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceMU).Value, ItemPriceDecimal)
                ElseIf (KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AltUnit).Value) Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceAU).Value, ItemPriceDecimal)
                ElseIf (KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SubUnit).Value) Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceSU).Value, ItemPriceDecimal)
                End If

                ' Net prices for each unit are formatted with ItemPriceDecimal. AfterDiscount and
                ' the discount and markup totals are copied without formatting.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).NetPriceMU, ItemPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).NetPriceAU, ItemPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).NetPriceSU, ItemPriceDecimal)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(gridRow).TotalDiscount
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(gridRow).AfterDiscount
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(gridRow).TotalMarkup
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(gridRow).AmtBeforeTax, 2)
                ' TaxAmt and TaxType are copied raw. The TaxType cell is then relabelled from
                ' udtInventryGridDetails, not from vchData.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(gridRow).TaxAmt
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(gridRow).HSNCode
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxType).Value = vchData.GridInfo(gridRow).TaxType
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(gridRow).Saleman1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(gridRow).Saleman2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(gridRow).Saleman3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(gridRow).SalemanMode1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(gridRow).SalemanMode2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(gridRow).SalemanMode3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(gridRow).SalemanPer1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(gridRow).SalemanPer2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(gridRow).SalemanPer3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(gridRow).SalemanAmt1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(gridRow).SalemanAmt2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(gridRow).SalemanAmt3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(gridRow).SpcSalemanApplied1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(gridRow).SpcSalemanApplied2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(gridRow).SpcSalemanApplied3
                ' Tax type codes 0 to 4 become Exempt, Zero Rated, Nil Rated, Non GST and Taxable.
                ' Any other code leaves the value copied just above.
                If udtInventryGridDetails(gridRow).TaxType = 0 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(gridRow).TaxType = 1 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(gridRow).TaxType = 2 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(gridRow).TaxType = 3 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(gridRow).TaxType = 4 Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxType).Value = "Taxable"
                End If
                ' Multi-currency amounts, currency code and rate come from udtInventryGridDetails
                ' at the same row index, so that array must already hold entries for these rows.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(gridRow).AmtBeforTax_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).IGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).CessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).ACessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).CGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).SGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).TaxAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(gridRow).NetAmt_MultiCurr
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(gridRow).CurrencyCode
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(gridRow).CurrencyRate

                ' Account names for the five discounts and five markups, then their amounts, are
                ' copied unformatted.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(gridRow).DiscountAccount1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(gridRow).DiscountAccount2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(gridRow).DiscountAccount3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(gridRow).DiscountAccount4
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(gridRow).DiscountAccount5

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(gridRow).MarkupAccount1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(gridRow).MarkupAccount2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(gridRow).MarkupAccount3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(gridRow).MarkupAccount4
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(gridRow).MarkupAccount5

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(gridRow).DiscountAmount1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(gridRow).DiscountAmount2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(gridRow).DiscountAmount3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(gridRow).DiscountAmount4
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(gridRow).DiscountAmount5
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(gridRow).MarkupAmount1
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(gridRow).MarkupAmount2
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(gridRow).MarkupAmount3
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(gridRow).MarkupAmount4
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(gridRow).MarkupAmount5

                ' Original tax categories and the tax account postings for IGST, CGST and SGST are
                ' copied per row as stored.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(gridRow).ItemOrginalTaxCategory_IGST
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(gridRow).ItemOrginalTaxCategory_CGST
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(gridRow).ItemOrginalTaxCategory_SGST

                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(gridRow).AccPostTax_IGST
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(gridRow).AccPostTax_CGST
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(gridRow).AccPostTax_SGST


                ' Cess and additional-cess account postings are shown here. The tran2 update below
                ' reads them back from these cells.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(gridRow).AccPostTaxableNameCess
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(gridRow).AccPostTaxableNameACess
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(gridRow).ItemAfterBSundryAdjustment
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(gridRow).ItemMultiPriceLst
                ' The multi price list name is resolved only when the selected voucher mode is
                ' none of work order, requisition, indent, production order or job order.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" _
                    And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" _
                    And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' A price list of one entry, or a stored index of -10, is reset to index 0 in
                    ' vchData.
                    If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(gridRow).ItemMultiPriceLst = -10 Then vchData.GridInfo(gridRow).ItemMultiPriceLst = 0
                    ' The stored index is applied only if the list has that many entries. Example:
                    ' three entries with index 2 select the third one and show its text; with
                    ' index 5 nothing is selected and the cell keeps the raw index set above.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(gridRow).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(gridRow).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(gridRow).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' For voucher type 5 against an indent, the list price is recalculated from
                ' C_MS.ItemCosting for the item, material centre, voucher date and the quantity in
                ' the Qty cell. The net price is set to that cost at two decimals, and
                ' GridCellEditCalculate then reworks the row from the list-price column.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(gridRow).ItemCode, vchData.GridInfo(gridRow).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_Qty).Value, 0, 0), ItemPriceDecimal)
                    KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, gridRow, True)
                End If
                ' Credit days pass through Val, so non-numeric text becomes 0. The notional amount
                ' and percent pass through CDbl, which raises an error on text that isn't a
                ' number.
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(gridRow).GrdTag_RefGrpName
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(gridRow).GrdTag_RefGrpCreditDays)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(gridRow).NotionalAmt)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(gridRow).NotionalPer)
                KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(gridRow).ItemSerialNo
                ' Each main-grid row has a tran2 record keyed by FormID and SrNo equal to the grid
                ' index, for example SrNo 0 for the first row. It is inserted only when missing,
                ' so reloading reuses the existing record.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & gridRow & " and  FormID = '" & FormID & "' ")
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & gridRow & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                End If
                ' Resets BSunOtherNature on every tran2 record of this form, not just this row. It
                ' runs once per row with the same effect.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                ' Stores the account posting code, resolved from the displayed account name, in
                ' both ItemAccountPost and AccPostName. The unit codes, and the material centre,
                ' are stored too. PerUnitSelection, UnitSelection and FreeUnit all receive the
                ' main unit code, matching the grid where Unit was forced to the main unit.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AccountPost).Value, 2) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_AccountPost).Value, 2) & ", SubUnit = " & vchData.GridInfo(gridRow).SubUnit _
                & ", AltUnit = " & vchData.GridInfo(gridRow).AltUnit & ", MainUnit = " & vchData.GridInfo(gridRow).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(gridRow).MainUnit & ", UnitSelection = " & vchData.GridInfo(gridRow).MainUnit _
                & ", FreeUnit = " & vchData.GridInfo(gridRow).MainUnit & ", MatCentCode = " & vchData.GridInfo(gridRow).MatCentCode & " where SrNo = " & gridRow & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                ' The cess posting values are read from the grid cells and placed unquoted into
                ' the SQL, so those cells must hold numeric codes.
                tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(gridRow).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & gridRow & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                ' NotionalCalculateOn comes from the shared GlobalTmpNotionalCalOn value, the same
                ' for every row.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & gridRow & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

                ' Main-grid rows also go through UpdateRowSetting_Consumed, with the item-name
                ' column as argument, followed by InsertModifyGridAddFeildChanges for the row.
                UpdateRowSetting_Consumed(gridRow, GrdTag_ItmName)
                InsertModifyGridAddFeildChanges(gridRow)
                ' Moving the current cell to this row makes KpGridW1.Grid.CurrentRow.Index equal
                ' gridRow. The bin-item statements that follow read the row index and quantities
                ' through CurrentRow, so they depend on this step.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(gridRow).Cells(0)

                '***************************Material Center wise Bin Item System
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ")
                ' The bin record for this row is first deleted by FormID and GridSrNo, which is
                ' the grid index plus 1, for example 1 for the first row; this branch then inserts
                ' the replacement. With the second material-centre box hidden, both bin columns
                ' get the default bin of the item's material centre.
                If txtMatCent2.Visible = False Then
                    ' The insert lists fifteen values without column names, so they must match the
                    ' VchBinItem column order: FormID, GridSrNo, 1, item code, material centre,
                    ' two bin codes, three quantities including free units, NetAmt three times,
                    ' then 0 and 0. Example: MainQty 10 and FreeMU 2 store 12. An unset cell
                    ' converts to 0.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) _
                    & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                Else
                    ' With the second material-centre box visible, the second bin code is
                    ' MasterMC2BinDefCode applied to vchData.Party instead of the item's material
                    ' centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) _
                    & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                End If
            Next
            ' A second pass starts once every row is on screen. It recalculates each filled row
            ' from its MainQty column and reapplies the row settings and additional-field changes.
            ' It stops at the first ItemCode 0, like the fill loop.
            col = 0
            For calcRow = 0 To 999
                col = calcRow
                If vchData.GridInfo(calcRow).ItemCode = 0 Then Exit For
                GridEditCalculate(GrdTag_MainQty, col, True)
                UpdateRowSetting_Consumed(col, GrdTag_ItmName)
                InsertModifyGridAddFeildChanges(col)
            Next

            ' Fills up to 100 bill-sundry rows, stopping when GridBSInfo is missing or at the
            ' first BSCode 0. KpGridW2 must already have those rows.
            For bsRow = 0 To 99
                If IsNothing(vchData.GridBSInfo) = True Then Exit For
                If vchData.GridBSInfo(bsRow).BSCode = 0 Then Exit For
                ' Name, calculate-on basis and rate come first; the rate has two decimals and the
                ' amount uses the currency decimal places.
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(bsRow).BSundryName
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(bsRow).Calculate
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(bsRow).Percentage, 2)
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(bsRow).Calculate
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(bsRow).BSType
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(bsRow).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' The account post and party post codes pass through KPCurrencyFormat with two
                ' decimals, the same as amounts.
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(bsRow).AccountPost, 2)
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(bsRow).AccountPartyPost, 2)


                ' The "fed as" code becomes the rate suffix: percentage "%", per main quantity
                ' "/MU", per alternate "/AU", per sub quantity "/SU". Any other code blanks both
                ' the suffix and the rate.
                If vchData.GridBSInfo(bsRow).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf vchData.GridBSInfo(bsRow).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf vchData.GridBSInfo(bsRow).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf vchData.GridBSInfo(bsRow).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAtRate).Value = ""
                End If

                ' Multi-currency amount, currency code and rate, and the adjustment flag, are
                ' copied unformatted.
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(bsRow).BS_MultiCurrency
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(bsRow).BS_CurrCode
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(bsRow).BS_CurrRate
                KpGridW2.Grid.Rows(bsRow).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(bsRow).BS_Adjustment
                ' Sundries with non-affective nature 1 get a star in the row header. Example: the
                ' third row (bsRow 2) shows "3 *".
                If vchData.GridBSInfo(bsRow).BS_NonAffectiveNature = 1 Then KpGridW2.Grid.Rows(bsRow).HeaderCell.Value = (bsRow + 1) & " *".ToString
            Next
        End If

        ' The consumed grid is filled from GridInfoConsumed, the part taken from the DLL result.
        ' The same terminator rule applies: an ItemCode 0 entry or 1000 entries.
        If IsArray(vchData.GridInfoConsumed) Then
            For rowConsumed = 0 To 999
                If vchData.GridInfoConsumed(rowConsumed).ItemCode = 0 Then Exit For
            Next
            ' Fills KpGridConsumed with the same layout as the main grid. The differences are
            ' noted where they occur: the unit rule, fixed decimals, no cess update, and a SrNo
            ' offset of 1000.
            For consumedRow = 0 To 999
                If vchData.GridInfoConsumed(consumedRow).ItemCode = 0 Then Exit For
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(consumedRow).ItemName
                ' The consumed grid's first item also sets both picture boxes, so after this loop
                ' they show the consumed item rather than the main grid's first item.
                If consumedRow = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If consumedRow = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                KpBackScreen1.ProgBar.Visible = True
                ' Same progress formula as the main grid, using the consumed row count as divisor.
                KpBackScreen1.ProgBar.Value = (consumedRow * 100) / rowConsumed

                Application.DoEvents()

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(consumedRow).ItemAliasName
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(consumedRow).ItemAlias
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(consumedRow).AccPostName_name

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(consumedRow).ItemPriceCategory
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(consumedRow).ItemCode))

                ' Free quantities follow the same two voucher groups and sign flip as in the main
                ' grid.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 _
                    Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(consumedRow).FreeMU * -1
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(consumedRow).FreeMU * -1
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(consumedRow).FreeMU
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(consumedRow).FreeMU
                    End If
                End If


                ' Conversion factors, list price, rate per unit, batch code and Para values are
                ' copied as in the main grid.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).ConFAU, AltQtyDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).ConFSU, SubUnitDecimal)


                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(consumedRow).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(consumedRow).RatePerUnit
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(consumedRow).BCN

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(consumedRow).Para1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(consumedRow).Para2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(consumedRow).Para3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(consumedRow).Para4
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(consumedRow).Para5
                ' Same sign rule for the alternate free quantity.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 _
                    Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeAU * -1, QtyDecimal)
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeAU, QtyDecimal)
                    End If
                End If

                ' ConFSU is rewritten and ConFTypeSU gets its raw code before the unit-pair label
                ' replaces it.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).ConFSU, SubUnitDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(consumedRow).ConFTypeSU
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeSU * -1, QtyDecimal)
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeSU, QtyDecimal)
                    End If
                End If
                ' Prices and the three quantities are formatted as in the main grid.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).ListPriceMU, ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).NetPriceAllUnit, ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).MainQty, QtyDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).AltQty, AltQtyDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).SubQty, SubUnitDecimal)

                ' Unlike the main grid, Unit keeps the stored unit name unless the voucher is
                ' against a work order. Outside that mode, Qty below can therefore take the
                ' alternate or sub quantity when Unit names that unit.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(consumedRow).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(consumedRow).MainUnitName
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(consumedRow).AltUnitName
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(consumedRow).SubUnitName
                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value
                End If
                ' Example: with Unit equal to the alternate unit, Qty shows AltQty formatted with
                ' AltQtyDecimal. If Unit matches none of the three units, Qty is left unset.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).MainQty, QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).AltQty, AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).SubQty, SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeQty * -1, QtyDecimal)
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(consumedRow).FreeUnitName
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        If KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value Then
                            KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).MainQty, QtyDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value Then
                            KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).AltQty, AltQtyDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value Then
                            KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).SubQty, SubUnitDecimal)
                        End If
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeQty, QtyDecimal)
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(consumedRow).FreeUnitName
                    End If
                End If

                ' Unit-pair labels use the same code mapping as the main grid.
                If vchData.GridInfoConsumed(consumedRow).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(consumedRow).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value

                If vchData.GridInfoConsumed(consumedRow).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(consumedRow).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value
                If vchData.GridInfoConsumed(consumedRow).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(consumedRow).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(consumedRow).ItemDisStrature
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(consumedRow).ItemMarkStrature
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(consumedRow).MatCentName

                ' The additional-field info is looked up by consumedRow in the same array the main
                ' grid uses, so consumed row 0 reads the same entry as main row 0.
                If IsArray(udtAddFieldMultiple_Details(consumedRow).Info) = True Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(consumedRow).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(consumedRow).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(consumedRow).Info(0).AddfldNumber3
                End If

                ' Final signed, formatted free-unit values for the consumed row.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                    Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeMU * -1, QtyDecimal)
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeAU * -1, QtyDecimal)
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeSU * -1, QtyDecimal)
                Else
                    If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                        Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeMU, QtyDecimal)
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeAU, QtyDecimal)
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(consumedRow).FreeSU, QtyDecimal)
                    End If
                End If

                ' Descriptions go into tmpUdtVchInfo at consumedRow, not offset, so they replace
                ' what the main-grid loop wrote at the same index.
                tmpUdtVchInfo(consumedRow).AddFld = vchData.GridInfoConsumed(consumedRow).AddFld
                tmpUdtVchInfo(consumedRow).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc1
                tmpUdtVchInfo(consumedRow).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc2
                tmpUdtVchInfo(consumedRow).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc3
                tmpUdtVchInfo(consumedRow).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc4
                tmpUdtVchInfo(consumedRow).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc5
                tmpUdtVchInfo(consumedRow).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc6
                tmpUdtVchInfo(consumedRow).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc7
                tmpUdtVchInfo(consumedRow).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc8
                tmpUdtVchInfo(consumedRow).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc9
                tmpUdtVchInfo(consumedRow).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc10

                tmpUdtVchInfo(consumedRow).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc11
                tmpUdtVchInfo(consumedRow).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc12
                tmpUdtVchInfo(consumedRow).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc13
                tmpUdtVchInfo(consumedRow).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc14
                tmpUdtVchInfo(consumedRow).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc15
                tmpUdtVchInfo(consumedRow).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc16
                tmpUdtVchInfo(consumedRow).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc17
                tmpUdtVchInfo(consumedRow).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc18
                tmpUdtVchInfo(consumedRow).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc19
                tmpUdtVchInfo(consumedRow).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(consumedRow).Desc20

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(consumedRow).Para1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(consumedRow).Para2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(consumedRow).Para3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(consumedRow).Para4
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(consumedRow).Para5
                ' Net amount uses the currency decimal places. Tax percentages and amounts are
                ' fixed at two decimals here as well.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).SGSTPer, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).ListPriceSU, 2)
                ' In the consumed grid, discount percentages are formatted with two decimals
                ' instead of ItemDiscountPriceDecimal. discountDecimalsetting is then called with
                ' consumedRow.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Discount1, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Discount2, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Discount3, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Discount4, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Discount5, 2)
                discountDecimalsetting(consumedRow)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup1, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup2, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup3, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup4, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup5, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).DisAmt5, 2)

                ' Markups are written twice, then markup amounts and totals at two decimals.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup1, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup2, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup3, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup4, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markup5, ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markamt1, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markamt2, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markamt3, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markamt4, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).Markamt5, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).TotalMarkup, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).ItemMRP, 2)
                ' Net price per unit is formatted with ItemPriceDecimal before the rate-per-unit
                ' choice.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).NetPriceAllUnit, ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(consumedRow).PerUnitSelectionName
                ' Three separate checks rather than an ElseIf chain, and the rate is formatted
                ' with two decimals. If two unit names are equal, the later check wins. Example:
                ' alternate and sub unit both "Pcs" with selection "Pcs" leave ListPriceSU as the
                ' rate.
                If (KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MainUnit).Value) Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceMU).Value, 2)
                End If
                If (KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AltUnit).Value) Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceAU).Value, 2)
                End If
                If (KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SubUnit).Value) Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceSU).Value, 2)
                End If
                ' Net prices per unit, then raw totals that replace the formatted ones, then tax
                ' and salesman columns copied unformatted.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).NetPriceMU, ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).NetPriceAU, ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).NetPriceSU, ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(consumedRow).TotalDiscount
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(consumedRow).AfterDiscount
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(consumedRow).TotalMarkup
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(consumedRow).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(consumedRow).TaxAmt
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(consumedRow).HSNCode
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(consumedRow).TaxType
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(consumedRow).Saleman1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(consumedRow).Saleman2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(consumedRow).Saleman3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(consumedRow).SalemanMode1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(consumedRow).SalemanMode2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(consumedRow).SalemanMode3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(consumedRow).SalemanPer1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(consumedRow).SalemanPer2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(consumedRow).SalemanPer3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(consumedRow).SalemanAmt1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(consumedRow).SalemanAmt2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(consumedRow).SalemanAmt3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(consumedRow).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(consumedRow).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(consumedRow).SpcSalemanApplied3

                ' Tax type is relabelled from udtInventryGridDetails at consumedRow, the same
                ' entries the main grid read for its rows.
                If udtInventryGridDetails(consumedRow).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(consumedRow).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(consumedRow).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(consumedRow).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(consumedRow).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxType).Value = "Taxable"
                End If
                ' Multi-currency columns also come from udtInventryGridDetails by consumedRow.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(consumedRow).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(consumedRow).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(consumedRow).CurrencyCode
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(consumedRow).CurrencyRate

                ' Discount and markup account names and amounts copied unformatted.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(consumedRow).DiscountAccount1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(consumedRow).DiscountAccount2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(consumedRow).DiscountAccount3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(consumedRow).DiscountAccount4
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(consumedRow).DiscountAccount5

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(consumedRow).MarkupAccount1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(consumedRow).MarkupAccount2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(consumedRow).MarkupAccount3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(consumedRow).MarkupAccount4
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(consumedRow).MarkupAccount5

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(consumedRow).DiscountAmount1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(consumedRow).DiscountAmount2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(consumedRow).DiscountAmount3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(consumedRow).DiscountAmount4
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(consumedRow).DiscountAmount5
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(consumedRow).MarkupAmount1
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(consumedRow).MarkupAmount2
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(consumedRow).MarkupAmount3
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(consumedRow).MarkupAmount4
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(consumedRow).MarkupAmount5

                ' Original tax categories and IGST/CGST/SGST postings. No cess or additional-cess
                ' posting is shown for consumed rows.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(consumedRow).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(consumedRow).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(consumedRow).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(consumedRow).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(consumedRow).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(consumedRow).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(consumedRow).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(consumedRow).ItemMultiPriceLst
                ' Same voucher-mode filter for the multi price list as the main grid.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" _
                    And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" _
                    And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' Only the -10 marker is reset to 0 here. A one-entry price list does not
                    ' force index 0 as it does in the main grid.
                    If vchData.GridInfoConsumed(consumedRow).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(consumedRow).ItemMultiPriceLst = 0
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(consumedRow).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(consumedRow).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(consumedRow).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' For type 5 against an indent, the consumed row is costed like the main grid. The
                ' follow-up recalculation call passes row 0 and False rather than consumedRow and
                ' True.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(consumedRow).ItemCode, vchData.GridInfoConsumed(consumedRow).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_Qty).Value, 0, 0), ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate_Consumed(GrdTag_ListPriceMU, 0, False)
                End If
                ' Credit days use Val; the notional amount and percent use CDbl, as in the main
                ' grid.
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(consumedRow).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(consumedRow).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(consumedRow).NotionalAmt)
                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(consumedRow).NotionalPer)

                KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(consumedRow).ItemSerialNo
                ' Consumed rows use tran2 SrNo = consumedRow + 1000, for example 1003 for the
                ' fourth row. Main rows 0 to 999 and consumed rows 1000 to 1999 therefore never
                ' share a key for the same FormID.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & consumedRow + 1000)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & consumedRow + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                End If

                ' Resets BSunOtherNature across all of this form's tran2 records again, once per
                ' consumed row.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

                ' Same unit, posting and material-centre update as the main grid, keyed by the
                ' offset SrNo. There is no cess update for consumed rows.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AccountPost).Value, 2) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(consumedRow).Cells(GrdTag_AccountPost).Value, 2) & ", SubUnit = " & vchData.GridInfoConsumed(consumedRow).SubUnit _
                & ", AltUnit = " & vchData.GridInfoConsumed(consumedRow).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(consumedRow).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(consumedRow).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(consumedRow).MainUnit _
                & ", FreeUnit = " & vchData.GridInfoConsumed(consumedRow).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(consumedRow).MatCentCode & " where SrNo = " & consumedRow + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & consumedRow + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                ' Row settings and additional-field changes are applied using the consumed row
                ' index.
                UpdateRowSetting_Consumed(consumedRow, GrdTag_ItmName)
                InsertModifyGridAddFeildChanges(consumedRow)
                ' Making this row current lets the bin statements that follow read
                ' KpGridConsumed.Grid.CurrentRow.Index as consumedRow.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(consumedRow).Cells(0)

                '***************************Material Center wise Bin Item System
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ")
                ' Consumed bin records use GridSrNo = index + 1001, for example 1001 for the first
                ' consumed row. The delete that precedes this branch and both inserts use that
                ' offset, keeping them apart from main rows numbered from 1. The bin-code choice
                ' between material centre and party is the same as in the main grid.
                If txtMatCent2.Visible = False Then
                    ' Same fifteen positional values as the main-grid insert, taken from the
                    ' consumed grid's quantity, free and NetAmt cells.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) _
                    & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) _
                    & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                End If
            Next

            ' Recalculation pass for consumed rows. It stops at the first empty item-name cell or
            ' ItemCode 0, and it does not reapply additional-field changes.
            col = 0
            For calcConsumedRow = 0 To 999
                col = calcConsumedRow
                If KpGridConsumed.Grid.Rows(calcConsumedRow).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(calcConsumedRow).ItemCode = 0 Then Exit For
                GridEditCalculate_Consumed(GrdTag_MainQty, col, True)
                UpdateRowSetting_Consumed(col, GrdTag_ItmName)
            Next
        End If
        ' Total labels follow the same voucher groups: the first group shows quantities with the
        ' sign flipped and the second shows them as stored. Any other type leaves the quantity and
        ' amount labels unchanged.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
               Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, QtyDecimal)
            ' When free quantities are enabled, the label shows the quantity plus the free
            ' quantity. Example for type 9 with totals -12 and -2: "12+2" before decimal
            ' formatting.
            If ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, QtyDecimal)
            lblAllQty.Visible = False
            ' The extra quantity label appears only when alternate units are on: alternate only,
            ' or alternate and sub units together. With alternate units off it stays hidden.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            ' The amount label is not sign-flipped in either group.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 _
                Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, QtyDecimal)
                lblAllQty.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If

        ' Net total is taken from vchData before the recalculation calls below update the labels.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' The sale type is reloaded before OnEnterSTPT_Type and InsertModifyGST_Info run.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        OnEnterSTPT_Type()
        InsertModifyGST_Info()
        ' Keep this sequence when editing: form totals and GST are refreshed both before and after
        ' recbillsun(0, 0), and UpdateFormTotalLabel is the last of them.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ' Leaves both grids positioned on their first row, main grid last. Row 0 must exist in
        ' each grid.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub


End Class
