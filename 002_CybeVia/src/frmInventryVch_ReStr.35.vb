' Loads the lines still pending against a list of reference codes into an inventory voucher form.
' LoadPendingVchData_2feb_Consolidate first sums the open quantities per reference from VchItemRef
' into the RefConsolidate table. It then asks MasterStuctures.LoadPendingSaleInvVch_ref_Others for
' the voucher header and line arrays, which are kept in the form-level vchData. Those arrays fill
' three grids in turn: the main item grid, the bill sundry grid and, when present, the
' consumed-items grid. Each grid line is also mirrored into tran2 and VchBinItem rows tagged with
' FormID, and taxes and form totals are recomputed last.
Imports System.Windows.Forms.DataVisualization.Charting
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports GALRAZO.InventryVoucherUDT
Imports System.Net.Mail
Imports ADODB
Imports System.Data.SqlClient
Imports GALRAZO
Imports ThoughtWorks.QRCode
Imports System.Text.RegularExpressions

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads everything pending against PendingRefCode into the form and its staging tables.
    ''' PendingRefCode is inserted verbatim between parentheses after IN, so the caller must pass a
    ''' comma-separated list already in SQL literal form; for 101,102 the filter reads refcode in
    ''' (101,102). It is declared ByRef but never reassigned here. KpGridW1, KpGridW2 and
    ''' KpGridConsumed are addressed with Rows(n) and no rows are added, so each must already hold
    ''' at least as many rows as its loaded array fills.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb_Consolidate(Optional ByRef PendingRefCode As String = "")
        Dim udtTmpAbc As TranSaleVchHeaderDetails
        Dim intTmpRecCount As Integer
        Dim i As Integer, k As Integer
        Dim lngGridCurrentRow1 As Integer
        Dim strSqlQuery_RefConsolidate As String, rsTemp As ADODB.Recordset
        Dim FldList As List(Of Galaxy)

        rsTemp = New Recordset
        rsTemp.CursorLocation = CursorLocationEnum.adUseClient

        ' The outer SELECT wraps the grouped rows as m and adds ItemPrice: column v21 of the tran2
        ' line whose vchcode and srno match the source voucher and line found below (tmpVchode,
        ' tmpItemsrono), limited to trantype = 1. As a scalar subquery it must find at most one
        ' row, and when none matches ItemPrice comes back NULL.
        strSqlQuery_RefConsolidate = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
        ' Each correlated subquery reads the method = 1 row of the same refcode, so a refcode is
        ' expected to have exactly one such row: with none the column is NULL, and with several
        ' the scalar subquery fails. tmpPrice is that row's amount divided by its MainQty, so an
        ' amount of 500 over a MainQty of 10 gives 50, and that MainQty must not be zero.
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
        ' Only rows of the record type held in vchData.RectypeAdjustID are summed, and rows with
        ' method 3 are left out of the sums, while the subqueries above look only at method 1.
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and  refcode in "
        ' Grouping by refcode and v6 gives one row per pair, and HAVING drops pairs whose main
        ' quantity nets to zero. MainQty entries of 10 and -10 disappear, while 10 and -4 survive
        ' as mqty 6. aqty and sqty are summed the same way but play no part in which rows survive.
        strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"

        ' The result is read below as an ADODB recordset walked with EOF and MoveNext; the
        ' Recordset created just above is replaced by whatever RunSqlQueryReturn returns.
        rsTemp = C_EQ.RunSqlQueryReturn(strSqlQuery_RefConsolidate, 1)

        ' RefConsolidate is emptied with no FormID condition, so earlier rows, whatever their
        ' FormID, are gone before the loop below refills the table.
        C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate", 1)

        Do While rsTemp.EOF = False
            ' A fresh list is built for every recordset row. Each entry pairs a RefConsolidate
            ' column name with the value from the matching query column, and the list order fixes
            ' the order of both halves of the INSERT.
            FldList = New List(Of Galaxy)
            strSqlQuery_RefConsolidate = ""
            ' FormID is the only value not taken from the query. It tags every inserted row with
            ' this form's identifier, which is also the last argument given to the loader further
            ' down.
            FldList.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            FldList.Add(New Galaxy("RefCode", rsTemp.Fields("RefCode").Value))
            FldList.Add(New Galaxy("V6", rsTemp.Fields("V6").Value))
            FldList.Add(New Galaxy("tmpprice", rsTemp.Fields("tmpprice").Value))
            ' The recordset field names read here must match the aliases in the SELECT above,
            ' tmpVchode included, or the Fields lookup fails.
            FldList.Add(New Galaxy("tmpVchode", rsTemp.Fields("tmpVchode").Value))
            FldList.Add(New Galaxy("tmpItemsrono", rsTemp.Fields("tmpItemsrono").Value))
            FldList.Add(New Galaxy("tmpSrno", rsTemp.Fields("tmpSrno").Value))
            FldList.Add(New Galaxy("mqty", rsTemp.Fields("mqty").Value))
            FldList.Add(New Galaxy("aqty", rsTemp.Fields("aqty").Value))
            FldList.Add(New Galaxy("sqty", rsTemp.Fields("sqty").Value))
            FldList.Add(New Galaxy("itemcode", rsTemp.Fields("itemcode").Value))
            FldList.Add(New Galaxy("mccode", rsTemp.Fields("mccode").Value))
            ' ItemPrice comes from the outer tran2 lookup and can be NULL when no tran2 line
            ' matched.
            FldList.Add(New Galaxy("ItemPrice", rsTemp.Fields("ItemPrice").Value))


            strSqlQuery_RefConsolidate = ""

            ' The column list and the value list come from two loops over the same FldList, so
            ' position n of one lines up with position n of the other. With only FormID and
            ' RefCode in the list the text would read Insert into RefConsolidate (FormID,RefCode)
            ' values (a,b ). A comma is written before every entry except the first.
            strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & "Insert into  RefConsolidate ("
            For i = 0 To FldList.Count - 1
                If i > 0 Then strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ","
                strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & FldList(i).ColumnName
            Next i
            strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ") values ("
            i = 0
            ' ColumnValue is appended as it stands, with no quoting added in this method, so the
            ' text each entry yields must already be valid SQL for its column.
            For i = 0 To FldList.Count - 1
                If i > 0 Then strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & ","
                strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & FldList(i).ColumnValue
            Next i
            strSqlQuery_RefConsolidate = strSqlQuery_RefConsolidate & " )"

            ' One INSERT is issued per recordset row. If the recordset is at EOF from the start,
            ' no rows are inserted and RefConsolidate stays empty.
            C_EQ.RunTmpSqlQueryExecute(strSqlQuery_RefConsolidate, 1)


            rsTemp.MoveNext()
        Loop
        ' The recordset is closed once every row has been copied, and its values are not read
        ' again.
        rsTemp.Close()


        ' The loader is called only after RefConsolidate has been refilled. It receives the same
        ' PendingRefCode list, the voucher type, ModVchCode, the adjustment record type and
        ' FormID. Its result carries the header fields and the three line arrays used by the rest
        ' of this method.
        udtTmpAbc = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)

        ' The line arrays are taken over whole from the loaded structure, and every later grid
        ' loop reads vchData.GridInfo, vchData.GridInfoConsumed and vchData.GridBSInfo rather than
        ' udtTmpAbc.
        vchData.GridInfo = udtTmpAbc.GridInfo


        vchData.GridInfoConsumed = udtTmpAbc.GridInfoConsumed
        ' GridBSInfo may be Nothing, and the sundry loop checks for that before reading it.
        vchData.GridBSInfo = udtTmpAbc.GridBSInfo


        ' The salesman block is filled from the form's existing udtVchSalemanDetail, not from the
        ' loaded voucher, so the three salesman slots keep what the form already held.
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

        ' SalePurType must be set before the lines below, which show its name in txtSaleType and
        ' reload STypes for that code.
        vchData.SalePurType = udtTmpAbc.SalePurType
        ' MasterCode2Name turns the stored code into the text the box shows, and the material
        ' centre box below uses the same lookup.
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)

        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        vchData.MatCent = udtTmpAbc.MatCent

        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(udtTmpAbc.MatCent)

        ' Billing details are copied field by field from the loaded voucher into vchData. The next
        ' block copies them from vchData into udtVchGSTReportDetail, so after this point both hold
        ' the same thirteen values.
        vchData.udtBillingDetail.AadharNo = udtTmpAbc.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = udtTmpAbc.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = udtTmpAbc.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = udtTmpAbc.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = udtTmpAbc.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = udtTmpAbc.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = udtTmpAbc.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = udtTmpAbc.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = udtTmpAbc.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = udtTmpAbc.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = udtTmpAbc.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = udtTmpAbc.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = udtTmpAbc.udtBillingDetail.TypeDealer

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


        ' Counts the filled lines. Rows are read from index 0 and the first ItemCode of 0 ends the
        ' list, so the count is the number of leading non-zero codes, at most 1000. The count
        ' serves only as the divisor for the progress bar.
        intTmpRecCount = 0
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For

            intTmpRecCount = intTmpRecCount + 1
        Next i

        ' Main pass, over the same range and with the same stop rule as the count above. For row i
        ' it writes the display cells from vchData.GridInfo(i), then the staging rows in tran2 and
        ' VchBinItem, and then recalculates the row.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For


            ' The item name is written first because the picture paths below are built from this
            ' cell.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName


            ' For the first row only, each enabled picture box gets the image folder, a backslash,
            ' the item name and .jpg, so a folder Img and an item Bolt give Img\Bolt.jpg.
            If i = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            If i = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"


            KpBackScreen1.ProgBar.Visible = True
            ' The percentage uses floating division and is stored in the integer Value, so it is
            ' rounded: with 3 lines the bar shows 0, 33 and 67, and the last line shows less than
            ' 100. The body is reached only when at least i + 1 lines were counted, so the divisor
            ' is never zero here.
            KpBackScreen1.ProgBar.Value = (i * 100) / intTmpRecCount

            ' DoEvents processes pending window messages so the bar repaints during a long load.
            ' It also lets other event handlers of the form run between rows.
            System.Windows.Forms.Application.DoEvents()


            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name

            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory

            ' The group column shows the name of the item's parent group: the item code is mapped
            ' to its parent group code, and that code is mapped to a name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

            ' For the type codes in this first list, free quantities are shown with their sign
            ' reversed; for the codes in the ElseIf list they are shown as stored. For any other
            ' InventryVchtype the cells are left untouched. A stored FreeMU of -5 shows as 5 under
            ' the first list. These raw cells are written again, formatted, further down.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU * -1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU
            End If

            ' Conversion factors are formatted with AltQtyDecimal and SubUnitDecimal, and ConFSU
            ' is written again a few lines below with the same value.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit

            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            ' Para1 to Para5 are written here and again with the same values after the
            ' descriptions.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            ' FreeAU follows the same two type lists and sign rule as FreeMU and is formatted with
            ' QtyDecimal.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
            End If


            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' ConFTypeSU first receives the raw code, and the label block further down replaces it
            ' with a unit pair when the code is 0 to 3.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' Prices use ItemPriceDecimal, while the NetAmt, GST and discount-amount cells further
            ' down use CurrencyDecimalPlace or a fixed 2.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


            ' Each quantity is formatted with its own setting (QtyDecimal, AltQtyDecimal and
            ' SubUnitDecimal), and the Qty cell below repeats whichever of them matches the
            ' selected unit.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName


            ' The unit name loaded from GrdTag_UnitName is replaced by the main unit name, so the
            ' quantity chosen below is normally the main quantity. The tran2 update later writes
            ' the main unit code into PerUnitSelection, UnitSelection and FreeUnit to match.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

            ' Qty copies the quantity of whichever unit the Unit cell names, compared by name
            ' against the main, Alt and Sub unit cells in that order. If none matches, Qty is left
            ' unset.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)

                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)

                End If

                ' FreeQty is now taken from FreeQty itself and formatted, replacing the FreeMU
                ' value written near the top of the row. Under the first type list its sign is
                ' reversed, so a stored -3 shows as 3.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)

                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)

                End If

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName


            End If

            ' The conversion-type codes become unit-pair labels built from the unit names already
            ' in the row. With AltUnit Box and MainUnit Pcs, ConFTypeAU 0 gives Box/Pcs and 1
            ' gives Pcs/Box. ConFTypeSU 0 to 3 pair SubUnit with AltUnit or MainUnit in the orders
            ' shown. Any other code keeps what the cell held.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName
            ' IsArray guards against an Info array that was never allocated for this row. When the
            ' array exists, only its first entry feeds the three added-field cells.
            If IsArray(udtAddFieldMultiple_Details(i).Info) = True Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3

            End If

            ' This second pass writes all three free cells formatted with QtyDecimal under the
            ' same sign rule, so their final text is formatted even though the first FreeMU write
            ' was raw.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If


            ' Descriptions are zero-based on the receiving side: Desc1 goes to ItemDesc(0) and
            ' Desc20 to ItemDesc(19), so ItemDesc needs at least twenty slots for each row.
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

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5


            ' NetAmt is formatted with the currency decimal setting, whereas the GST percentages
            ' and amounts below use a fixed 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5, 2)

            ' Called right after the five discount cells of row i are filled, so it sees this
            ' row's discount values in the grid.
            Call discountDecimalsetting(i)

            ' Markups use ItemDiscountPriceDecimal, and the same five cells are written again with
            ' identical values after the discount amounts.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt5, 2)


            ' The totals are written formatted here, then TotalDis and TotalMrk are set again to
            ' the raw values a little further down; the later write is the one that stays.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName

            ' RatePerUnit is copied from the list price of the unit named by PerUnitSelection,
            ' checked against the main, Alt and Sub unit names in that order. It reads the cells
            ' already formatted above and formats them again with ItemPriceDecimal. When no name
            ' matches, the raw RatePerUnit written near the top remains.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)


            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup


            ' AmtBeforTax is formatted with 2 decimals, while TaxAmt, HSNCode and TaxType are
            ' copied raw.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType


            ' Names, modes, percentages, amounts and applied flags for the three salesman slots
            ' are copied as stored, without formatting.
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

            ' The tax-type cell, which first got the loaded value, is replaced by a label chosen
            ' from udtInventryGridDetails(i).TaxType for codes 0 to 4. Any other code leaves the
            ' earlier value in place.
            If udtInventryGridDetails(i).TaxType = 0 Then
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

            ' Multi-currency amounts, currency code and rate come from udtInventryGridDetails(i),
            ' not from vchData.GridInfo.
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

            ' Discount and markup account names and amounts, five of each, are copied raw.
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

            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

            ' The price-list name is looked up only when txtType2 shows none of the listed texts.
            ' For those texts the cell keeps just the raw ItemMultiPriceLst index written above.
            If (Me.txtType2.TextBox1.Text <> "Against Work Order") And (Me.txtType2.TextBox1.Text <> "Against Requisition") And (Me.txtType2.TextBox1.Text <> "Against Indent") And (Me.txtType2.TextBox1.Text <> "Against Production Order") And (Me.txtType2.TextBox1.Text <> "Against Requisition") And (Me.txtType2.TextBox1.Text <> "Job Order") Then

                ' An index of -10, or a list with exactly one entry, is reset to 0 so that the
                ' first entry is used. The reset is written back into vchData.GridInfo as well.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then vchData.GridInfo(i).ItemMultiPriceLst = 0

                ' The index is used only when it is below the entry count. With three entries, an
                ' index of 1 selects the second entry and its text becomes the price-list name,
                ' while an index of 5 is skipped and the name cell is not set. Selecting the index
                ' also changes the ListBox's selection.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' For type 5 when txtType2 reads Against Indent, the list price is replaced by the
            ' ItemCosting result for the item, its material centre code, the voucher date and the
            ' Qty cell, and the row is then recalculated from that price.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                ' NetPriceAllUnit takes the new list price with 2 decimals before
                ' GridCellEditCalculate recalculates row i, with True as its third argument.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, i, True)

            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            ' Val turns the stored credit days into a number, giving 0 for text that does not
            ' begin with a digit; Val("30 days") gives 30.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)

            ' CDbl converts the notional values and raises an error for text that is not numeric,
            ' unlike the Val call above.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i).NotionalAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i).NotionalPer)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo
            ' Ensures one tran2 staging row per main-grid line. The row for SrNo i and this FormID
            ' is inserted only when the lookup finds none, so loading the same line again updates
            ' the existing row instead of adding a second one. Main lines use SrNo 0 to 999.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & i & " and  FormID = '" & FormID & "' ", 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' This UPDATE has no SrNo condition, so it sets BSunOtherNature to 0 on every tran2
            ' row of this FormID, and it runs again for each line.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The account-post name in the grid is turned back into a code with
            ' MasterName2Code(..., 2) and stored in both ItemAccountPost and AccPostName.
            ' PerUnitSelection, UnitSelection and FreeUnit all receive the main unit code,
            ' matching the Unit cell that was set to the main unit name above.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2) & ", SubUnit = " & vchData.GridInfo(i).SubUnit & ", AltUnit = " & vchData.GridInfo(i).AltUnit & ", MainUnit = " & vchData.GridInfo(i).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(i).MainUnit & ", UnitSelection = " & vchData.GridInfo(i).MainUnit & ", FreeUnit = " & vchData.GridInfo(i).MainUnit & ", MatCentCode = " & vchData.GridInfo(i).MatCentCode & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' The cess posting cells are spliced in without quotes, so they must hold numeric
            ' codes for the statement to parse.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' GlobalTmpNotionalCalOn is shared outside this method, so every line gets the same
            ' NotionalCalculateOn.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' The per-line recalculations run after the line's tran2 row exists and has been
            ' updated, in this order: grid values from Qty, added-field changes, form totals, then
            ' the GST setting for row i.
            Update_GridValues(i, GrdTag_Qty, False, True, True, False)
            Call InsertModifyGridAddFeildChanges(i)
            Call UpdateFormTotalLabel(True)
            UpdateGSTSetting(i, 0, False)

            ' Making cell 0 of row i current moves CurrentRow to i, and the two bin statements
            ' below index through CurrentRow. Setting CurrentCell can also raise the grid's
            ' cell-change events.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)
            ' Bin rows use a one-based GridSrNo, so row i becomes i + 1. Any earlier bin row for
            ' that line is deleted before the new one is inserted, so each line ends with one bin
            ' row from this method.
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            If txtMatCent2.Visible = False Then
                ' The VALUES list is positional with no column list, so its order must match
                ' VchBinItem's columns. Each quantity is its base cell plus its free cell, read
                ' back from the formatted grid text, so MainQty 10 with FreeMU 2 writes 12. NetAmt
                ' is written three times, then two zeros. With txtMatCent2 hidden, both bin codes
                ' are the default bin of the line's material centre.
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' With txtMatCent2 visible, the second bin code is MasterMC2BinDefCode of
                ' vchData.Party instead of the line's material centre. Everything else matches the
                ' branch above.
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If
        Next i

        lngGridCurrentRow1 = 0


        ' Second pass over the same filled lines, run only after every line has been written. Each
        ' row's recalculation from MainQty, its row settings and its added-field changes therefore
        ' see the whole grid populated.
        For i = 0 To 999   ''' update all js quantities

            lngGridCurrentRow1 = i
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For

            Call GridEditCalculate(GrdTag_MainQty, lngGridCurrentRow1, 1)   '''''''Update related field

            Call UpdateRowSetting(lngGridCurrentRow1, GrdTag_ItmName, 0)   '''''''Update related field

            Call InsertModifyGridAddFeildChanges(lngGridCurrentRow1) '''''''Update related field
        Next i

        '''BARSALEADDSTART
        For i = 0 To 99
            ' When the loaded voucher has no GridBSInfo array the loop ends at once. Otherwise it
            ' fills up to 100 sundry rows and stops at the first BSCode of 0.
            If IsNothing(vchData.GridBSInfo) = True Then

                Exit For
            End If
            If vchData.GridBSInfo(i).BSCode = 0 Then Exit For

            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(i).BSundryName

            ''''''''''''''FED BY Start

            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
            ' The rate is formatted with 2 decimals, and the calculate-on cell is written twice
            ' with the same value.
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Percentage, 2)
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate

            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(i).BSType
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' Account post codes go through KPCurrencyFormat with 2 decimals, the same as amounts.
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPost, 2)
            KpGridW2.Grid.Rows(i).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPartyPost, 2)

            ' BSPerRs chooses the label beside the rate: % for BSFedAs_Percentage, and /MU, /AU or
            ' /SU for the three per-quantity kinds. For any other value both the label and the
            ' rate are cleared, so such a sundry shows only its amount.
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

            ' The multi-currency amount, code, rate and the adjustment value are copied as stored,
            ' without formatting.
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(i).BS_MultiCurrency
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(i).BS_CurrCode
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(i).BS_CurrRate

            KpGridW2.Grid.Rows(i).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(i).BS_Adjustment

            ' A sundry with BS_NonAffectiveNature = 1 is flagged in the row header by its
            ' one-based row number and an asterisk, so the third row shows 3 *.
            If vchData.GridBSInfo(i).BS_NonAffectiveNature = 1 Then KpGridW2.Grid.Rows(i).HeaderCell.Value = (i + 1 & " *").ToString

            '''''''''''''''''''''''''''''''FED BY END
        Next i

        ' Runs only after both the item grid and the sundry grid are filled.
        Call CallCmdTaxF4click()

        ' The consumed grid is filled only when GridInfoConsumed is an allocated array. Otherwise
        ' the whole block is skipped and the grid keeps what it had.
        If IsArray(vchData.GridInfoConsumed) = False Then
        Else

            Dim intTotalRows As Integer

            ' Counts the consumed lines up to the first ItemCode of 0, using the same rule as the
            ' main count; the count is the progress bar divisor.
            intTotalRows = 0
            For k = 0 To 999
                If vchData.GridInfoConsumed(k).ItemCode = 0 Then Exit For

                intTotalRows += 1
            Next k

            For k = 0 To 999
                If vchData.GridInfoConsumed(k).ItemCode = 0 Then Exit For


                ' Filled with largely the same cell rules as the main grid, reading
                ' vchData.GridInfoConsumed(k) and writing row k of KpGridConsumed.
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(k).ItemName


                ' When consumed lines exist, the first one's image replaces the picture set from
                ' the main grid's first line.
                If k = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                If k = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"


                KpBackScreen1.ProgBar.Visible = True
                ' Same rounded percentage as in the main pass, now over the consumed count. The
                ' body runs only when that count is at least k + 1, so the divisor is not zero.
                KpBackScreen1.ProgBar.Value = ((k * 100) / intTotalRows)

                System.Windows.Forms.Application.DoEvents()

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(k).ItemAliasName
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(k).ItemAlias
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(k).AccPostName_name


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(k).ItemPriceCategory

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(k).ItemCode))

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(k).FreeMU * -1
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(k).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(k).FreeMU
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(k).FreeMU
                End If

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).ConFAU, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).ConFSU, ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(k).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(k).RatePerUnit

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(k).BCN
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(k).Para1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(k).Para2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(k).Para3
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(k).Para4
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(k).Para5

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU, ConfInventoryVij.QtyDecimal)
                End If


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).ConFSU, ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(k).ConFTypeSU

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU, ConfInventoryVij.QtyDecimal)
                End If


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).MainQty, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).AltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).SubQty, ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(k).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(k).MainUnitName
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(k).AltUnitName
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(k).SubUnitName

                ' Here the Unit cell is forced to the main unit only when txtType2 reads Against
                ' Work Order. Otherwise it keeps the loaded unit name, and the Qty cell below can
                ' come from the alt or sub quantity.
                If Me.txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value


                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).AltQty, ConfInventoryVij.AltQtyDecimal)

                    ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).SubQty, ConfInventoryVij.SubUnitDecimal)

                    End If

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(k).FreeUnitName

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).AltQty, ConfInventoryVij.AltQtyDecimal)

                    ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).SubQty, ConfInventoryVij.SubUnitDecimal)

                    End If

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeQty, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(k).FreeUnitName


                End If

                If vchData.GridInfoConsumed(k).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(k).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(k).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(k).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
                If vchData.GridInfoConsumed(k).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(k).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(k).ItemDisStrature
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(k).ItemMarkStrature
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(k).MatCentName
                If IsArray(udtAddFieldMultiple_Details(k).Info) = True Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3

                End If

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU * -1, ConfInventoryVij.QtyDecimal)

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeMU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU, ConfInventoryVij.QtyDecimal)

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU, ConfInventoryVij.QtyDecimal)
                End If


                tmpUdtVchInfo(k).AddFld = vchData.GridInfoConsumed(k).AddFld
                tmpUdtVchInfo(k).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(k).Desc1
                tmpUdtVchInfo(k).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(k).Desc2
                tmpUdtVchInfo(k).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(k).Desc3
                tmpUdtVchInfo(k).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(k).Desc4
                tmpUdtVchInfo(k).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(k).Desc5

                tmpUdtVchInfo(k).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(k).Desc6
                tmpUdtVchInfo(k).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(k).Desc7
                tmpUdtVchInfo(k).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(k).Desc8
                tmpUdtVchInfo(k).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(k).Desc9
                tmpUdtVchInfo(k).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(k).Desc10

                tmpUdtVchInfo(k).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(k).Desc11
                tmpUdtVchInfo(k).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(k).Desc12
                tmpUdtVchInfo(k).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(k).Desc13
                tmpUdtVchInfo(k).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(k).Desc14
                tmpUdtVchInfo(k).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(k).Desc15

                tmpUdtVchInfo(k).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(k).Desc16
                tmpUdtVchInfo(k).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(k).Desc17
                tmpUdtVchInfo(k).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(k).Desc18
                tmpUdtVchInfo(k).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(k).Desc19
                tmpUdtVchInfo(k).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(k).Desc20


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(k).Para1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(k).Para2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(k).Para3
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(k).Para4
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(k).Para5

                ' As in the main grid, NetAmt uses the currency decimal setting and the GST cells
                ' use a fixed 2.
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).SGSTPer, 2)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ListPriceSU, 2)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount1, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount2, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount3, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount4, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount5, 2)

                Call discountDecimalsetting(k)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt5, 2)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt1, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt2, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt3, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt4, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt5, 2)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).TotalMarkup, 2)


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ItemMRP, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(k).PerUnitSelectionName

                ' In this grid RatePerUnit uses a fixed 2 decimals and three separate If checks,
                ' so later checks win: a PerUnitSelection name that equals both the main and the
                ' sub unit names ends with the sub-unit price.
                If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2)
                End If

                If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value, 2)
                End If

                If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value, 2)
                End If

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(k).TotalDiscount
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(k).AfterDiscount
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(k).TotalMarkup

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(k).TaxAmt
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(k).HSNCode
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(k).TaxType


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(k).Saleman1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(k).Saleman2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(k).Saleman3

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(k).SalemanMode1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(k).SalemanMode2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(k).SalemanMode3

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(k).SalemanPer1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(k).SalemanPer2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(k).SalemanPer3

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(k).SalemanAmt1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(k).SalemanAmt2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(k).SalemanAmt3

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(k).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(k).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(k).SpcSalemanApplied3

                ' The tax-type label comes from udtInventryGridDetails(k), with the same 0 to 4
                ' mapping as the main grid.
                If udtInventryGridDetails(k).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(k).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(k).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(k).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(k).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(k).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(k).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(k).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(k).CurrencyCode
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(k).CurrencyRate

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(k).DiscountAccount1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(k).DiscountAccount2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(k).DiscountAccount3
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(k).DiscountAccount4
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(k).DiscountAccount5

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(k).MarkupAccount1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(k).MarkupAccount2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(k).MarkupAccount3
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(k).MarkupAccount4
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(k).MarkupAccount5

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(k).DiscountAmount1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(k).DiscountAmount2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(k).DiscountAmount3
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(k).DiscountAmount4
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(k).DiscountAmount5

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(k).MarkupAmount1
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(k).MarkupAmount2
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(k).MarkupAmount3
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(k).MarkupAmount4
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(k).MarkupAmount5

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(k).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(k).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(k).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(k).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(k).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(k).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(k).ItemAfterBSundryAdjustment

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(k).ItemMultiPriceLst

                If (Me.txtType2.TextBox1.Text <> "Against Work Order") And (Me.txtType2.TextBox1.Text <> "Against Requisition") And (Me.txtType2.TextBox1.Text <> "Against Indent") And (Me.txtType2.TextBox1.Text <> "Against Production Order") And (Me.txtType2.TextBox1.Text <> "Against Requisition") And (Me.txtType2.TextBox1.Text <> "Job Order") Then

                    ' Only the -10 marker is reset to 0 here; the one-entry-list reset used in the
                    ' main grid is not applied.
                    If vchData.GridInfoConsumed(k).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(k).ItemMultiPriceLst = 0
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(k).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(k).ItemMultiPriceLst

                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(k).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' The costing for type 5 with Against Indent applies to consumed lines too,
                ' followed by a recalculation keyed on ListPriceMU.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(k).ItemCode, vchData.GridInfoConsumed(k).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2)

                    Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If

                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(k).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(k).GrdTag_RefGrpCreditDays)


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(k).NotionalAmt)
                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(k).NotionalPer)


                KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(k).ItemSerialNo

                ' Consumed lines are staged in the same tran2 table offset by 1000, so consumed
                ' row k uses SrNo k + 1000. Row 2 becomes 1002 and stays clear of the main SrNo
                ' range 0 to 999.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & k + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & k + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

                ' Clears BSunOtherNature on every tran2 row of this FormID, as in the main pass.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Same account-post and unit codes as for main lines, keyed by the offset SrNo.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2) & ", SubUnit = " & vchData.GridInfoConsumed(k).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(k).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(k).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(k).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(k).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(k).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(k).MatCentCode & " where SrNo = " & k + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' Every consumed line gets the same shared NotionalCalculateOn value as the main
                ' lines.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & k + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' Consumed rows use the _Consumed row-setting routine, while the added-field call
                ' is the same one the main grid uses.
                Call UpdateRowSetting_Consumed(k, GrdTag_ItmName, 0)
                Call InsertModifyGridAddFeildChanges(k)

                ' Moves the consumed grid's CurrentRow to k for the bin statements below.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(k).Cells(0)
                ' Consumed bin rows use GridSrNo k + 1001, so consumed row 0 becomes 1001. With at
                ' most 1000 lines per grid, the main range 1 to 1000 and the consumed range 1001
                ' to 2000 do not overlap.
                Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                If txtMatCent2.Visible = False Then
                    ' Same positional bin row as for main lines: the free quantity is added to
                    ' each base quantity, and the default bin of the line's material centre fills
                    ' both bin positions.
                    Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' With txtMatCent2 visible, the second bin code comes from vchData.Party, as
                    ' for main lines.
                    Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            Next k


            lngGridCurrentRow1 = 0

            ' Recalculation pass for the consumed lines, run after all of them are written.
            For k = 0 To 999   ''' update all js quantities

                lngGridCurrentRow1 = k

                ' Unlike the main pass, this pass also stops at the first row whose item-name cell
                ' is Nothing.
                If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value = Nothing Then Exit For

                If vchData.GridInfoConsumed(k).ItemCode = 0 Then Exit For

                Call GridEditCalculate_Consumed(GrdTag_MainQty, lngGridCurrentRow1, 1)  '''''''Update related field
                Call UpdateRowSetting_Consumed(lngGridCurrentRow1, GrdTag_ItmName, 0)  '''''''Update related field

            Next k

        End If


        ' Form totals from the loaded voucher are shown with their sign reversed for the first
        ' type list and as stored for the second. With EnableFreeQtyinVch on, the free total
        ' follows a plus sign, so lblQty -12 and lblFreeQty -2 show 12+2 before decimal
        ' formatting.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat((vchData.FormsTotalLabels.lblQty * -1), ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat((vchData.FormsTotalLabels.lblQty * -1), ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat((vchData.FormsTotalLabels.lblFreeQty * -1), ConfInventoryVij.QtyDecimal)

            lblAllQty.Visible = False

            ' lblAllQty starts hidden and is shown only when AltUnit is on. With SubUnit off it
            ' lists the AU total; with SubUnit on it lists AU and SU.
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then

                lblAllQty.Text = "(AU: " & KPQuantityFormat((vchData.FormsTotalLabels.lblAltQty * -1), ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then

                lblAllQty.Text = "(AU: " & KPQuantityFormat((vchData.FormsTotalLabels.lblAltQty * -1), ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat((vchData.FormsTotalLabels.lblSubQty * -1), ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            ' lblAmt is not negated in either branch.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' Same label rules as the branch above, with every quantity shown as stored.
            lblQty.Text = KPQuantityFormat((vchData.FormsTotalLabels.lblQty), ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat((vchData.FormsTotalLabels.lblQty), ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat((vchData.FormsTotalLabels.lblFreeQty), ConfInventoryVij.QtyDecimal)
            lblAllQty.Visible = False

            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then

                lblAllQty.Text = "(AU: " & KPQuantityFormat((vchData.FormsTotalLabels.lblAltQty), ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then

                lblAllQty.Text = "(AU: " & KPQuantityFormat((vchData.FormsTotalLabels.lblAltQty), ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat((vchData.FormsTotalLabels.lblSubQty), ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        ' lblNetTotal is set for every voucher type, outside both branches.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)


        ' Totals and GST are recomputed from the filled grids in this order: total, tax, total,
        ' then recbillsun(0, 0), then tax and total again. Tax and totals are therefore computed
        ' once more after recbillsun has run.
        Call UpdateFormTotalLabel(True)
        Call UpdateGSTTax(True)
        Call UpdateFormTotalLabel(True)

        ' Runs between the two tax-and-total rounds, with both arguments 0.
        Call recbillsun(0, 0)

        Call UpdateGSTTax(True)
        Call UpdateFormTotalLabel(True)

        ' Both grids end with cell 0 of row 0 current, which requires each grid to have at least
        ' one row.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub

End Class
