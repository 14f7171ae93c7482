' Loads pending reference entries into the inventory voucher form in consolidated form. One query
' groups VchItemRef rows of the adjustment record type by reference and V6 and copies each group
' into RefConsolidate; LoadPendingSaleInvVch_ref_Others then returns the header, item,
' consumed-item and bill-sundry data for the same references and FormID. That data goes into the
' form-wide vchData, which feeds the main item grid KpGridW1, the bill-sundry grid KpGridW2 and
' the consumed-item grid KpGridConsumed. Each item row is also mirrored into working tables keyed
' by FormID: tran2 (SrNo from 0 for main items, from 1000 for consumed items) and VchBinItem
' (GridSrNo from 1 and from 1001). Order matters here: rows are filled first, then recalculated in
' a second pass, and only then are tax, totals and bill sundries recomputed, several times over,
' so the labels show the final figures.
Imports System.Drawing.Printing
Imports Galrazo.GlobalConstant
Imports System.Data.SqlClient
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MasterStructures.MasterStructures
Imports System.Math

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' PendingRefCode is placed as text inside an SQL IN list, so callers must pass one or more
    ''' comma-separated values already in SQL form; for example 101,102 gives refcode in (101,102).
    ''' The ByRef parameter is never assigned here. The method returns nothing. Its results are the
    ''' filled grids, the updated vchData header fields and labels, and the rows written to
    ''' RefConsolidate, tran2 and VchBinItem under this form's FormID.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb_Consolidate(Optional ByRef PendingRefCode As String = "")


        ' Holds the whole pending-voucher structure. Only selected parts are copied from it into
        ' vchData below: the three grid arrays, sale type, material centre and billing details.
        Dim Pvd As TranSaleVchHeaderDetails
        Dim rs As ADODB.Recordset
        Dim PSql As String

        ' Count of filled rows, taken before each display loop and used as the divisor for the
        ' progress bar. It is counted first for the main grid and counted again for the consumed
        ' grid.
        Dim tmpEB As Integer
        ' tmpR indexes KpGridW1 rows and vchData.GridInfo together. tmpR2 drives the recalculation
        ' pass and the bill-sundry loop. tmpR3 drives the consumed grid.
        Dim tmpR As Integer
        Dim tmpR2 As Integer
        Dim tmpR3 As Integer

        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Outer layer of the query. For each grouped reference it takes column v21 of the tran2
        ' line with trantype 1 whose vchcode and srno match the method 1 reference row found by
        ' the inner query, and returns it as ItemPrice. ItemPrice is NULL when no such tran2 line
        ' exists, and more than one match makes the scalar subquery fail.
        PSql = " select * ,(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice  from("
        ' Inner layer groups by refcode and v6 and sums the quantities at the three unit levels:
        ' main, alternate and sub. Rows with method 3 are excluded from the sums by the WHERE
        ' clause further down.
        PSql = PSql & "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
        ' Per-unit price of the reference's method 1 row, so an amount of 500 on a MainQty of 10
        ' gives a tmpPrice of 50. Every correlated subquery here expects at most one method 1 row
        ' per refcode and returns NULL when there is none. The MainQty of that row must be
        ' non-zero for the division to work.
        PSql = PSql & ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "


        ' The following subqueries read more columns from the same method 1 row. Its voucher code
        ' and item serial number are used to find ItemPrice in tran2. The item and material-centre
        ' codes come next, and ParaItemSrno is returned under the name tmpSrno.
        PSql = PSql & ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
        PSql = PSql & ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
        PSql = PSql & ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
        PSql = PSql & ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
        PSql = PSql & ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "

        ' Only reference rows whose record type equals vchData.RectypeAdjustID are read, so that
        ' field must be set before this method runs.
        PSql = PSql & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and  refcode in "
        ' HAVING drops groups that are fully settled. If a refcode's rows for one v6 sum to zero,
        ' for example 10 and -10, the group produces no output row; 10 and -4 produce one row with
        ' mqty 6.
        PSql = PSql & " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"

        ' The loop below walks the recordset returned here. The trailing argument 1 is passed to
        ' every C_EQ query helper in this method.
        rs = C_EQ.RunSqlQueryReturn(PSql, 1)

        ' Empties the whole RefConsolidate table, since the statement has no FormID filter. It is
        ' then refilled with one row for each grouped reference returned by the query.
        C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate", 1)

        While Not rs.EOF

            ' Each Galaxy pairs a column name with its value. The list order sets both the column
            ' list and the VALUES list, so names and values stay aligned by index; adding a column
            ' means adding exactly one entry here.
            Dim RowCols As New List(Of Galaxy)
            Dim tmpQRY1 As String = ""

            ' FormID goes through KP_StringValue, while the recordset fields below are added as
            ' read. How each value appears in the SQL text therefore depends on Galaxy's
            ' ColumnValue.
            RowCols.Add(New Galaxy("FormID", KP_StringValue(FormID)))

            ' Reference identity and the details of its method 1 row, as produced by the
            ' subqueries.
            RowCols.Add(New Galaxy("RefCode", rs.Fields("RefCode").Value))
            RowCols.Add(New Galaxy("V6", rs.Fields("V6").Value))
            RowCols.Add(New Galaxy("tmpprice", rs.Fields("tmpprice").Value))
            RowCols.Add(New Galaxy("tmpVchode", rs.Fields("tmpVchode").Value))
            RowCols.Add(New Galaxy("tmpItemsrono", rs.Fields("tmpItemsrono").Value))
            RowCols.Add(New Galaxy("tmpSrno", rs.Fields("tmpSrno").Value))


            ' Summed quantities for the whole group, not the quantities of any single reference
            ' row.
            RowCols.Add(New Galaxy("mqty", rs.Fields("mqty").Value))
            RowCols.Add(New Galaxy("aqty", rs.Fields("aqty").Value))
            RowCols.Add(New Galaxy("sqty", rs.Fields("sqty").Value))
            RowCols.Add(New Galaxy("itemcode", rs.Fields("itemcode").Value))
            RowCols.Add(New Galaxy("mccode", rs.Fields("mccode").Value))
            RowCols.Add(New Galaxy("ItemPrice", rs.Fields("ItemPrice").Value))

            tmpQRY1 = ""
            tmpQRY1 = tmpQRY1 & "Insert into  RefConsolidate ("


            ' Builds the column list. A comma goes before every name except the first, so the 13
            ' entries give FormID,RefCode,...,ItemPrice with 12 commas.
            For tmpR = 0 To RowCols.Count - 1
                If tmpR > 0 Then
                    tmpQRY1 = tmpQRY1 & ","
                End If

                tmpQRY1 = tmpQRY1 & RowCols(tmpR).ColumnName
            Next tmpR


            tmpQRY1 = tmpQRY1 & ") values ("
            tmpR = 0
            ' Same comma rule for the values, giving Insert into RefConsolidate
            ' (FormID,...,ItemPrice) values (v1,...,v13 ) with each value in the same position as
            ' its column name.
            For tmpR = 0 To RowCols.Count - 1
                If tmpR > 0 Then
                    tmpQRY1 = tmpQRY1 & ","
                End If
                tmpQRY1 = tmpQRY1 & RowCols(tmpR).ColumnValue
            Next tmpR

            tmpQRY1 = tmpQRY1 & " )"

            ' One INSERT per grouped reference. No error handling wraps it, so a failing insert
            ' ends the method before any grid is filled.
            C_EQ.RunTmpSqlQueryExecute(tmpQRY1, 1)

            rs.MoveNext()
        End While
        ' Closed only after every grouped row has been written and before the pending voucher data
        ' is fetched.
        rs.Close()

        ' Called after RefConsolidate has been refilled. It receives the same PendingRefCode and
        ' FormID, plus the voucher type, ModVchCode and adjustment record type; the empty-string
        ' arguments are passed as shown. Its result supplies every grid array and header value
        ' used below.
        Pvd = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)

        ' These three arrays replace whatever vchData held before. Every grid loop below reads
        ' them, so they must be assigned before the loops start.
        vchData.GridInfo = Pvd.GridInfo

        ' Consumed items may be absent. The consumed block further down checks this array with
        ' IsArray before using it.
        vchData.GridInfoConsumed = Pvd.GridInfoConsumed

        ' Bill-sundry rows; the sundry loop tests this array with IsNothing before reading any
        ' entry.
        vchData.GridBSInfo = Pvd.GridBSInfo

        ' Salesman details for all three slots come from the form's existing udtVchSalemanDetail,
        ' not from Pvd. The salesmen already chosen on the form are therefore kept when pending
        ' data is loaded.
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

        ' The sale or purchase type code from the pending voucher sets both the name shown in
        ' txtSaleType and the STypes settings loaded next.
        vchData.SalePurType = Pvd.SalePurType

        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)

        ' STypes is replaced with the configuration for the new code, so it matches the name just
        ' shown.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The material centre code is stored in vchData, and its name is looked up for txtMatCent.
        vchData.MatCent = Pvd.MatCent

        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(Pvd.MatCent)

        ' Billing details are copied field by field from Pvd into vchData. Any new billing field
        ' has to be added here as well as to the GST copy below.
        vchData.udtBillingDetail.AadharNo = Pvd.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = Pvd.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = Pvd.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = Pvd.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = Pvd.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = Pvd.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = Pvd.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = Pvd.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = Pvd.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = Pvd.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = Pvd.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = Pvd.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = Pvd.udtBillingDetail.TypeDealer

        ' The billing values, now held in vchData, are mirrored into udtVchGSTReportDetail, so
        ' both structures carry identical party data after the load.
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

        ' Counts leading rows up to the first ItemCode of 0, which marks the end of the data;
        ' items at positions 0 to 3 with a zero at 4 give tmpEB 4. GridInfo must hold such a zero
        ' entry or at least 1000 elements, otherwise indexing runs past its end.
        tmpEB = 0
        For tmpR = 0 To 999
            If vchData.GridInfo(tmpR).ItemCode = 0 Then Exit For
            tmpEB = tmpEB + 1
        Next tmpR


        ' Main display loop: grid row tmpR shows vchData.GridInfo(tmpR), so KpGridW1 must already
        ' have at least as many rows as there are items. Several cells are written more than once
        ' in this loop, and the last write is the value that stays.
        For tmpR = 0 To 999
            If vchData.GridInfo(tmpR).ItemCode = 0 Then Exit For

            ' The item name is written first because the image paths below are built from this
            ' cell.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItmName).Value = vchData.GridInfo(tmpR).ItemName
            ' Only the first row sets the preview images. The path is the configured image folder,
            ' a backslash, the item name and .jpg, so an item named Bolt gives Images\Bolt.jpg
            ' when the folder is Images.
            If tmpR = 0 And ItemImage.Enabled Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            ' The second picture box uses the same path, and only when it is enabled.
            If tmpR = 0 And PictureBox1.Enabled Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItmName).Value & ".jpg"
            End If


            ' Progress is the percentage of rows already shown: with tmpEB 4, rows 0 to 3 give 0,
            ' 25, 50 and 75. tmpEB is at least 1 here because this line is reached only for a row
            ' that holds an item. The Double result is converted when assigned, so 100/3 becomes
            ' 33.
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = (tmpR * 100) / tmpEB

            ' Processes pending window messages so the progress bar repaints during a long load.
            ' Other queued form events can also run at this point, while the current row is only
            ' partly filled.
            Application.DoEvents()


            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(tmpR).ItemAliasName
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Alias).Value = vchData.GridInfo(tmpR).ItemAlias
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(tmpR).AccPostName_name
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(tmpR).ItemPriceCategory


            ' Shows the name of the item's parent group, found by first mapping the item code to
            ' its parent group code and then that code to a name.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(tmpR).ItemCode))

            ' Voucher types 9, 11, 12, 40, 41, 5, 31, 26 and 10 show free quantities with the sign
            ' reversed. Types 2, 32, 8, 6, 4, 39, 13, 27 and 3 show them as stored, and for any
            ' other type these cells are left untouched. A stored FreeMU of -3 on type 9 shows as
            ' 3. The same two groups set the signs throughout this method.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' Unformatted values. FreeQty is rewritten from the FreeQty field and FreeMU is
                ' formatted again later in this row.
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(tmpR).FreeMU * -1
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(tmpR).FreeMU * -1

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(tmpR).FreeMU
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(tmpR).FreeMU

            End If

            ' Each conversion factor uses its own decimal setting: alternate-unit decimals for
            ' ConFAU and sub-unit decimals for ConFSU.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).ConFAU, ConfInventoryVij.AltQtyDecimal)

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).ConFSU, ConfInventoryVij.SubUnitDecimal)

            ' Raw values only. RatePerUnit is recomputed from the list prices once the per-unit
            ' selection is known.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(tmpR).ListPriceAllUnit

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(tmpR).RatePerUnit

            ' Barcode and Para1 to Para5 are copied as stored; the Para cells are written again
            ' later in the loop with the same values.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_BCN).Value = vchData.GridInfo(tmpR).BCN
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para1).Value = vchData.GridInfo(tmpR).Para1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para2).Value = vchData.GridInfo(tmpR).Para2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para3).Value = vchData.GridInfo(tmpR).Para3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para4).Value = vchData.GridInfo(tmpR).Para4
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para5).Value = vchData.GridInfo(tmpR).Para5


            ' Same sign rule for the alternate-unit free quantity, formatted with the main
            ' quantity decimals.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeAU, ConfInventoryVij.QtyDecimal)
            End If
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' Raw conversion type number. When it is between 0 and 3 it is replaced further down
            ' by a label made from the unit names.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(tmpR).ConFTypeSU

            ' Same sign rule for the sub-unit free quantity.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeSU * -1, ConfInventoryVij.QtyDecimal)


            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeSU, ConfInventoryVij.QtyDecimal)


            End If
            ' List and net prices use the item price decimal setting.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)



            ' Each quantity level uses its own decimal setting: QtyDecimal, AltQtyDecimal or
            ' SubUnitDecimal.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).MainQty, ConfInventoryVij.QtyDecimal)

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).SubQty, ConfInventoryVij.SubUnitDecimal)
            ' Unit first receives the stored unit name but is overwritten with the main unit name
            ' a few lines later.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = vchData.GridInfo(tmpR).GrdTag_UnitName

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(tmpR).MainUnitName
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(tmpR).AltUnitName
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(tmpR).SubUnitName

            ' After this copy Unit equals MainUnit, so in the comparisons that follow Qty receives
            ' MainQty; for example a MainQty of 12 shows 12.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value
            ' In this group only the free quantity is negated. The selected quantity in Qty keeps
            ' its stored sign.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                ' FreeQty now comes from the FreeQty field and replaces the FreeMU-based value
                ' written at the start of the row; for this group it is negated.
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(tmpR).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                ' For the second group the same unit matching applies, and FreeQty keeps its
                ' stored sign.
                If KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).MainQty, ConfInventoryVij.QtyDecimal)

                ElseIf KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(tmpR).FreeUnitName
            End If


            ' Builds a readable conversion label from the unit names. With AltUnit Box and
            ' MainUnit Pcs, ConFTypeAU 0 shows Box/Pcs and 1 shows Pcs/Box; any other value leaves
            ' the cell as it was.
            If vchData.GridInfo(tmpR).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(tmpR).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value
            End If

            ' ConFTypeSU chooses one of four pairings: 0 Sub/Alt, 1 Alt/Sub, 2 Sub/Main and 3
            ' Main/Sub. With SubUnit Strip and MainUnit Pcs, value 2 gives Strip/Pcs. Other values
            ' keep the raw number written earlier.
            If vchData.GridInfo(tmpR).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value
            End If

            If vchData.GridInfo(tmpR).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value
            End If


            If vchData.GridInfo(tmpR).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value
            End If


            If vchData.GridInfo(tmpR).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value
            End If

            ' Discount and markup structure names are copied straight from the item data.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(tmpR).ItemDisStrature
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(tmpR).ItemMarkStrature

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MC).Value = vchData.GridInfo(tmpR).MatCentName

            ' Additional fields come from the form's udtAddFieldMultiple_Details at the same row
            ' index, not from GridInfo. Only the first Info entry is read, and only when Info has
            ' been allocated, which IsArray tests.
            If IsArray(udtAddFieldMultiple_Details(tmpR).Info) Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmpR).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmpR).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmpR).Info(0).AddfldNumber3
            End If

            ' Final free-quantity values for all three unit levels, signed by the same two groups
            ' and formatted. These values stay in the cells, and the bin rows later add them to
            ' the main quantities.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(tmpR).FreeSU, ConfInventoryVij.QtyDecimal)
            End If


            ' Per-row working data kept outside the grid: the additional field data plus twenty
            ' description values, with Desc1 to Desc20 going into ItemDesc slots 0 to 19.
            tmpUdtVchInfo(tmpR).AddFld = vchData.GridInfo(tmpR).AddFld

            tmpUdtVchInfo(tmpR).ItemDesc(0).DesciptionValue = vchData.GridInfo(tmpR).Desc1
            tmpUdtVchInfo(tmpR).ItemDesc(1).DesciptionValue = vchData.GridInfo(tmpR).Desc2
            tmpUdtVchInfo(tmpR).ItemDesc(2).DesciptionValue = vchData.GridInfo(tmpR).Desc3
            tmpUdtVchInfo(tmpR).ItemDesc(3).DesciptionValue = vchData.GridInfo(tmpR).Desc4
            tmpUdtVchInfo(tmpR).ItemDesc(4).DesciptionValue = vchData.GridInfo(tmpR).Desc5
            tmpUdtVchInfo(tmpR).ItemDesc(5).DesciptionValue = vchData.GridInfo(tmpR).Desc6
            tmpUdtVchInfo(tmpR).ItemDesc(6).DesciptionValue = vchData.GridInfo(tmpR).Desc7
            tmpUdtVchInfo(tmpR).ItemDesc(7).DesciptionValue = vchData.GridInfo(tmpR).Desc8
            tmpUdtVchInfo(tmpR).ItemDesc(8).DesciptionValue = vchData.GridInfo(tmpR).Desc9
            tmpUdtVchInfo(tmpR).ItemDesc(9).DesciptionValue = vchData.GridInfo(tmpR).Desc10
            tmpUdtVchInfo(tmpR).ItemDesc(10).DesciptionValue = vchData.GridInfo(tmpR).Desc11
            tmpUdtVchInfo(tmpR).ItemDesc(11).DesciptionValue = vchData.GridInfo(tmpR).Desc12
            tmpUdtVchInfo(tmpR).ItemDesc(12).DesciptionValue = vchData.GridInfo(tmpR).Desc13
            tmpUdtVchInfo(tmpR).ItemDesc(13).DesciptionValue = vchData.GridInfo(tmpR).Desc14
            tmpUdtVchInfo(tmpR).ItemDesc(14).DesciptionValue = vchData.GridInfo(tmpR).Desc15
            tmpUdtVchInfo(tmpR).ItemDesc(15).DesciptionValue = vchData.GridInfo(tmpR).Desc16
            tmpUdtVchInfo(tmpR).ItemDesc(16).DesciptionValue = vchData.GridInfo(tmpR).Desc17
            tmpUdtVchInfo(tmpR).ItemDesc(17).DesciptionValue = vchData.GridInfo(tmpR).Desc18
            tmpUdtVchInfo(tmpR).ItemDesc(18).DesciptionValue = vchData.GridInfo(tmpR).Desc19
            tmpUdtVchInfo(tmpR).ItemDesc(19).DesciptionValue = vchData.GridInfo(tmpR).Desc20


            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para1).Value = vchData.GridInfo(tmpR).Para1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para2).Value = vchData.GridInfo(tmpR).Para2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para3).Value = vchData.GridInfo(tmpR).Para3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para4).Value = vchData.GridInfo(tmpR).Para4
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Para5).Value = vchData.GridInfo(tmpR).Para5


            ' Net amount uses the company currency decimal setting, while the tax, discount and
            ' list-price cells below use a fixed 2 places.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)


            ' GST percentages for the integrated, central and state components, each shown with 2
            ' decimals.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).IGSTPer, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).CGSTPer, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).SGSTPer, 2)


            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).IGSTAmt, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).CGSTAmt, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).SGSTAmt, 2)


            ' Alternate and sub-unit list prices are stored here because RatePerUnit is later
            ' taken from them when the per-unit selection names one of those units.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).ListPriceAU, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).ListPriceSU, 2)


            ' Five discount percentage slots, each formatted to 2 places before the decimal
            ' adjustment that follows.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Discount1, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Discount2, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Discount3, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Discount4, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Discount5, 2)

            ' Runs once all five discount cells of the row are filled, so it works on the values
            ' just written.
            discountDecimalsetting(tmpR)


            ' Markups use the item discount price decimal setting. The same five cells are written
            ' again after the discount amounts, with identical values.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts for the five slots, fixed to 2 decimals.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).DisAmt1, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).DisAmt2, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).DisAmt3, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).DisAmt4, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).DisAmt5, 2)


            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markamt1, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markamt2, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markamt3, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markamt4, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).Markamt5, 2)

            ' TotalDis and TotalMrk are formatted here and then replaced by unformatted values a
            ' few lines further on. The GST amounts are rewritten with the same values they
            ' already hold.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).TotalDiscount, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).TotalMarkup, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).IGSTAmt, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).CGSTAmt, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).SGSTAmt, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).ItemMRP, 2)


            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


            ' Rate per unit follows the selected pricing unit. If PerUnitSelection equals AltUnit,
            ' say Box, RatePerUnit becomes ListPriceAU formatted with the item price decimals. If
            ' it matches none of the three unit names, the raw RatePerUnit written earlier stays.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(tmpR).PerUnitSelectionName

            If KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If


            ' Net prices for each unit level, formatted like the list prices.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

            ' These three cells receive values without formatting.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(tmpR).TotalDiscount

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(tmpR).AfterDiscount
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(tmpR).TotalMarkup

            ' Amount before tax is formatted to 2 places; tax amount and HSN code are copied as
            ' stored.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(tmpR).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(tmpR).TaxAmt
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(tmpR).HSNCode


            ' Raw tax type. It is replaced below by a text label when the form's own grid detail
            ' for this row holds a value from 0 to 4.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxType).Value = vchData.GridInfo(tmpR).TaxType

            ' Salesman names, modes, percentages, amounts and applied flags for the three salesman
            ' slots of this row.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(tmpR).Saleman1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(tmpR).Saleman2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(tmpR).Saleman3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(tmpR).SalemanMode1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(tmpR).SalemanMode2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(tmpR).SalemanMode3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(tmpR).SalemanPer1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(tmpR).SalemanPer2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(tmpR).SalemanPer3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(tmpR).SalemanAmt1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(tmpR).SalemanAmt2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(tmpR).SalemanAmt3

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(tmpR).SpcSalemanApplied1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(tmpR).SpcSalemanApplied2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(tmpR).SpcSalemanApplied3


            ' The label is taken from udtInventryGridDetails, the form's row detail array, not
            ' from GridInfo: 0 gives Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST and 4 Taxable.
            If udtInventryGridDetails(tmpR).TaxType = 0 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(tmpR).TaxType = 1 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(tmpR).TaxType = 2 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(tmpR).TaxType = 3 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(tmpR).TaxType = 4 Then
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxType).Value = "Taxable"
            End If
            ' Multi-currency amounts, currency code and rate are also read from
            ' udtInventryGridDetails for the same row.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmpR).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmpR).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmpR).CurrencyCode
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmpR).CurrencyRate


            ' Ledger names and amounts for the five discount slots and the five markup slots.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(tmpR).DiscountAccount1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(tmpR).DiscountAccount2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(tmpR).DiscountAccount3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(tmpR).DiscountAccount4
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(tmpR).DiscountAccount5

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(tmpR).MarkupAccount1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(tmpR).MarkupAccount2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(tmpR).MarkupAccount3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(tmpR).MarkupAccount4
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(tmpR).MarkupAccount5

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(tmpR).DiscountAmount1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(tmpR).DiscountAmount2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(tmpR).DiscountAmount3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(tmpR).DiscountAmount4
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(tmpR).DiscountAmount5

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(tmpR).MarkupAmount1
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(tmpR).MarkupAmount2
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(tmpR).MarkupAmount3
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(tmpR).MarkupAmount4
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(tmpR).MarkupAmount5

            ' Original tax categories and posting accounts for the three GST components, then the
            ' cess posting accounts.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(tmpR).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(tmpR).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(tmpR).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(tmpR).AccPostTax_IGST
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(tmpR).AccPostTax_CGST
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(tmpR).AccPostTax_SGST

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(tmpR).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(tmpR).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(tmpR).ItemAfterBSundryAdjustment
            ' Stored price-list index for the row; it may be normalised below.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(tmpR).ItemMultiPriceLst

            ' Price-list handling is skipped when txtType2 shows one of the order-based voucher
            ' modes listed.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                ' Normalises the stored index: -10 becomes 0, and when the list offers exactly one
                ' price list the index is also forced to 0. The change is written back into
                ' vchData.GridInfo.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(tmpR).ItemMultiPriceLst = -10 Then vchData.GridInfo(tmpR).ItemMultiPriceLst = 0
                ' Selects the entry only when the index falls inside the list. With 3 entries, an
                ' index of 2 selects the third, while 3 is ignored and both cells keep their
                ' earlier values.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(tmpR).ItemMultiPriceLst Then

                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(tmpR).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(tmpR).ItemMultiPriceLst
                    ' The display name of the price list is read back from the list box after
                    ' selection, so the list box serves as the lookup from index to name.
                    KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If

            End If

            ' For voucher type 5 in Against Indent mode, the list price is replaced by
            ' C_MS.ItemCosting for the item, material centre, voucher date and the Qty cell filled
            ' earlier in this row, so that cell must already be set.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then


                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(tmpR).Itemcode, vchData.GridInfo(tmpR).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ListPriceMU).Value, 2)
                ' Recalculates the row from the new list price. It runs after NetPriceAllUnit has
                ' been set to the same price with 2 places.
                GridCellEditCalculate(GrdTag_ListPriceMU, tmpR, True)

            End If

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(tmpR).GrdTag_RefGrpName
            ' Credit days go through Val, so text that is not a number becomes 0 while leading
            ' digits are kept: 30 gives 30.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(tmpR).GrdTag_RefGrpCreditDays)

            ' CDbl needs numeric values; the notional amount and percentage are stored as Double.
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(tmpR).NotionalAmt)
            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(tmpR).NotionalPer)

            KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(tmpR).ItemSerialNo


            ' The working tran2 row for this grid row is keyed by FormID and SrNo equal to the
            ' zero-based row index. It is inserted only when missing, so a reload reuses the
            ' existing row.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & tmpR & " and  FormID = '" & FormID & "' ", 1)
            If rss_vchData2.RecordCount = 0 Then tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES " & " ('" & FormID & "'," & tmpR & " )" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Resets BSunOtherNature to 0 on every tran2 row with this FormID, not only on the
            ' current SrNo.
            tmpQry_vchdata = "UPDATE tran2 SET " & " BSunOtherNature = " & 0 & "  where  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Codes are stored rather than names. The account post name from the grid becomes a
            ' code through MasterName2Code(name, 2, 0) and is written to two columns, and
            ' PerUnitSelection, UnitSelection and FreeUnit are all set to the main unit code.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfo(tmpR).SubUnit & ", AltUnit = " & vchData.GridInfo(tmpR).AltUnit & ", MainUnit = " & vchData.GridInfo(tmpR).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(tmpR).MainUnit & ", UnitSelection = " & vchData.GridInfo(tmpR).MainUnit & ", FreeUnit = " & vchData.GridInfo(tmpR).MainUnit & ", MatCentCode = " & vchData.GridInfo(tmpR).MatCentCode & " where SrNo = " & tmpR & " and  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Cess posting accounts are concatenated straight from the grid cells into the UPDATE
            ' text.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(tmpR).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & tmpR & " and  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Every row receives the same notional-calculation setting, taken from
            ' GlobalTmpNotionalCalOn.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & tmpR & " and  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Runs after the tran2 row has been prepared, so this helper and
            ' InsertModifyGridAddFeildChanges work on a row that already exists.
            Update_GridValues(tmpR, GrdTag_Qty, False, True, True, False)

            InsertModifyGridAddFeildChanges(tmpR)

            ' Moving the current cell to column 0 of this row makes CurrentRow.Index equal tmpR.
            ' The bin statements below use it as the row index.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpR).Cells(0)
            ' Bin rows use a one-based GridSrNo, so row 0 is 1, while tran2 uses the zero-based
            ' index. Any old bin row for this position is deleted before the new one is inserted.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)


            ' When the second material-centre box is hidden, both bin columns take the default bin
            ' of the row's material centre; otherwise the second one uses the default bin looked
            ' up from vchData.Party. Each unit level is main plus free, so MainQty 10 with FreeMU
            ' 2 gives 12, and the net amount fills three columns. The values are positional and
            ' must follow VchBinItem's column order.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).Itemcode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).Itemcode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If

        Next tmpR


        ' Second pass over the loaded rows. It starts only after every row has been filled and
        ' written to tran2. tmpR is kept equal to tmpR2 because the helpers are passed tmpR.
        tmpR = 0
        For tmpR2 = 0 To 999
            tmpR = tmpR2

            If vchData.GridInfo(tmpR2).ItemCode = 0 Then Exit For


            ' Recalculates each row from its main quantity, then refreshes the row settings and
            ' applies the additional-field changes a second time.
            GridEditCalculate(GrdTag_MainQty, tmpR, True)

            UpdateRowSetting(tmpR, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(tmpR)
        Next


        ' Bill-sundry grid: at most 100 rows. The loop stops at the first BSCode of 0, or at once
        ' when GridBSInfo is not allocated.
        For tmpR2 = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(tmpR2).BSCode = 0 Then Exit For

            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(tmpR2).BSundryName
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpR2).Calculate
            ' The rate is formatted to 2 places; it is blanked below when the entry is fed neither
            ' as a percentage nor per quantity.
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpR2).Percentage, 2)
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpR2).Calculate
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(tmpR2).BSType

            ' Sundry amount uses the currency decimal setting.
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpR2).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' Posting account values are passed through KPCurrencyFormat with 2 places.
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpR2).AccountPost, 2)
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpR2).AccountPartyPost, 2)

            ' The suffix shows how the rate is fed: % for a percentage, and /MU, /AU or /SU for a
            ' rate per main, alternate or sub-unit quantity. Any other mode shows no suffix and a
            ' blank rate.
            If vchData.GridBSInfo(tmpR2).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(tmpR2).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(tmpR2).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(tmpR2).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAtRate).Value = ""
            End If

            ' Multi-currency amount, currency code and rate for the sundry.
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(tmpR2).BS_MultiCurrency
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(tmpR2).BS_CurrCode
            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(tmpR2).BS_CurrRate


            KpGridW2.Grid.Rows(tmpR2).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(tmpR2).BS_Adjustment
            ' Entries with BS_NonAffectiveNature 1 get a star in the row header, so the third row
            ' reads 3 *.
            If vchData.GridBSInfo(tmpR2).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(tmpR2).HeaderCell.Value = (tmpR2 + 1).ToString + " *"
            End If

        Next tmpR2

        ' Runs once both the item grid and the bill-sundry grid are loaded.
        CallCmdTaxF4click()

        ' Consumed items are optional. IsArray is false when GridInfoConsumed was never allocated,
        ' and then this whole block is skipped.
        If IsArray(vchData.GridInfoConsumed) Then

            ' Counts consumed rows up to the first ItemCode of 0, giving the progress divisor just
            ' as for the main grid.
            tmpEB = 0
            For tmpR2 = 0 To 999
                If vchData.GridInfoConsumed(tmpR2).ItemCode = 0 Then Exit For
                tmpEB = tmpEB + 1
            Next tmpR2


            ' Fills KpGridConsumed the same way as the main grid; the differences are noted where
            ' they occur.
            For tmpR3 = 0 To 999

                If vchData.GridInfoConsumed(tmpR3).ItemCode = 0 Then Exit For

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(tmpR3).ItemName


                ' When consumed items exist, the preview images end up showing the first consumed
                ' item instead of the main grid's first item.
                If tmpR3 = 0 And ItemImage.Enabled Then
                    ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If tmpR3 = 0 And PictureBox1.Enabled Then
                    PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                KpBackScreen1.ProgBar.Visible = True
                ' Progress restarts from 0 for the consumed grid: with tmpEB 2, rows 0 and 1 give
                ' 0 and 50.
                KpBackScreen1.ProgBar.Value = (tmpR3 * 100) / tmpEB

                Application.DoEvents()


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(tmpR3).ItemAliasName
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(tmpR3).ItemAlias
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(tmpR3).AccPostName_name
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(tmpR3).ItemPriceCategory
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(tmpR3).ItemCode))


                ' Same sign rule as in the main grid for free quantities of consumed items.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(tmpR3).FreeMU * -1
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(tmpR3).FreeMU * -1

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(tmpR3).FreeMU
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(tmpR3).FreeMU

                End If

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).ConFAU, ConfInventoryVij.AltQtyDecimal)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).ConFSU, ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(tmpR3).ListPriceAllUnit

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(tmpR3).RatePerUnit

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(tmpR3).BCN
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(tmpR3).Para1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(tmpR3).Para2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(tmpR3).Para3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(tmpR3).Para4
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(tmpR3).Para5


                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeAU, ConfInventoryVij.QtyDecimal)
                End If
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).ConFSU, ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(tmpR3).ConFTypeSU

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeSU * -1, ConfInventoryVij.QtyDecimal)


                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeSU, ConfInventoryVij.QtyDecimal)


                End If
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).MainQty, ConfInventoryVij.QtyDecimal)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).AltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).SubQty, ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(tmpR3).GrdTag_UnitName

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(tmpR3).MainUnitName
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(tmpR3).AltUnitName
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(tmpR3).SubUnitName
                ' Unlike the main grid, Unit is forced to the main unit only in Against Work Order
                ' mode. Otherwise it keeps the stored unit name and Qty follows that unit, so a
                ' Unit of Box equal to AltUnit shows AltQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value
                End If

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If


                    ' FreeQty replaces the FreeMU-based value written earlier for this row, and is
                    ' negated for the first group.
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(tmpR3).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    If KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).MainQty, ConfInventoryVij.QtyDecimal)

                    ElseIf KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeQty, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(tmpR3).FreeUnitName
                End If


                ' Same conversion labels as in the main grid, built from the consumed row's unit
                ' names.
                If vchData.GridInfoConsumed(tmpR3).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(tmpR3).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value
                End If

                If vchData.GridInfoConsumed(tmpR3).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value
                End If

                If vchData.GridInfoConsumed(tmpR3).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value
                End If


                If vchData.GridInfoConsumed(tmpR3).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value
                End If


                If vchData.GridInfoConsumed(tmpR3).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value
                End If

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(tmpR3).ItemDisStrature
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(tmpR3).ItemMarkStrature

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(tmpR3).MatCentName

                ' Additional fields are read from udtAddFieldMultiple_Details at the consumed
                ' row's index, the same array the main grid read.
                If IsArray(udtAddFieldMultiple_Details(tmpR3).Info) Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmpR3).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmpR3).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmpR3).Info(0).AddfldNumber3
                End If
                ' Final signed and formatted free quantities. The consumed bin rows add these to
                ' the main quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeSU * -1, ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeMU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeAU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmpR3).FreeSU, ConfInventoryVij.QtyDecimal)
                End If


                ' tmpUdtVchInfo is indexed here by the consumed row number, so consumed row 0
                ' writes the same slot as main row 0.
                tmpUdtVchInfo(tmpR3).AddFld = vchData.GridInfoConsumed(tmpR3).AddFld

                tmpUdtVchInfo(tmpR3).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc1
                tmpUdtVchInfo(tmpR3).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc2
                tmpUdtVchInfo(tmpR3).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc3
                tmpUdtVchInfo(tmpR3).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc4
                tmpUdtVchInfo(tmpR3).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc5
                tmpUdtVchInfo(tmpR3).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc6
                tmpUdtVchInfo(tmpR3).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc7
                tmpUdtVchInfo(tmpR3).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc8
                tmpUdtVchInfo(tmpR3).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc9
                tmpUdtVchInfo(tmpR3).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc10
                tmpUdtVchInfo(tmpR3).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc11
                tmpUdtVchInfo(tmpR3).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc12
                tmpUdtVchInfo(tmpR3).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc13
                tmpUdtVchInfo(tmpR3).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc14
                tmpUdtVchInfo(tmpR3).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc15
                tmpUdtVchInfo(tmpR3).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc16
                tmpUdtVchInfo(tmpR3).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc17
                tmpUdtVchInfo(tmpR3).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc18
                tmpUdtVchInfo(tmpR3).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc19
                tmpUdtVchInfo(tmpR3).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(tmpR3).Desc20


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(tmpR3).Para1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(tmpR3).Para2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(tmpR3).Para3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(tmpR3).Para4
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(tmpR3).Para5


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).SGSTPer, 2)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).SGSTAmt, 2)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).ListPriceSU, 2)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Discount1, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Discount2, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Discount3, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Discount4, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Discount5, 2)

                ' Called with the consumed row index, after the five discount cells of that row
                ' are filled.
                discountDecimalsetting(tmpR3)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).DisAmt5, 2)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markamt1, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markamt2, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markamt3, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markamt4, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).Markamt5, 2)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).TotalMarkup, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).ItemMRP, 2)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(tmpR3).PerUnitSelectionName

                ' RatePerUnit in the consumed grid uses a fixed 2 places instead of the item price
                ' decimals, and the three unit checks are separate If statements.
                If KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceMU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceAU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceSU).Value, 2)
                End If


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(tmpR3).TotalDiscount

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(tmpR3).AfterDiscount
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(tmpR3).TotalMarkup

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmpR3).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(tmpR3).TaxAmt
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(tmpR3).HSNCode


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(tmpR3).TaxType

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(tmpR3).Saleman1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(tmpR3).Saleman2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(tmpR3).Saleman3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(tmpR3).SalemanMode1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(tmpR3).SalemanMode2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(tmpR3).SalemanMode3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(tmpR3).SalemanPer1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(tmpR3).SalemanPer2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(tmpR3).SalemanPer3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(tmpR3).SalemanAmt1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(tmpR3).SalemanAmt2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(tmpR3).SalemanAmt3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(tmpR3).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(tmpR3).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(tmpR3).SpcSalemanApplied3


                ' Tax type label from udtInventryGridDetails at the consumed index, with the same
                ' 0 to 4 mapping as the main grid.
                If udtInventryGridDetails(tmpR3).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(tmpR3).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(tmpR3).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(tmpR3).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(tmpR3).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxType).Value = "Taxable"
                End If
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmpR3).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmpR3).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmpR3).CurrencyCode
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmpR3).CurrencyRate


                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(tmpR3).DiscountAccount1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(tmpR3).DiscountAccount2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(tmpR3).DiscountAccount3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(tmpR3).DiscountAccount4
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(tmpR3).DiscountAccount5

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(tmpR3).MarkupAccount1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(tmpR3).MarkupAccount2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(tmpR3).MarkupAccount3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(tmpR3).MarkupAccount4
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(tmpR3).MarkupAccount5

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(tmpR3).DiscountAmount1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(tmpR3).DiscountAmount2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(tmpR3).DiscountAmount3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(tmpR3).DiscountAmount4
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(tmpR3).DiscountAmount5

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(tmpR3).MarkupAmount1
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(tmpR3).MarkupAmount2
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(tmpR3).MarkupAmount3
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(tmpR3).MarkupAmount4
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(tmpR3).MarkupAmount5

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(tmpR3).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(tmpR3).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(tmpR3).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(tmpR3).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(tmpR3).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(tmpR3).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(tmpR3).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(tmpR3).ItemMultiPriceLst

                ' Only -10 is normalised to 0 here. There is no rule for a list with a single
                ' entry, unlike the main grid.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    If vchData.GridInfoConsumed(tmpR3).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(tmpR3).ItemMultiPriceLst = 0
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(tmpR3).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(tmpR3).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(tmpR3).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' Same costing replacement as in the main grid for type 5 in Against Indent mode,
                ' using the consumed row's Qty cell.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then

                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(tmpR3).Itemcode, vchData.GridInfoConsumed(tmpR3).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)

                End If

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(tmpR3).GrdTag_RefGrpName
                ' Val turns non-numeric credit days into 0, as in the main grid.
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(tmpR3).GrdTag_RefGrpCreditDays)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(tmpR3).NotionalAmt)
                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(tmpR3).NotionalPer)

                KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(tmpR3).ItemSerialNo


                ' Consumed rows use tran2 SrNo equal to the index plus 1000, so consumed row 0 is
                ' SrNo 1000 and stays apart from main rows 0 to 999.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & tmpR3 + 1000, 1)

                If rss_vchData2.RecordCount = 0 Then tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES " & " ('" & FormID & "'," & tmpR3 + 1000 & " )" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' Resets BSunOtherNature again on every tran2 row of this FormID, including the
                ' main-grid rows.
                tmpQry_vchdata = "UPDATE tran2 SET " & " BSunOtherNature = " & 0 & "  where  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' Same code conversion and unit columns as for the main grid, targeted at SrNo
                ' index+1000.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(tmpR3).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(tmpR3).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(tmpR3).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(tmpR3).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(tmpR3).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(tmpR3).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(tmpR3).MatCentCode & " where SrNo = " & tmpR3 + 1000 & " and  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' Same notional-calculation setting as for the main rows.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & tmpR3 + 1000 & " and  FormID = '" & FormID & "'" : rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Row settings use the consumed variant, while InsertModifyGridAddFeildChanges is
                ' the same call used for main rows, given the consumed index.
                UpdateRowSetting_Consumed(tmpR3, GrdTag_ItmName, 0)
                InsertModifyGridAddFeildChanges(tmpR3)

                ' Makes CurrentRow.Index of the consumed grid equal tmpR3 for the bin statements
                ' that follow.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(tmpR3).Cells(0)
                ' Consumed bin rows use GridSrNo index+1001, so consumed row 0 is 1001 and stays
                ' apart from main rows numbered from 1.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                ' Same bin choice as in the main grid, decided by whether txtMatCent2 is visible,
                ' with each quantity level summed as main plus free.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).Itemcode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).Itemcode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                End If
            Next tmpR3

            ' Recalculation pass for consumed rows. It stops at the first empty item-name cell as
            ' well as at the first ItemCode of 0.
            tmpR = 0
            For tmpR3 = 0 To 999
                tmpR = tmpR3

                If KpGridConsumed.Grid.Rows(tmpR3).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(tmpR3).ItemCode = 0 Then Exit For

                GridEditCalculate_Consumed(GrdTag_MainQty, tmpR, True)

                UpdateRowSetting_Consumed(tmpR, GrdTag_ItmName, 0)

            Next

        End If

        ' Total labels follow the same sign rule: for the first group of voucher types the
        ' quantities are negated, so an lblQty of -12 shows as 12. lblAmt is shown as stored in
        ' both groups.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)


            ' When free quantities are enabled, the label joins the main and free totals with a
            ' plus sign, for example 12+2.
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            End If


            ' lblAllQty stays hidden unless alternate units are enabled. With sub units also
            ' enabled it shows both totals, for example (AU: 5 SU: 20).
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
            ' The second group shows every total with its stored sign.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal)


            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
            End If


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

        ' Net total is set from vchData before the recalculation calls that follow run.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' Totals, GST and bill sundries are recalculated in a fixed order: totals, tax, totals,
        ' then recbillsun(0, 0), then tax and totals again. The last tax and total calculations
        ' therefore run after recbillsun.
        UpdateFormTotalLabel(True)

        UpdateGSTTax(True)

        UpdateFormTotalLabel(True)
        recbillsun(0, 0)

        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ' Leaves both grids positioned on their first cell, with the main grid set last; each grid
        ' needs at least one row for this.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub

End Class
