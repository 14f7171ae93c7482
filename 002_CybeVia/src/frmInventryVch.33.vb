' Loads the open reference quantities of one or more vouchers into this voucher form. A grouped
' VchItemRef query is copied into RefConsolidate, then
' LoadPendingSaleInvVch_ref_3Jan_Consolidate_DLL returns header and grid data that go into vchData
' and the header controls. Item rows fill KpGridW1, bill sundry rows fill KpGridW2 and any
' consumed rows fill KpGridConsumed; each row is followed by recalculation calls and a VchBinItem
' row keyed by FormID. InventryVchtype decides whether free and total quantities are shown negated
' or as stored. The bill sundry grid must be filled before CallCmdTaxF4click, which runs before
' the per-row sundry updates.
Imports GALRAZO
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Math

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "For Consolidate 3 Jan  function not in  use"
    ''' <summary>
    ''' PendingVchCode and PendingItemSrno are comma-separated lists. Only the voucher list is split
    ''' and cleaned here for the SQL; all four strings go unchanged to the loader. Nothing is
    ''' returned. Results land in vchData, the three grids, the header controls, RefConsolidate,
    ''' VchBinItem and the tran2 temp rows for this FormID. In the item and consumed arrays the
    ''' first entry with ItemCode 0 ends the list, and in the sundry array the first BSCode 0 does,
    ''' so the loader's arrays decide how many rows appear.
    ''' </summary>
    Private Sub LoadPendingVchData_3Jan_Consolidate(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim tmpRs As Recordset
        Dim SPLITITEMSRNO() As String
        Dim SPLITVCHCODE() As String
        Dim tmpSQLS As String
        Dim tmpCount As Integer
        ' Ends as the count of filled item rows and serves as the progress bar divisor; tmps2
        ' plays the same part for consumed rows.
        Dim tmpSalec As Integer
        Dim tmps2 As Integer
        Dim a As Integer
        ' Receives the loader's result. The grid arrays, sale type, material centre and billing
        ' details are read from it, but the salesman fields come from the form's
        ' udtVchSalemanDetail instead.
        Dim tmpVchInfo As InventryVoucherUDT.TranSaleVchHeaderDetails


        ' Split from Microsoft.VisualBasic returns a one-element array for text without commas, so
        ' a single voucher code still gives a list of one entry for the loop below.
        SPLITVCHCODE = Split(PendingVchCode, ",")
        SPLITITEMSRNO = Split(PendingItemSrno, ",")
        For tmpIdx As Integer = 0 To UBound(SPLITVCHCODE)
            ' Val reads the leading number of each piece, skipping spaces, and gives 0 when there
            ' is none; CStr turns it back into text. The IN list below therefore holds only
            ' numbers, so "12, 45,x" becomes 12,45,0.
            SPLITVCHCODE(tmpIdx) = CStr(Val(SPLITVCHCODE(tmpIdx)))
        Next tmpIdx

        tmpRs = New ADODB.Recordset
        tmpRs.CursorLocation = CursorLocationEnum.adUseClient
        ' The outer SELECT adds ItemPrice: the v21 column of tran2 for the voucher and item serial
        ' found on each reference's method 1 row, limited to trantype 1. When no such tran2 row
        ' exists the column is NULL.
        tmpSQLS = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
        ' The inner query totals main, alternate and sub quantities per refcode and v6 pair, so a
        ' reference spread over several VchItemRef rows becomes one row. For example, rows of 10
        ' and -4 main units give mqty 6.
        tmpSQLS = tmpSQLS & "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
        ' Each correlated subquery reads one column from the method 1 row of the same refcode:
        ' unit price as amount over MainQty, then voucher code, item serial, item code, material
        ' centre code and ParaItemSrno. Because each is used as a single value, they expect one
        ' such row per refcode and yield NULL when there is none.
        tmpSQLS = tmpSQLS & ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
        tmpSQLS = tmpSQLS & ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
        tmpSQLS = tmpSQLS & ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
        tmpSQLS = tmpSQLS & ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
        tmpSQLS = tmpSQLS & ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
        tmpSQLS = tmpSQLS & ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
        ' Only rows whose rectype equals vchData.RectypeAdjustID count, and method 3 rows are left
        ' out of the sums, so they neither add to nor reduce the pending quantity.
        tmpSQLS = tmpSQLS & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and  refcode in "
        ' The refcode filter picks only references that appear on one of the listed vouchers, but
        ' the sums then cover every row of those references on any voucher. HAVING drops
        ' references whose main quantity nets to zero. Such a reference produces no RefConsolidate
        ' row even when its alternate or sub totals are nonzero.
        tmpSQLS = tmpSQLS & " ( select v.refcode from vchitemref as v where          " & vbTab & "vchcode in (" & Join(SPLITVCHCODE, ",") & ")) group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        ' Each grouped row is read once, forward, by its column alias in the loop below.
        tmpRs = C_EQ.RunSqlQueryReturn(tmpSQLS, 1)
        ' All rows of RefConsolidate are deleted, whatever their FormID, before this load's rows
        ' are added. The delete runs after the query, so the query result does not depend on the
        ' table.
        C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate", 1)
        ' One INSERT is built and run per grouped row, so an empty query result leaves
        ' RefConsolidate empty.
        Do While tmpRs.EOF = False

            ' A fresh list per row pairs each column name with its value. The INSERT below reads
            ' names and values from it in the same index order, so adding or moving an entry
            ' shifts both lists together and keeps them aligned.
            Dim tmpIGalaxy As New List(Of Galaxy)
            tmpSQLS = ""
            ' FormID goes through KP_StringValue, while the recordset fields are handed to Galaxy
            ' as read. How each value is written into the SQL text depends on Galaxy's
            ' ColumnValue.
            tmpIGalaxy.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            tmpIGalaxy.Add(New Galaxy("RefCode", tmpRs.Fields("RefCode").Value))
            tmpIGalaxy.Add(New Galaxy("V6", tmpRs.Fields("V6").Value))
            tmpIGalaxy.Add(New Galaxy("tmpprice", tmpRs.Fields("tmpprice").Value))
            tmpIGalaxy.Add(New Galaxy("tmpVchode", tmpRs.Fields("tmpVchode").Value))
            tmpIGalaxy.Add(New Galaxy("tmpItemsrono", tmpRs.Fields("tmpItemsrono").Value))
            tmpIGalaxy.Add(New Galaxy("tmpSrno", tmpRs.Fields("tmpSrno").Value))
            tmpIGalaxy.Add(New Galaxy("mqty", tmpRs.Fields("mqty").Value))
            tmpIGalaxy.Add(New Galaxy("aqty", tmpRs.Fields("aqty").Value))
            tmpIGalaxy.Add(New Galaxy("sqty", tmpRs.Fields("sqty").Value))
            tmpIGalaxy.Add(New Galaxy("itemcode", tmpRs.Fields("itemcode").Value))
            tmpIGalaxy.Add(New Galaxy("mccode", tmpRs.Fields("mccode").Value))
            tmpIGalaxy.Add(New Galaxy("ItemPrice", tmpRs.Fields("ItemPrice").Value))
            tmpSQLS = ""
            ' Builds INSERT INTO RefConsolidate (names) VALUES (values) in two passes over the
            ' list. A comma is added before every entry except the first, so three pairs give
            ' (a,b,c) and (x,y,z) with no trailing comma.
            tmpSQLS = tmpSQLS & "Insert into  RefConsolidate ("
            For tmpCount = 0 To tmpIGalaxy.Count - 1
                If tmpCount > 0 Then tmpSQLS = tmpSQLS & ","
                tmpSQLS = tmpSQLS & tmpIGalaxy.Item(tmpCount).ColumnName
            Next tmpCount
            tmpSQLS = tmpSQLS & ") values ("
            tmpCount = 0
            For tmpCount = 0 To tmpIGalaxy.Count - 1
                If tmpCount > 0 Then tmpSQLS = tmpSQLS & ","
                tmpSQLS = tmpSQLS & tmpIGalaxy.Item(tmpCount).ColumnValue
            Next tmpCount
            tmpSQLS = tmpSQLS & " )"
            ' The statement runs at once, before the recordset moves to the next grouped row.
            C_EQ.RunTmpSqlQueryExecute(tmpSQLS, 1)
            tmpRs.MoveNext()
        Loop
        tmpRs.Close()

        ' The loader gets the original PendingVchCode text, not the Val-cleaned list, together
        ' with the voucher type, ModVchCode, record type, item serials, reference code, ParaSrno
        ' and FormID. Its GridInfo, GridInfoConsumed and GridBSInfo drive all the grid filling
        ' below, so they must be assigned before any row is written.
        tmpVchInfo = LoadPendingSaleInvVch_ref_3Jan_Consolidate_DLL(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ' These three arrays feed the item, consumed and bill sundry grids. Each is read from
        ' index 0 up to its first entry with a zero code.
        vchData.GridInfo = tmpVchInfo.GridInfo
        vchData.GridInfoConsumed = tmpVchInfo.GridInfoConsumed
        vchData.GridBSInfo = tmpVchInfo.GridBSInfo
        ' The three salesman slots are copied from the form's own udtVchSalemanDetail, not from
        ' the loader's result, so salesman details already on the form carry over into vchData.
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

        ' The sale type comes from the loaded vouchers. txtSaleType shows its name, and STypes is
        ' loaded again for the same code so later code sees the matching settings.
        vchData.SalePurType = tmpVchInfo.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The material centre code from the loader goes into vchData, and its name into
        ' txtMatCent.
        vchData.MatCent = tmpVchInfo.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(tmpVchInfo.MatCent)


        ' Billing details are copied field by field from the loader's result into vchData.
        vchData.udtBillingDetail.AadharNo = tmpVchInfo.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = tmpVchInfo.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = tmpVchInfo.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = tmpVchInfo.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = tmpVchInfo.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = tmpVchInfo.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = tmpVchInfo.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = tmpVchInfo.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = tmpVchInfo.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = tmpVchInfo.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = tmpVchInfo.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = tmpVchInfo.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = tmpVchInfo.udtBillingDetail.TypeDealer

        ' The GST report detail is filled from vchData rather than from the loader, so this block
        ' must follow the billing copy above. Both structures end up holding the same values.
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

        ' Counts the loaded item rows. The loop stops at the first entry with ItemCode 0 and
        ' leaves tmpSalec at that index, so three items give tmpSalec = 3; with all 1000 entries
        ' filled it ends at 1000. GridInfo must either contain such a terminating entry or hold
        ' 1000 entries.
        For tmpSalec = 0 To 999
            If vchData.GridInfo(tmpSalec).ItemCode = 0 Then Exit For
        Next tmpSalec

        ' Writes each loaded item into the matching row of KpGridW1, stopping at the same zero
        ' ItemCode, so the grid must already have at least as many rows as there are items.
        ' Several cells are written more than once in a row, and the last assignment is what the
        ' user sees and what later calls read.
        For tmpSale11 As Integer = 0 To 999
            If vchData.GridInfo(tmpSale11).ItemCode = 0 Then Exit For
            With KpGridW1
                ' The name goes in first because the image paths below are built from this cell.
                .Grid.Rows(tmpSale11).Cells(GrdTag_ItmName).Value = vchData.GridInfo(tmpSale11).ItemName
                ' For the first row only, each enabled picture control loads ImgItmFolder\<item
                ' name>.jpg, so an item named Bolt gives ImgItmFolder\Bolt.jpg. The consumed grid
                ' later does the same for its own first row and replaces these paths.
                If tmpSale11 = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & .Grid.Rows(tmpSale11).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If tmpSale11 = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & .Grid.Rows(tmpSale11).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                ' The bar value is the row index times 100 divided by the item count. With three
                ' items that is 0, 33.3 and 66.7 before conversion, so it never reaches 100 inside
                ' the loop. tmpSalec cannot be 0 here, because with no items the loop exits before
                ' this line.
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = (tmpSale11 * 100) / tmpSalec
                ' DoEvents lets the form repaint the progress bar between rows, but it also lets
                ' other queued events run while the grid is only partly filled.
                Application.DoEvents()
                .Grid.Rows(tmpSale11).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(tmpSale11).ItemAliasName
                .Grid.Rows(tmpSale11).Cells(GrdTag_Alias).Value = vchData.GridInfo(tmpSale11).ItemAlias
                .Grid.Rows(tmpSale11).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(tmpSale11).AccPostName_name
                .Grid.Rows(tmpSale11).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(tmpSale11).ItemPriceCategory
                ' The group column shows the name of the item's parent group, found from the item
                ' code in two lookups.
                .Grid.Rows(tmpSale11).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(tmpSale11).ItemCode))
                ' Voucher types in this first list show the free main quantity negated and those
                ' in the second list show it unchanged; any other type leaves both cells as they
                ' were. A stored FreeMU of -2 appears as 2 under the first list. The same two
                ' lists recur throughout the row, and these cells are written again, formatted,
                ' further down.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(tmpSale11).FreeMU * -1
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(tmpSale11).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(tmpSale11).FreeMU
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(tmpSale11).FreeMU
                End If
                ' Conversion factors use the alternate and sub unit decimal settings, not the main
                ' quantity setting.
                .Grid.Rows(tmpSale11).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).ConFAU, ConfInventoryVij.AltQtyDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).ConFSU, ConfInventoryVij.SubUnitDecimal)
                ' RatePerUnit is first taken as loaded; the per-unit selection block further down
                ' may replace it.
                .Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(tmpSale11).ListPriceAllUnit
                .Grid.Rows(tmpSale11).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(tmpSale11).RatePerUnit
                .Grid.Rows(tmpSale11).Cells(GrdTag_BCN).Value = vchData.GridInfo(tmpSale11).BCN
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para1).Value = vchData.GridInfo(tmpSale11).Para1
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para2).Value = vchData.GridInfo(tmpSale11).Para2
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para3).Value = vchData.GridInfo(tmpSale11).Para3
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para4).Value = vchData.GridInfo(tmpSale11).Para4
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para5).Value = vchData.GridInfo(tmpSale11).Para5
                ' Free alternate quantity follows the same sign rule and is formatted with the
                ' main quantity decimals.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeAU, ConfInventoryVij.QtyDecimal)
                End If
                .Grid.Rows(tmpSale11).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).ConFSU, ConfInventoryVij.SubUnitDecimal)
                ' ConFTypeSU is stored here as its raw number. When it is 0 to 3, the label block
                ' below replaces it with a unit pair; otherwise the number stays.
                .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(tmpSale11).ConFTypeSU
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeSU, ConfInventoryVij.QtyDecimal)
                End If
                ' List and net prices use the item price decimal setting; the three quantities
                ' each use their own unit's decimal setting.
                .Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).MainQty, ConfInventoryVij.QtyDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).AltQty, ConfInventoryVij.AltQtyDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).SubQty, ConfInventoryVij.SubUnitDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = vchData.GridInfo(tmpSale11).GrdTag_UnitName
                .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(tmpSale11).MainUnitName
                .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(tmpSale11).AltUnitName
                .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(tmpSale11).SubUnitName
                ' The loaded unit name written just above is replaced by the main unit name, so
                ' the Unit cell always equals MainUnit. In both branches below, Qty is therefore
                ' taken from MainQty.
                .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value
                ' Qty is chosen by which unit name the Unit cell matches. FreeQty and FreeUnit are
                ' rewritten here, with FreeQty now formatted and following the same sign rule.
                ' This list holds the same voucher types as the first list above.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value Then
                        .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value Then
                        .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value Then
                        .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(tmpSale11).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value Then
                        .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value Then
                        .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf .Grid.Rows(tmpSale11).Cells(GrdTag_Unit).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value Then
                        .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeQty, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(tmpSale11).FreeUnitName
                End If
                ' Conversion labels name the two units a factor links. ConFTypeAU 0 writes
                ' Alt/Main and 1 writes Main/Alt, so alternate Box and main Pcs with type 0 give
                ' Box/Pcs. ConFTypeSU 0 to 3 give Sub/Alt, Alt/Sub, Sub/Main and Main/Sub; any
                ' other value leaves the cell unchanged.
                If vchData.GridInfo(tmpSale11).ConFTypeAU = 0 Then .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeAU).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value & "/" & .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfo(tmpSale11).ConFTypeAU = 1 Then .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeAU).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value & "/" & .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfo(tmpSale11).ConFTypeSU = 0 Then .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value & "/" & .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfo(tmpSale11).ConFTypeSU = 1 Then .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value & "/" & .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value
                If vchData.GridInfo(tmpSale11).ConFTypeSU = 2 Then .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value & "/" & .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfo(tmpSale11).ConFTypeSU = 3 Then .Grid.Rows(tmpSale11).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value & "/" & .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value
                ' Discount and markup structures and the material centre name are copied as
                ' loaded.
                .Grid.Rows(tmpSale11).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(tmpSale11).ItemDisStrature
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(tmpSale11).ItemMarkStrature
                .Grid.Rows(tmpSale11).Cells(GrdTag_MC).Value = vchData.GridInfo(tmpSale11).MatCentName
                ' Additional fields come from udtAddFieldMultiple_Details at the same row index,
                ' and only from its first Info entry. Rows whose Info array has not been created
                ' keep their previous cells.
                If IsArray(udtAddFieldMultiple_Details(tmpSale11).Info) = True Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmpSale11).Info(0).AddfldNumber1
                    .Grid.Rows(tmpSale11).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmpSale11).Info(0).AddfldNumber2
                    .Grid.Rows(tmpSale11).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmpSale11).Info(0).AddfldNumber3
                End If
                ' Free quantities are written a final time, all with the main quantity decimals.
                ' These values are what the bin rows below add to the main, alternate and sub
                ' quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeMU, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeAU, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpSale11).FreeSU, ConfInventoryVij.QtyDecimal)
                End If
                ' tmpUdtVchInfo at the row index receives the additional fields and twenty
                ' descriptions, Desc1 to Desc20 into ItemDesc(0) to ItemDesc(19). Each ItemDesc
                ' array must therefore hold at least twenty entries.
                tmpUdtVchInfo(tmpSale11).AddFld = vchData.GridInfo(tmpSale11).AddFld
                tmpUdtVchInfo(tmpSale11).ItemDesc(0).DesciptionValue = vchData.GridInfo(tmpSale11).Desc1
                tmpUdtVchInfo(tmpSale11).ItemDesc(1).DesciptionValue = vchData.GridInfo(tmpSale11).Desc2
                tmpUdtVchInfo(tmpSale11).ItemDesc(2).DesciptionValue = vchData.GridInfo(tmpSale11).Desc3
                tmpUdtVchInfo(tmpSale11).ItemDesc(3).DesciptionValue = vchData.GridInfo(tmpSale11).Desc4
                tmpUdtVchInfo(tmpSale11).ItemDesc(4).DesciptionValue = vchData.GridInfo(tmpSale11).Desc5
                tmpUdtVchInfo(tmpSale11).ItemDesc(5).DesciptionValue = vchData.GridInfo(tmpSale11).Desc6
                tmpUdtVchInfo(tmpSale11).ItemDesc(6).DesciptionValue = vchData.GridInfo(tmpSale11).Desc7
                tmpUdtVchInfo(tmpSale11).ItemDesc(7).DesciptionValue = vchData.GridInfo(tmpSale11).Desc8
                tmpUdtVchInfo(tmpSale11).ItemDesc(8).DesciptionValue = vchData.GridInfo(tmpSale11).Desc9
                tmpUdtVchInfo(tmpSale11).ItemDesc(9).DesciptionValue = vchData.GridInfo(tmpSale11).Desc10
                tmpUdtVchInfo(tmpSale11).ItemDesc(10).DesciptionValue = vchData.GridInfo(tmpSale11).Desc11
                tmpUdtVchInfo(tmpSale11).ItemDesc(11).DesciptionValue = vchData.GridInfo(tmpSale11).Desc12
                tmpUdtVchInfo(tmpSale11).ItemDesc(12).DesciptionValue = vchData.GridInfo(tmpSale11).Desc13
                tmpUdtVchInfo(tmpSale11).ItemDesc(13).DesciptionValue = vchData.GridInfo(tmpSale11).Desc14
                tmpUdtVchInfo(tmpSale11).ItemDesc(14).DesciptionValue = vchData.GridInfo(tmpSale11).Desc15
                tmpUdtVchInfo(tmpSale11).ItemDesc(15).DesciptionValue = vchData.GridInfo(tmpSale11).Desc16
                tmpUdtVchInfo(tmpSale11).ItemDesc(16).DesciptionValue = vchData.GridInfo(tmpSale11).Desc17
                tmpUdtVchInfo(tmpSale11).ItemDesc(17).DesciptionValue = vchData.GridInfo(tmpSale11).Desc18
                tmpUdtVchInfo(tmpSale11).ItemDesc(18).DesciptionValue = vchData.GridInfo(tmpSale11).Desc19
                tmpUdtVchInfo(tmpSale11).ItemDesc(19).DesciptionValue = vchData.GridInfo(tmpSale11).Desc20
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para1).Value = vchData.GridInfo(tmpSale11).Para1
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para2).Value = vchData.GridInfo(tmpSale11).Para2
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para3).Value = vchData.GridInfo(tmpSale11).Para3
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para4).Value = vchData.GridInfo(tmpSale11).Para4
                .Grid.Rows(tmpSale11).Cells(GrdTag_Para5).Value = vchData.GridInfo(tmpSale11).Para5
                ' Net amount uses the currency decimal setting; tax percentages and tax amounts
                ' are shown at two places.
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
                .Grid.Rows(tmpSale11).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).IGSTPer, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).CGSTPer, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).SGSTPer, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).IGSTAmt, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).CGSTAmt, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).SGSTAmt, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).ListPriceAU, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).ListPriceSU, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Discount1, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Discount2, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Discount3, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Discount4, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Discount5, 2)
                ' discountDecimalsetting runs for this row once the five discount percentages are
                ' in the grid, and before the markups and amounts are written.
                Call discountDecimalsetting(tmpSale11)
                ' Markup percentages use the discount price decimal setting, while the discount
                ' and markup amounts that follow use two places.
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).DisAmt1, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).DisAmt2, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).DisAmt3, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).DisAmt4, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).DisAmt5, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markamt1, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markamt2, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markamt3, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markamt4, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).Markamt5, 2)
                ' Total discount and markup are shown formatted here, but the raw values written
                ' further down replace them.
                .Grid.Rows(tmpSale11).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).TotalDiscount, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).TotalMarkup, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).IGSTAmt, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).CGSTAmt, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).SGSTAmt, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).ItemMRP, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                ' PerUnitSelection holds the unit name that the rate block below compares with the
                ' three unit cells.
                .Grid.Rows(tmpSale11).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(tmpSale11).PerUnitSelectionName
                ' RatePerUnit is replaced by the list price of the unit named in PerUnitSelection;
                ' an alternate unit there picks ListPriceAU. It reads list price cells written
                ' above, so it must stay after them, and it uses the item price decimal setting.
                ' When no unit matches, RatePerUnit keeps the value written from
                ' the loaded row.
                If .Grid.Rows(tmpSale11).Cells(GrdTag_PerUnitSelection).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_MainUnit).Value Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf .Grid.Rows(tmpSale11).Cells(GrdTag_PerUnitSelection).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_AltUnit).Value Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf .Grid.Rows(tmpSale11).Cells(GrdTag_PerUnitSelection).Value = .Grid.Rows(tmpSale11).Cells(GrdTag_SubUnit).Value Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
                ' Net prices per unit are written after the rate block, which reads only the list
                ' price cells.
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
                ' TotalDis, AfterDiscount and TotalMrk are written as raw numbers and replace the
                ' formatted totals above; TaxAmt likewise stays unformatted.
                .Grid.Rows(tmpSale11).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(tmpSale11).TotalDiscount
                .Grid.Rows(tmpSale11).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(tmpSale11).AfterDiscount
                .Grid.Rows(tmpSale11).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(tmpSale11).TotalMarkup
                .Grid.Rows(tmpSale11).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(tmpSale11).AmtBeforeTax, 2)
                .Grid.Rows(tmpSale11).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(tmpSale11).TaxAmt
                .Grid.Rows(tmpSale11).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(tmpSale11).HSNCode
                ' TaxType starts as the loaded value. When udtInventryGridDetails at the same
                ' index holds 0 to 4, one of the five labels below replaces it; any other value
                ' keeps the loaded one.
                .Grid.Rows(tmpSale11).Cells(GrdTag_TaxType).Value = vchData.GridInfo(tmpSale11).TaxType
                .Grid.Rows(tmpSale11).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(tmpSale11).Saleman1
                .Grid.Rows(tmpSale11).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(tmpSale11).Saleman2
                .Grid.Rows(tmpSale11).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(tmpSale11).Saleman3
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(tmpSale11).SalemanMode1
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(tmpSale11).SalemanMode2
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(tmpSale11).SalemanMode3
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(tmpSale11).SalemanPer1
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(tmpSale11).SalemanPer2
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(tmpSale11).SalemanPer3
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(tmpSale11).SalemanAmt1
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(tmpSale11).SalemanAmt2
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(tmpSale11).SalemanAmt3
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(tmpSale11).SpcSalemanApplied1
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(tmpSale11).SpcSalemanApplied2
                .Grid.Rows(tmpSale11).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(tmpSale11).SpcSalemanApplied3
                ' The label is chosen from udtInventryGridDetails, not from GridInfo, so it
                ' reflects whatever that form array holds for this row index at load time.
                If udtInventryGridDetails(tmpSale11).TaxType = 0 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(tmpSale11).TaxType = 1 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(tmpSale11).TaxType = 2 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(tmpSale11).TaxType = 3 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(tmpSale11).TaxType = 4 Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                ' MultiCurrency
                .Grid.Rows(tmpSale11).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmpSale11).AmtBeforTax_MultiCurr
                ' Multi-currency amounts, currency code and rate also come from
                ' udtInventryGridDetails at the row index, not from the loaded GridInfo.
                .Grid.Rows(tmpSale11).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).IGSTAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).CessIGSTAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).ACessIGSTAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).CGSTAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).SGSTAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).TaxAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmpSale11).NetAmt_MultiCurr
                .Grid.Rows(tmpSale11).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmpSale11).CurrencyCode
                .Grid.Rows(tmpSale11).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmpSale11).CurrencyRate

                ' For each of the five slots, discount and markup account names and amounts, the
                ' original tax categories and the tax posting accounts are copied as loaded.
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(tmpSale11).DiscountAccount1
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(tmpSale11).DiscountAccount2
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(tmpSale11).DiscountAccount3
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(tmpSale11).DiscountAccount4
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(tmpSale11).DiscountAccount5

                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(tmpSale11).MarkupAccount1
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(tmpSale11).MarkupAccount2
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(tmpSale11).MarkupAccount3
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(tmpSale11).MarkupAccount4
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(tmpSale11).MarkupAccount5

                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(tmpSale11).DiscountAmount1
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(tmpSale11).DiscountAmount2
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(tmpSale11).DiscountAmount3
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(tmpSale11).DiscountAmount4
                .Grid.Rows(tmpSale11).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(tmpSale11).DiscountAmount5

                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(tmpSale11).MarkupAmount1
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(tmpSale11).MarkupAmount2
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(tmpSale11).MarkupAmount3
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(tmpSale11).MarkupAmount4
                .Grid.Rows(tmpSale11).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(tmpSale11).MarkupAmount5
                .Grid.Rows(tmpSale11).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(tmpSale11).ItemOrginalTaxCategory_IGST
                .Grid.Rows(tmpSale11).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(tmpSale11).ItemOrginalTaxCategory_CGST
                .Grid.Rows(tmpSale11).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(tmpSale11).ItemOrginalTaxCategory_SGST


                .Grid.Rows(tmpSale11).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(tmpSale11).AccPostTax_IGST
                .Grid.Rows(tmpSale11).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(tmpSale11).AccPostTax_CGST
                .Grid.Rows(tmpSale11).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(tmpSale11).AccPostTax_SGST
                ' Cess and additional cess posting names are written in the item grid only; the
                ' consumed grid does not set these two cells.
                .Grid.Rows(tmpSale11).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(tmpSale11).AccPostTaxableNameCess
                .Grid.Rows(tmpSale11).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(tmpSale11).AccPostTaxableNameACess
                .Grid.Rows(tmpSale11).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(tmpSale11).ItemAfterBSundryAdjustment
                ' To preserve Item price
                .Grid.Rows(tmpSale11).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(tmpSale11).ItemMultiPriceLst
                ' For the order-based kinds listed here, chosen by txtType2's text, the price list
                ' cell keeps the loaded index and no list selection happens. Every other kind goes
                ' through the selection below.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' With a one-entry price list, or with the stored value -10, the index becomes
                    ' 0 in vchData itself, so the change stays in GridInfo after loading. For
                    ' example, a list of three entries with a stored -10 selects entry 0.
                    If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(tmpSale11).ItemMultiPriceLst = -10 Then vchData.GridInfo(tmpSale11).ItemMultiPriceLst = 0
                    ' The stored index is applied only when the list count is above that index.
                    ' The list's text after selecting becomes the price name shown in the row, and
                    ' the selection left in txtFindIDPostion is that of the last row processed.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(tmpSale11).ItemMultiPriceLst Then
                        ' Setting SelectedIndex changes txtFindIDPostion's list once per row, and
                        ' a changed selection can raise that list's selection event.
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(tmpSale11).ItemMultiPriceLst
                        .Grid.Rows(tmpSale11).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(tmpSale11).ItemMultiPriceLst
                        .Grid.Rows(tmpSale11).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If

                End If
                ' For voucher type 5 against an indent, the list price is replaced by ItemCosting
                ' for the item, its material centre, the voucher date and the Qty cell, so Qty
                ' must already be filled. NetPriceAllUnit copies that price at two places, and
                ' GridCellEditCalculate then recalculates the row from ListPriceMU.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    .Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(tmpSale11).ItemCode, vchData.GridInfo(tmpSale11).MatCentCode, vchData.VchDate, .Grid.Rows(tmpSale11).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    .Grid.Rows(tmpSale11).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(.Grid.Rows(tmpSale11).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, tmpSale11, True)
                End If
                ' Credit days pass through Val, so text without a leading number becomes 0. The
                ' notional amount and percentage go through CDbl, which raises an error on text
                ' that is not a number.
                .Grid.Rows(tmpSale11).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(tmpSale11).GrdTag_RefGrpName
                .Grid.Rows(tmpSale11).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(tmpSale11).GrdTag_RefGrpCreditDays)
                .Grid.Rows(tmpSale11).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(tmpSale11).NotionalAmt)
                .Grid.Rows(tmpSale11).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(tmpSale11).NotionalPer)

                .Grid.Rows(tmpSale11).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(tmpSale11).ItemSerialNo

                ' Update_GridValues is called for the Qty column with the flags False, True, True,
                ' False. It runs with every cell of the row already written, so any new cell it
                ' depends on must be filled before this call.
                Call Update_GridValues(tmpSale11, GrdTag_Qty, False, True, True, False)

            End With
            ' Runs per row after the With block, using the same index as
            ' udtAddFieldMultiple_Details and tmpUdtVchInfo.
            Call InsertModifyGridAddFeildChanges(tmpSale11)
            ' Moving CurrentCell to this row makes CurrentRow.Index equal tmpSale11 for the bin
            ' statements that follow. Setting it also moves the grid's current cell, which can
            ' raise the grid's cell change events.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpSale11).Cells(0)

            ' Any earlier bin row for this form and grid position is removed first, so the insert
            ' below leaves exactly one. Positions are 1-based (row 0 is GridSrNo 1), while
            ' consumed rows use 1001 upward, so the two grids never share a number.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            If txtMatCent2.Visible = False Then
                ' The positional VALUES list must follow VchBinItem's column order: FormID, grid
                ' position, 1, item code, material centre, two bin codes, then main, alternate and
                ' sub quantity each plus its free quantity, the net amount three times, and 0, 0.
                ' With txtMatCent2 hidden, both bin codes are the material centre's default bin.
                ' Main 10 with free 2 stores 12.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' With txtMatCent2 visible, the second bin code is looked up from vchData.Party
                ' instead of the material centre; everything else matches the branch above.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If

        Next tmpSale11

        a = 0

        ' Bill sundry rows are filled, up to 100 of them. The loop ends at the first BSCode 0, or
        ' at once when GridBSInfo is Nothing.
        For tmpSale12 As Integer = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(tmpSale12).BSCode = 0 Then Exit For
            ' The rate is shown at two places and the amount at the currency decimal setting.
            ' AccountPost and AccountPartyPost also pass through KPCurrencyFormat with two places.
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(tmpSale12).BSundryName
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpSale12).Calculate
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpSale12).Percentage, 2)
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpSale12).Calculate
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(tmpSale12).BSType
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpSale12).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpSale12).AccountPost, 2)
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpSale12).AccountPartyPost, 2)
            ' The PerRs cell shows % for BSFedAs_Percentage, and /MU, /AU or /SU for
            ' BSFedAs_PerMainQty, PerAltQty and PerSubQty. Any other mode blanks both this marker
            ' and the rate written above.
            If vchData.GridBSInfo(tmpSale12).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(tmpSale12).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(tmpSale12).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(tmpSale12).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAtRate).Value = ""
            End If
            ' The multi-currency amount, currency code and rate, and the adjustment value, are
            ' copied as loaded.
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(tmpSale12).BS_MultiCurrency
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(tmpSale12).BS_CurrCode
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(tmpSale12).BS_CurrRate
            KpGridW2.Grid.Rows(tmpSale12).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(tmpSale12).BS_Adjustment
            ' A row with BS_NonAffectiveNature 1 gets a header made of its 1-based number plus an
            ' asterisk, so the third row reads 3 *. Other rows keep their existing header.
            If vchData.GridBSInfo(tmpSale12).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(tmpSale12).HeaderCell.Value = (tmpSale12 + 1) & " *".ToString
            End If
        Next tmpSale12
        ' Called once, after every sundry row is in KpGridW2 and before the per-row updates below.
        CallCmdTaxF4click()
        ' A second pass over the same sundry rows, with the same end conditions, updates each row
        ' from its amount column.
        For tmpSale12 As Integer = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(tmpSale12).BSCode = 0 Then Exit For
            ' The flag is set before every call, so each call starts with it True even if the
            ' previous call changed it.
            NewItemSkip_Function = True
            Call UpdateBSunRowSetting(tmpSale12, GrdTag_BSAmount, True)
        Next tmpSale12
        ' The consumed grid is filled only when the loader returned an array. The steps mirror the
        ' item grid, apart from the differences noted below.
        If IsArray(vchData.GridInfoConsumed) = True Then
            ' Counted as for items: tmps2 ends at the first consumed entry with ItemCode 0 and
            ' serves as the progress divisor below.
            For tmps2 = 0 To 999
                If vchData.GridInfoConsumed(tmps2).ItemCode = 0 Then Exit For

            Next tmps2

            ' Consumed rows go into KpGridConsumed at the same index, stopping at the first
            ' ItemCode 0; the grid must have enough rows.
            For tmps1 As Integer = 0 To 999
                If vchData.GridInfoConsumed(tmps1).ItemCode = 0 Then Exit For
                With KpGridConsumed
                    .Grid.Rows(tmps1).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(tmps1).ItemName
                    ' When a control is enabled, the first consumed row's image path replaces the
                    ' one set from the item grid.
                    If tmps1 = 0 And ItemImage.Enabled = True Then
                        ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & .Grid.Rows(tmps1).Cells(GrdTag_ItmName).Value & ".jpg"
                    End If
                    If tmps1 = 0 And PictureBox1.Enabled = True Then
                        PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & .Grid.Rows(tmps1).Cells(GrdTag_ItmName).Value & ".jpg"
                    End If
                    KpBackScreen1.ProgBar.Visible = True
                    ' Progress restarts at 0 for the consumed rows, with tmps2 as the divisor.
                    KpBackScreen1.ProgBar.Value = (tmps1 * 100) / tmps2
                    Application.DoEvents()
                    .Grid.Rows(tmps1).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(tmps1).ItemAliasName
                    .Grid.Rows(tmps1).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(tmps1).ItemAlias
                    .Grid.Rows(tmps1).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(tmps1).AccPostName_name
                    .Grid.Rows(tmps1).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(tmps1).ItemPriceCategory
                    .Grid.Rows(tmps1).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(tmps1).ItemCode))
                    ' Same sign rule as for items: the first list negates free quantities, and the
                    ' second shows them as stored.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(tmps1).FreeMU * -1
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(tmps1).FreeMU * -1
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(tmps1).FreeMU
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(tmps1).FreeMU
                    End If
                    ' Conversion factors and prices use the same decimal settings as in the item
                    ' grid.
                    .Grid.Rows(tmps1).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).ConFAU, ConfInventoryVij.AltQtyDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).ConFSU, ConfInventoryVij.SubUnitDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(tmps1).ListPriceAllUnit
                    .Grid.Rows(tmps1).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(tmps1).RatePerUnit
                    .Grid.Rows(tmps1).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(tmps1).BCN
                    .Grid.Rows(tmps1).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(tmps1).Para1
                    .Grid.Rows(tmps1).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(tmps1).Para2
                    .Grid.Rows(tmps1).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(tmps1).Para3
                    .Grid.Rows(tmps1).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(tmps1).Para4
                    .Grid.Rows(tmps1).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(tmps1).Para5
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeAU, ConfInventoryVij.QtyDecimal)
                    End If
                    .Grid.Rows(tmps1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).ConFSU, ConfInventoryVij.SubUnitDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(tmps1).ConFTypeSU
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeSU, ConfInventoryVij.QtyDecimal)
                    End If
                    .Grid.Rows(tmps1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).MainQty, ConfInventoryVij.QtyDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).AltQty, ConfInventoryVij.AltQtyDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).SubQty, ConfInventoryVij.SubUnitDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(tmps1).GrdTag_UnitName
                    .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(tmps1).MainUnitName
                    .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(tmps1).AltUnitName
                    .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(tmps1).SubUnitName
                    ' Only for Against Work Order is Unit forced to the main unit. For other kinds
                    ' the loaded unit name stays, so the branches below can pick AltQty or SubQty,
                    ' and Qty keeps its previous value when no unit name matches.
                    If txtType2.TextBox1.Text = "Against Work Order" Then .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        If .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value Then
                            .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).MainQty, ConfInventoryVij.QtyDecimal)
                        ElseIf .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value Then
                            .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).AltQty, ConfInventoryVij.AltQtyDecimal)
                        ElseIf .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value Then
                            .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).SubQty, ConfInventoryVij.SubUnitDecimal)
                        End If
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(tmps1).FreeUnitName
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        If .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value Then
                            .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).MainQty, ConfInventoryVij.QtyDecimal)
                        ElseIf .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value Then
                            .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).AltQty, ConfInventoryVij.AltQtyDecimal)
                        ElseIf .Grid.Rows(tmps1).Cells(GrdTag_Unit).Value = .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value Then
                            .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).SubQty, ConfInventoryVij.SubUnitDecimal)
                        End If
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeQty, ConfInventoryVij.QtyDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(tmps1).FreeUnitName
                    End If
                    ' Same unit pair labels as in the item grid; values outside the listed cases
                    ' leave the cell unchanged.
                    If vchData.GridInfoConsumed(tmps1).ConFTypeAU = 0 Then .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeAU).Value = .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value & "/" & .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value
                    If vchData.GridInfoConsumed(tmps1).ConFTypeAU = 1 Then .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeAU).Value = .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value & "/" & .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value
                    If vchData.GridInfoConsumed(tmps1).ConFTypeSU = 0 Then .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value & "/" & .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value
                    If vchData.GridInfoConsumed(tmps1).ConFTypeSU = 1 Then .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value & "/" & .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value
                    If vchData.GridInfoConsumed(tmps1).ConFTypeSU = 2 Then .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value & "/" & .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value
                    If vchData.GridInfoConsumed(tmps1).ConFTypeSU = 3 Then .Grid.Rows(tmps1).Cells(GrdTag_ConFTypeSU).Value = .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value & "/" & .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value
                    .Grid.Rows(tmps1).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(tmps1).ItemDisStrature
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(tmps1).ItemMarkStrature
                    .Grid.Rows(tmps1).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(tmps1).MatCentName

                    ' udtAddFieldMultiple_Details is read at the consumed row number, so consumed
                    ' row 0 shows the additional fields stored at index 0, the same entry the item
                    ' grid's row 0 used.
                    If IsArray(udtAddFieldMultiple_Details(tmps1).Info) = True Then
                        .Grid.Rows(tmps1).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmps1).Info(0).AddfldNumber1
                        .Grid.Rows(tmps1).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmps1).Info(0).AddfldNumber2
                        .Grid.Rows(tmps1).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmps1).Info(0).AddfldNumber3
                    End If
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeMU, ConfInventoryVij.QtyDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeAU, ConfInventoryVij.QtyDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmps1).FreeSU, ConfInventoryVij.QtyDecimal)
                    End If
                    ' These writes go into the same tmpUdtVchInfo slots that the item loop filled.
                    ' For each index present in both grids, the consumed row's fields and
                    ' descriptions replace the item's.
                    tmpUdtVchInfo(tmps1).AddFld = vchData.GridInfoConsumed(tmps1).AddFld
                    tmpUdtVchInfo(tmps1).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc1
                    tmpUdtVchInfo(tmps1).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc2
                    tmpUdtVchInfo(tmps1).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc3
                    tmpUdtVchInfo(tmps1).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc4
                    tmpUdtVchInfo(tmps1).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc5
                    tmpUdtVchInfo(tmps1).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc6
                    tmpUdtVchInfo(tmps1).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc7
                    tmpUdtVchInfo(tmps1).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc8
                    tmpUdtVchInfo(tmps1).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc9
                    tmpUdtVchInfo(tmps1).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc10
                    tmpUdtVchInfo(tmps1).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc11
                    tmpUdtVchInfo(tmps1).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc12
                    tmpUdtVchInfo(tmps1).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc13
                    tmpUdtVchInfo(tmps1).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc14
                    tmpUdtVchInfo(tmps1).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc15
                    tmpUdtVchInfo(tmps1).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc16
                    tmpUdtVchInfo(tmps1).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc17
                    tmpUdtVchInfo(tmps1).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc18
                    tmpUdtVchInfo(tmps1).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc19
                    tmpUdtVchInfo(tmps1).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(tmps1).Desc20
                    .Grid.Rows(tmps1).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(tmps1).Para1
                    .Grid.Rows(tmps1).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(tmps1).Para2
                    .Grid.Rows(tmps1).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(tmps1).Para3
                    .Grid.Rows(tmps1).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(tmps1).Para4
                    .Grid.Rows(tmps1).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(tmps1).Para5
                    ' Amounts, tax values, discounts and markups use the same decimal settings as
                    ' the item grid.
                    .Grid.Rows(tmps1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    .Grid.Rows(tmps1).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).IGSTPer, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).CGSTPer, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).SGSTPer, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).IGSTAmt, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).CGSTAmt, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).SGSTAmt, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).ListPriceAU, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).ListPriceSU, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Discount1, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Discount2, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Discount3, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Discount4, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Discount5, 2)
                    ' discountDecimalsetting receives the consumed row index, the same number it
                    ' received for the item row of that index.
                    Call discountDecimalsetting(tmps1)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).DisAmt1, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).DisAmt2, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).DisAmt3, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).DisAmt4, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).DisAmt5, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markamt1, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markamt2, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markamt3, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markamt4, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).Markamt5, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).TotalDiscount, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).TotalMarkup, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).IGSTAmt, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).CGSTAmt, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).SGSTAmt, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).ItemMRP, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(tmps1).PerUnitSelectionName
                    ' Here the rate uses two decimals and three separate Ifs. When two unit names
                    ' are equal, the last match wins, so the sub unit's list price is used.
                    If .Grid.Rows(tmps1).Cells(GrdTag_PerUnitSelection).Value = .Grid.Rows(tmps1).Cells(GrdTag_MainUnit).Value Then .Grid.Rows(tmps1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.Grid.Rows(tmps1).Cells(GrdTag_ListPriceMU).Value, 2)
                    If .Grid.Rows(tmps1).Cells(GrdTag_PerUnitSelection).Value = .Grid.Rows(tmps1).Cells(GrdTag_AltUnit).Value Then .Grid.Rows(tmps1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.Grid.Rows(tmps1).Cells(GrdTag_ListPriceAU).Value, 2)
                    If .Grid.Rows(tmps1).Cells(GrdTag_PerUnitSelection).Value = .Grid.Rows(tmps1).Cells(GrdTag_SubUnit).Value Then .Grid.Rows(tmps1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.Grid.Rows(tmps1).Cells(GrdTag_ListPriceSU).Value, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                    .Grid.Rows(tmps1).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
                    ' As in the item grid, the raw totals replace the formatted ones written
                    ' above.
                    .Grid.Rows(tmps1).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(tmps1).TotalDiscount
                    .Grid.Rows(tmps1).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(tmps1).AfterDiscount
                    .Grid.Rows(tmps1).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(tmps1).TotalMarkup
                    .Grid.Rows(tmps1).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmps1).AmtBeforeTax, 2)
                    .Grid.Rows(tmps1).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(tmps1).TaxAmt
                    .Grid.Rows(tmps1).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(tmps1).HSNCode
                    .Grid.Rows(tmps1).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(tmps1).TaxType
                    .Grid.Rows(tmps1).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(tmps1).Saleman1
                    .Grid.Rows(tmps1).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(tmps1).Saleman2
                    .Grid.Rows(tmps1).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(tmps1).Saleman3
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(tmps1).SalemanMode1
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(tmps1).SalemanMode2
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(tmps1).SalemanMode3
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(tmps1).SalemanPer1
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(tmps1).SalemanPer2
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(tmps1).SalemanPer3
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(tmps1).SalemanAmt1
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(tmps1).SalemanAmt2
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(tmps1).SalemanAmt3
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(tmps1).SpcSalemanApplied1
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(tmps1).SpcSalemanApplied2
                    .Grid.Rows(tmps1).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(tmps1).SpcSalemanApplied3
                    ' The tax type label comes from udtInventryGridDetails at this index, the same
                    ' slot the item grid read for its row.
                    If udtInventryGridDetails(tmps1).TaxType = 0 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_TaxType).Value = "Exempt"
                    ElseIf udtInventryGridDetails(tmps1).TaxType = 1 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_TaxType).Value = "Zero Rated"
                    ElseIf udtInventryGridDetails(tmps1).TaxType = 2 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_TaxType).Value = "Nil Rated"
                    ElseIf udtInventryGridDetails(tmps1).TaxType = 3 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_TaxType).Value = "Non GST"
                    ElseIf udtInventryGridDetails(tmps1).TaxType = 4 Then
                        .Grid.Rows(tmps1).Cells(GrdTag_TaxType).Value = "Taxable"
                    End If

                    ' MultiCurrency
                    .Grid.Rows(tmps1).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmps1).AmtBeforTax_MultiCurr
                    ' Multi-currency values are taken from udtInventryGridDetails at the consumed
                    ' row index.
                    .Grid.Rows(tmps1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).IGSTAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).CessIGSTAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).ACessIGSTAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).CGSTAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).SGSTAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).TaxAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmps1).NetAmt_MultiCurr
                    .Grid.Rows(tmps1).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmps1).CurrencyCode
                    .Grid.Rows(tmps1).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmps1).CurrencyRate

                    ' Account names, amounts, tax categories and posting accounts are copied as
                    ' loaded, as in the item grid.
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(tmps1).DiscountAccount1
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(tmps1).DiscountAccount2
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(tmps1).DiscountAccount3
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(tmps1).DiscountAccount4
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(tmps1).DiscountAccount5

                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(tmps1).MarkupAccount1
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(tmps1).MarkupAccount2
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(tmps1).MarkupAccount3
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(tmps1).MarkupAccount4
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(tmps1).MarkupAccount5

                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(tmps1).DiscountAmount1
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(tmps1).DiscountAmount2
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(tmps1).DiscountAmount3
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(tmps1).DiscountAmount4
                    .Grid.Rows(tmps1).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(tmps1).DiscountAmount5

                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(tmps1).MarkupAmount1
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(tmps1).MarkupAmount2
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(tmps1).MarkupAmount3
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(tmps1).MarkupAmount4
                    .Grid.Rows(tmps1).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(tmps1).MarkupAmount5
                    .Grid.Rows(tmps1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(tmps1).ItemOrginalTaxCategory_IGST
                    .Grid.Rows(tmps1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(tmps1).ItemOrginalTaxCategory_CGST
                    .Grid.Rows(tmps1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(tmps1).ItemOrginalTaxCategory_SGST
                    .Grid.Rows(tmps1).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(tmps1).AccPostTax_IGST
                    .Grid.Rows(tmps1).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(tmps1).AccPostTax_CGST
                    .Grid.Rows(tmps1).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(tmps1).AccPostTax_SGST
                    .Grid.Rows(tmps1).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(tmps1).ItemAfterBSundryAdjustment
                    ' To preserve Item price
                    .Grid.Rows(tmps1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(tmps1).ItemMultiPriceLst
                    If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                        ' This is the same bound as in the item grid, written as Not (count <=
                        ' index); a stored -10 becomes 0, as in the item grid.
                        If vchData.GridInfoConsumed(tmps1).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(tmps1).ItemMultiPriceLst = 0
                        If Not (txtFindIDPostion.ListBox1.Items.Count <= vchData.GridInfoConsumed(tmps1).ItemMultiPriceLst) Then
                            txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(tmps1).ItemMultiPriceLst
                            .Grid.Rows(tmps1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(tmps1).ItemMultiPriceLst
                            .Grid.Rows(tmps1).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        End If
                    End If
                    ' Same costing replacement as in the item grid for type 5 against an indent,
                    ' based on this row's Qty cell.
                    If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                        .Grid.Rows(tmps1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(tmps1).ItemCode, vchData.GridInfoConsumed(tmps1).MatCentCode, vchData.VchDate, .Grid.Rows(tmps1).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                        .Grid.Rows(tmps1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(.Grid.Rows(tmps1).Cells(GrdTag_ListPriceMU).Value, 2)
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    ' Val and CDbl behave as for item rows: non-numeric credit days become 0,
                    ' while non-numeric notional values raise an error.
                    .Grid.Rows(tmps1).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(tmps1).GrdTag_RefGrpName
                    .Grid.Rows(tmps1).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(tmps1).GrdTag_RefGrpCreditDays)
                    .Grid.Rows(tmps1).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(tmps1).NotionalAmt)
                    .Grid.Rows(tmps1).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(tmps1).NotionalPer)

                    .Grid.Rows(tmps1).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(tmps1).ItemSerialNo
                    ' Each consumed row needs a tran2 temp row keyed by FormID and SrNo row+1000,
                    ' created empty when missing. Row 0 uses SrNo 1000, while its bin row below
                    ' uses position 1001.
                    rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & tmps1 + 1000, 1)
                    If rss_vchData2.RecordCount = 0 Then
                        tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                        tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & tmps1 + 1000 & " )"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    End If
                    ' Resets BSunOtherNature on every tran2 row of this FormID, not only the
                    ' consumed row's, and repeats this for each consumed row.
                    tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Stores the consumed row's account code, looked up from the name in its
                    ' AccountPost cell, into both ItemAccountPost and AccPostName, along with its
                    ' three unit codes and its material centre. PerUnitSelection, UnitSelection
                    ' and FreeUnit are all set to the main unit code.
                    tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmps1).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmps1).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(tmps1).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(tmps1).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(tmps1).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(tmps1).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(tmps1).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(tmps1).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(tmps1).MatCentCode & " where SrNo = " & tmps1 + 1000 & " and  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NotionalCalculateOn takes the value of
                    ' GlobalVariables.GlobalTmpNotionalCalOn at the time of loading.
                    tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn & " where SrNo = " & tmps1 + 1000 & " and  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' UpdateRowSetting_Consumed runs only after the tran2 row for this SrNo has
                    ' been created and updated.
                    UpdateRowSetting_Consumed(tmps1, GrdTag_ItmName, 0)
                    Call InsertModifyGridAddFeildChanges(tmps1)
                    ' As for items, CurrentCell selects this row so that CurrentRow.Index equals
                    ' tmps1 in the bin statements.
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(tmps1).Cells(0)

                    ' Consumed bin rows use position row+1001, so row 0 is 1001. The insert below
                    ' has the same column layout and bin code choice as in the item grid.
                    C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                    If txtMatCent2.Visible = False Then
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    Else
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    End If

                End With
            Next tmps1
            ' A final pass recalculates each consumed row from its main quantity and refreshes its
            ' settings, now that all rows and their tran2 entries exist. It stops at the first row
            ' whose name cell is Nothing or whose ItemCode is 0.
            a = 0
            For tmpSale11 As Integer = 0 To 999
                ' a holds the current index and is the row number both calls receive.
                a = tmpSale11
                If KpGridConsumed.Grid.Rows(tmpSale11).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(tmpSale11).ItemCode = 0 Then Exit For
                Call GridEditCalculate_Consumed(GrdTag_MainQty, a, True)
                UpdateRowSetting_Consumed(a, GrdTag_ItmName, 0)
            Next tmpSale11
        End If

        ' Totals come from vchData.FormsTotalLabels as it stands after the calls above. The first
        ' list shows quantities negated, so a stored -5 reads 5, or 5+1 when free quantities are
        ' enabled with a stored free quantity of -1. The amount is not negated.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            ' The alternate and sub total label stays hidden unless the alternate unit is enabled.
            ' With the alternate unit only it reads (AU: x), with both units (AU: x SU: y); a sub
            ' unit without an alternate unit shows nothing.
            lblAllQty.Visible = False
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
            lblAllQty.Visible = False
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        ' The net total is set for every voucher type, including types in neither list, whose
        ' quantity and amount labels are left as they were.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)

    End Sub
#End Region
End Class
