' Loads the still-open quantities of a set of pending reference codes into the inventory voucher
' form and rebuilds the form's working state from them. The single method first queries VchItemRef
' for references whose summed main quantity is not zero and copies each summary row into the
' RefConsolidate table. It then passes the same codes to
' MasterStuctures.LoadPendingSaleInvVch_ref_Others and copies the returned header, item,
' bill-sundry and consumed-item data into vchData. From vchData it fills the item grid KpGridW1,
' the sundry grid KpGridW2 and, when consumed data exists, KpGridConsumed, writing a tran2 scratch
' row and a VchBinItem row for every grid row, and then runs per-row recalculation and the final
' tax and total refreshes. The form members vchData, FormID, InventryVchtype and txtType2 are the
' shared state that decides which branches run.
Imports ADODB
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits Form


    ''' <summary>
    ''' PendingRefCode is pasted verbatim between the parentheses of an SQL IN clause, so the caller
    ''' must pass one or more reference codes already written as SQL literals and separated by
    ''' commas, for example 101,102; the method never assigns it, so ByRef has no effect on the
    ''' caller. No grid rows are added here: KpGridW1, KpGridConsumed and KpGridW2 must already hold
    ''' at least as many rows as there are items, consumed items and sundries, or Rows(index)
    ''' throws. The steps run in a fixed order: consolidation table, loader call, header fields,
    ''' item rows, item recalculation, sundries, consumed rows, then labels and totals.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb_Consolidate_Workorder(Optional ByRef PendingRefCode As String = "")

        ' Receives the loader's result; the item array GridInfo, the sundry array GridBSInfo, the
        ' sale type, the material centre and the billing details that follow are all copied out of
        ' it into vchData.
        Dim udtPartyPendingDetail As InventryVoucherUDT.TranSaleVchHeaderDetails
        ' Holds one summary row per still-open reference and is read forward exactly once, by the
        ' Do While loop that copies it into RefConsolidate; the object created here is replaced by
        ' the recordset that RunSqlQueryReturn returns.
        Dim m_rcConsolidate As New ADODB.Recordset
        ' strQuery carries the consolidation SELECT first and is then cleared and reused for every
        ' RefConsolidate INSERT built in the loop.
        Dim strQuery As String
        ' k first counts the item rows so the progress bar has a divisor, and after being reset to
        ' zero it is reused as the row index in the item recalculation pass and again in the
        ' consumed recalculation pass.
        Dim k As Integer
        ' tmpR starts at zero in each recalculation pass and rises by one per row; it is copied
        ' into k at the top of every pass, so k always equals the loop counter there.
        Dim tmpR As Integer
        ' Index shared by vchData.GridBSInfo and the rows of KpGridW2, running from 0 up to at
        ' most 99.
        Dim tmpBS As Integer
        Dim udtVchSaleOrderDetail As InventryVoucherUDT.TranSaleVchHeaderDetails

        'Calling Property
        Dim en As System.Collections.Generic.List(Of NewGlobalConstant.Galaxy)
        ' en holds the column-name and value pairs for one RefConsolidate insert and is created
        ' afresh for each recordset row, so no pair from an earlier reference can leak into the
        ' next statement; gal is the pair currently being appended to the SQL text.
        Dim gal As NewGlobalConstant.Galaxy

        ' z walks the consumed-item rows while KpGridConsumed is filled, and z1 walks them again
        ' in the consumed recalculation pass.
        Dim z As Integer
        Dim z1 As Integer

        ' p is the counter of the item recalculation pass; tmpConsume counts consumed items and is
        ' the divisor of the second progress bar.
        Dim p As Integer
        Dim tmpConsume As Integer

        ' Counter for the VALUES list of the RefConsolidate insert, separate from the inline
        ' counter used for the column list.
        Dim i4 As Integer

        m_rcConsolidate.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Only a voucher of type FormsID.WorkOrder whose txtType2 text is exactly "Against Work
        ' Order" takes this branch, and its query adds the v6 = 1 condition, so only references
        ' grouped under v6 equal to 1 are loaded. Every other combination, including "Against Work
        ' Order" on another voucher type, uses the Else query, which is the same text without that
        ' filter and therefore returns each v6 value of a reference as a separate group.
        If txtType2.TextBox1.Text = "Against Work Order" And InventryVchtype = FormsID.WorkOrder Then

            ' The outer SELECT reads the grouped rows of the derived table m and adds ItemPrice,
            ' the v21 value of the tran2 row with trantype = 1 whose vchcode and srno equal the
            ' voucher code and item serial found for the reference in the inner query.
            strQuery = " select * ,(Select v21 from tran2 where " & _
               "   vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice "
            strQuery = strQuery & " from("

            ' Rows are grouped by refcode and v6 and the main, alternate and sub quantities are
            ' summed, so a reference spread over several VchItemRef rows becomes one line; for
            ' example main quantities of 10 and -4 give mqty 6.
            strQuery = strQuery & "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            ' Each correlated subquery reads one column of the VchItemRef row with method = 1 for
            ' the same refcode, so every reference is expected to have exactly one such row.
            ' tmpPrice divides that row's amount by its own MainQty, for example an amount of 500
            ' over a MainQty of 10 gives 50, independent of the summed quantity.
            strQuery = strQuery & ", (Select (amount/MainQty) from VchItemRef where  " & _
               "  refcode =v.refcode and method = 1 ) as tmpPrice "
            strQuery = strQuery & ", (Select vchcode from VchItemRef where  " & _
               "  refcode =v.refcode and method = 1 ) as tmpVchode  "
            strQuery = strQuery & ", (Select ItemSrno from VchItemRef where  " & _
               "  refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
            strQuery = strQuery & ", (Select ItemCode from VchItemRef where  " & _
               "  refcode =v.refcode and method = 1 ) as ItemCode "
            strQuery = strQuery & ", (Select MCCode from VchItemRef where  " & _
               "  refcode =v.refcode and method = 1 ) as MCCode"
            strQuery = strQuery & ", (Select ParaItemSrno from VchItemRef where  " & _
               "  refcode =v.refcode and method = 1 ) as tmpSrno "
            ' Only rows whose rectype equals vchData.RectypeAdjustID take part, and rows with
            ' method = 3 are left out of the sums, though the subqueries still read the method = 1
            ' row.
            strQuery = strQuery & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and  " & _
              " method <> 3 and v6 = 1 and  refcode in "
            ' HAVING drops every reference whose main quantity nets to zero, for example rows of
            ' 10 and -10, so only references with something still open reach RefConsolidate; a
            ' reference with MainQty netting to 0 but non-zero alternate quantity is dropped as
            ' well.
            strQuery = strQuery & " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"

        Else
            strQuery = " select * ,(Select v21 from tran2 where " & _
                "   vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice "
            strQuery = strQuery & " from("

            strQuery = strQuery & "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            strQuery = strQuery & ", (Select (amount/MainQty) from VchItemRef where  " & _
                "  refcode =v.refcode and method = 1 ) as tmpPrice "
            strQuery = strQuery & ", (Select vchcode from VchItemRef where  " & _
                "  refcode =v.refcode and method = 1 ) as tmpVchode  "
            strQuery = strQuery & ", (Select ItemSrno from VchItemRef where  " & _
                "  refcode =v.refcode  and method = 1 ) as tmpItemsrono   "
            strQuery = strQuery & ", (Select ItemCode from VchItemRef where  " & _
                "  refcode =v.refcode and method = 1 ) as ItemCode "
            strQuery = strQuery & ", (Select MCCode from VchItemRef where  " & _
                "  refcode =v.refcode and method = 1 ) as MCCode"
            strQuery = strQuery & ", (Select ParaItemSrno from VchItemRef where  " & _
                "  refcode =v.refcode and method = 1 ) as tmpSrno "
            strQuery = strQuery & " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and  " & _
                " method <> 3 and  refcode in "
            strQuery = strQuery & " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"

        End If

        ' The SELECT runs through RunSqlQueryReturn, while every write below, to RefConsolidate,
        ' tran2 and VchBinItem, goes through the RunTmpSqlQuery methods with the same second
        ' argument of 1.
        m_rcConsolidate = C_EQ.RunSqlQueryReturn(strQuery, 1)

        ' The delete has no WHERE clause, so RefConsolidate is emptied for every FormID, not only
        ' this one, before this call's rows are added; it runs after the SELECT, so a SELECT that
        ' throws leaves the table untouched.
        Call C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate", 1)


        ' Each recordset row becomes one INSERT into RefConsolidate. CStr throws on a Null field,
        ' so every selected column, including the subquery results and ItemPrice, must hold a
        ' value for the loop to finish; an empty result set simply leaves RefConsolidate empty.
        Do While Not m_rcConsolidate.EOF
            en = New System.Collections.Generic.List(Of NewGlobalConstant.Galaxy)
            strQuery = ""

            ' FormID is the only value passed through NewGlobalConstant.KP_StringValue; every
            ' other value is the plain CStr of its field and goes into the SQL text exactly as
            ' that string reads, with no quotes added.
            en.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
            en.Add(New NewGlobalConstant.Galaxy("RefCode", CStr(m_rcConsolidate.Fields("RefCode").Value)))
            en.Add(New NewGlobalConstant.Galaxy("V6", CStr(m_rcConsolidate.Fields("V6").Value)))
            en.Add(New NewGlobalConstant.Galaxy("tmpprice", CStr(m_rcConsolidate.Fields("tmpprice").Value)))
            en.Add(New NewGlobalConstant.Galaxy("tmpVchode", CStr(m_rcConsolidate.Fields("tmpVchode").Value)))
            en.Add(New NewGlobalConstant.Galaxy("tmpItemsrono", CStr(m_rcConsolidate.Fields("tmpItemsrono").Value)))
            en.Add(New NewGlobalConstant.Galaxy("tmpSrno", CStr(m_rcConsolidate.Fields("tmpSrno").Value)))
            en.Add(New NewGlobalConstant.Galaxy("mqty", CStr(m_rcConsolidate.Fields("mqty").Value)))
            en.Add(New NewGlobalConstant.Galaxy("aqty", CStr(m_rcConsolidate.Fields("aqty").Value)))
            en.Add(New NewGlobalConstant.Galaxy("sqty", CStr(m_rcConsolidate.Fields("sqty").Value)))
            en.Add(New NewGlobalConstant.Galaxy("itemcode", CStr(m_rcConsolidate.Fields("itemcode").Value)))
            en.Add(New NewGlobalConstant.Galaxy("mccode", CStr(m_rcConsolidate.Fields("mccode").Value)))
            en.Add(New NewGlobalConstant.Galaxy("ItemPrice", CStr(m_rcConsolidate.Fields("ItemPrice").Value)))
            strQuery = ""
            ' The column list and the VALUES list are built by two loops over the same list in the
            ' same order, so the n-th name always pairs with the n-th value, and a comma goes
            ' before every item except the first; with three pairs the text reads Insert into
            ' RefConsolidate (FormID,RefCode,V6) values (a,b,c ). Adding a column means adding one
            ' Galaxy pair, nothing else.
            strQuery = strQuery & "Insert into  RefConsolidate ("

            For i As Integer = 0 To en.Count - 1
                gal = en(i)
                If i > 0 Then
                    strQuery = strQuery & ","
                End If
                strQuery = strQuery & gal.ColumnName
                gal = Nothing
            Next

            strQuery = strQuery & ") values ("

            For i4 = 0 To en.Count - 1
                gal = en(i4)
                If i4 > 0 Then
                    strQuery = strQuery & ","
                End If
                strQuery = strQuery & gal.ColumnValue
                gal = Nothing
            Next

            'Execute the insert query
            strQuery = strQuery & " )"
            Call C_EQ.RunTmpSqlQueryExecute(strQuery, 1)
            ' Advancing the recordset is what lets the loop reach EOF; the INSERT for this row has
            ' already run.
            m_rcConsolidate.MoveNext()
        Loop

        ' The loader receives the same PendingRefCode list together with InventryVchtype,
        ' ModVchCode, the adjustment record type and FormID, and everything displayed below comes
        ' from its result or from the shared MasterStuctures state; this method itself never reads
        ' RefConsolidate back.
        udtPartyPendingDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)

        vchData.GridInfo = udtPartyPendingDetail.GridInfo
        If (InventryVchtype <> FormsID.WorkOrder) Then vchData.GridInfoConsumed = udtVchSaleOrderDetail.GridInfoConsumed
        vchData.GridBSInfo = udtPartyPendingDetail.GridBSInfo

        ' The three header salesman slots are taken from the shared
        ' MasterStuctures.udtVchSalemanDetail rather than from the loader's returned structure, so
        ' they hold whatever that shared state contains once the loader has returned.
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

        ' The sale type code is stored, shown by name in txtSaleType and used to load STypes;
        ' STypes is loaded again from the same code near the end, after the grids are filled.
        vchData.SalePurType = udtPartyPendingDetail.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)

        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' For FormsID.ProductionTransfer the form keeps the material centre it already has; every
        ' other voucher type takes the pending voucher's material centre both into vchData and,
        ' turned into a name, into txtMatCent.
        If (InventryVchtype <> FormsID.ProductionTransfer) Then

            vchData.MatCent = udtPartyPendingDetail.MatCent
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(udtPartyPendingDetail.MatCent)

        End If


        ' The party's billing details are copied field by field from the loader's result into
        ' vchData.udtBillingDetail, and the block after this copies the same thirteen fields from
        ' vchData into the shared MasterStuctures.udtVchGSTReportDetail, so that block must stay
        ' after this one or it would mirror the previous party.
        vchData.udtBillingDetail.AadharNo = udtPartyPendingDetail.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = udtPartyPendingDetail.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = udtPartyPendingDetail.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = udtPartyPendingDetail.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = udtPartyPendingDetail.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = udtPartyPendingDetail.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = udtPartyPendingDetail.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = udtPartyPendingDetail.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = udtPartyPendingDetail.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = udtPartyPendingDetail.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = udtPartyPendingDetail.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = udtPartyPendingDetail.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = udtPartyPendingDetail.udtBillingDetail.TypeDealer

        'Update For GST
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

        ' Counts the leading item entries: GridInfo is scanned from index 0 and the first entry
        ' with ItemCode 0 ends the list, so an item placed after an empty slot is never counted or
        ' shown, and at most 1000 entries are read. The count k only feeds the progress bar; with
        ' 4 items the bar shows 0, 25, 50 and 75.
        For i As Integer = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For
            k = k + 1
        Next


        ' Fills one KpGridW1 row per item in GridInfo order, so grid row i0 and GridInfo(i0)
        ' always describe the same item. Several cells are written more than once in the loop, and
        ' the last write is the value that stays.
        For i0 As Integer = 0 To 999

            If vchData.GridInfo(i0).ItemCode = 0 Then Exit For

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i0).ItemName

            ' Only the first item's name is used, pointing the enabled picture boxes at
            ' ImgItmFolder\name.jpg; when consumed rows exist, the consumed loop repeats this with
            ' its own first row and replaces the picture.
            If (i0 = 0 And ItemImage.Enabled = True) Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If (i0 = 0 And PictureBox1.Enabled = True) Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            KpBackScreen1.ProgBar.Visible = True
            ' The bar value is i0 * 100 / k assigned to an integer property, so with k = 3 row 1
            ' gives 33.33 and is stored as 33; since i0 stops at k - 1 the bar never reaches 100
            ' here. DoEvents lets the bar repaint mid-load and also lets any other pending window
            ' messages run before the next row is filled.
            KpBackScreen1.ProgBar.Value = (i0 * 100) / k
            Application.DoEvents()


            ' Alias, account post and price category are copied as given; the account post name
            ' written here is turned back into a code when the row is saved to tran2 further down.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i0).ItemAliasName
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Alias).Value = vchData.GridInfo(i0).ItemAlias
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i0).AccPostName_name
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i0).ItemPriceCategory
            ' The group column shows the name of the item's parent group, found by turning the
            ' item code into its parent group code and that code into a name.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i0).ItemCode))


            ' Voucher types are split into two fixed lists that recur through the method: for the
            ' first list free quantities are shown with their sign flipped, so a stored -2 appears
            ' as 2, for the second list they appear as stored, and for a type in neither list the
            ' free cells keep whatever they held before. The values written here are later
            ' replaced by formatted ones in the Free Adjustment block.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
               InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i0).FreeMU * (-1)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i0).FreeMU * (-1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i0).FreeMU
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i0).FreeMU

            End If

            ' Conversion factors use the alternate-unit and sub-unit decimal settings; ConFSU is
            ' written again further down with the same value and format.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i0).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i0).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' List price for all units, rate per unit, BCN and the five Para values are copied
            ' unformatted; the rate cell is replaced later when PerUnitSelection matches one of
            ' the unit columns.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i0).ListPriceAllUnit
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i0).RatePerUnit
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_BCN).Value = vchData.GridInfo(i0).BCN
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para1).Value = vchData.GridInfo(i0).Para1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para2).Value = vchData.GridInfo(i0).Para2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para3).Value = vchData.GridInfo(i0).Para3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para4).Value = vchData.GridInfo(i0).Para4
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para5).Value = vchData.GridInfo(i0).Para5

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
               InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeAU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeAU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i0).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' The raw ConFTypeSU code is stored first; the checks further down replace it with a
            ' unit-pair text when the code is 0 to 3, and any other code stays in the cell as the
            ' number.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i0).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' Prices use ItemPriceDecimal and each quantity uses the decimal setting of its own
            ' unit, QtyDecimal, AltQtyDecimal or SubUnitDecimal; the unit-name columns written
            ' next are the ones the unit comparisons below test against.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i0).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i0).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i0).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i0).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i0).SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = vchData.GridInfo(i0).GrdTag_UnitName
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i0).MainUnitName
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i0).AltUnitName
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i0).SubUnitName

            ' The unit column is overwritten with the main unit name right after being filled from
            ' GrdTag_UnitName, so for both voucher lists the main-unit comparison below matches
            ' and the quantity column shows MainQty with QtyDecimal. Types in neither list get no
            ' quantity, free quantity or free unit from this block.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                If KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i0).MainQty, ConfInventoryVij.QtyDecimal)

                ElseIf KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i0).AltQty, ConfInventoryVij.AltQtyDecimal)

                ElseIf KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i0).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                ' The free quantity is written here formatted and sign-flipped, replacing the
                ' unformatted value put in the cell at the top of the loop; the second list below
                ' writes it formatted as stored.
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeQty * (-1), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i0).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then

                If KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i0).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i0).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i0).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i0).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i0).FreeUnitName


            End If

            ' The conversion text names the two units in the order given by the type code: 0
            ' writes alternate/main and 1 writes main/alternate, so with AltUnit Box and MainUnit
            ' Pcs code 0 gives Box/Pcs. Any other code leaves the cell empty or as it was.
            If (vchData.GridInfo(i0).ConFTypeAU = 0) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value
            End If
            If (vchData.GridInfo(i0).ConFTypeAU = 1) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value
            End If


            ' Codes 0 to 3 pick one of four unit pairs that include the sub unit: 0 gives
            ' sub/alternate, 1 alternate/sub, 2 sub/main and 3 main/sub; with SubUnit Pkt and
            ' AltUnit Box, code 1 gives Box/Pkt.
            If (vchData.GridInfo(i0).ConFTypeSU = 0) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value
            End If

            If (vchData.GridInfo(i0).ConFTypeSU = 1) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value
            End If
            If (vchData.GridInfo(i0).ConFTypeSU = 2) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value
            End If
            If (vchData.GridInfo(i0).ConFTypeSU = 3) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value
            End If

            ' The material centre column shows the name only; the code written to tran2 and
            ' VchBinItem comes from GridInfo(i0).MatCentCode.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i0).ItemDisStrature
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i0).ItemMarkStrature
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MC).Value = vchData.GridInfo(i0).MatCentName

            ' The three additional numeric fields come from the first Info entry of this row in
            ' the shared MasterStuctures.udtAddFieldMultiple_Details; the IsArray check skips rows
            ' whose Info array was never created, since Info(0) on a missing array would throw.
            If IsArray(MasterStuctures.udtAddFieldMultiple_Details(i0).Info) = True Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemAddFld1).Value = MasterStuctures.udtAddFieldMultiple_Details(i0).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemAddFld2).Value = MasterStuctures.udtAddFieldMultiple_Details(i0).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemAddFld3).Value = MasterStuctures.udtAddFieldMultiple_Details(i0).Info(0).AddfldNumber3
            End If


            'Free Adjustment For Forms ID
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                ' Writes the final formatted free quantities for all three units under the same
                ' sign rule, replacing the unformatted FreeMU, FreeAU and FreeSU values written
                ' earlier in the loop.
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeMU * (-1), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeAU * (-1), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i0).FreeSU, ConfInventoryVij.QtyDecimal)

            End If

            ' tmpUdtVchInfo(i0) is the per-row store for additional fields and item descriptions;
            ' Desc1 to Desc20 map to ItemDesc slots 0 to 19, so slot n holds Desc n + 1.
            tmpUdtVchInfo(i0).AddFld = vchData.GridInfo(i0).AddFld

            tmpUdtVchInfo(i0).ItemDesc(0).DesciptionValue = vchData.GridInfo(i0).Desc1
            tmpUdtVchInfo(i0).ItemDesc(1).DesciptionValue = vchData.GridInfo(i0).Desc2
            tmpUdtVchInfo(i0).ItemDesc(2).DesciptionValue = vchData.GridInfo(i0).Desc3
            tmpUdtVchInfo(i0).ItemDesc(3).DesciptionValue = vchData.GridInfo(i0).Desc4
            tmpUdtVchInfo(i0).ItemDesc(4).DesciptionValue = vchData.GridInfo(i0).Desc5
            tmpUdtVchInfo(i0).ItemDesc(5).DesciptionValue = vchData.GridInfo(i0).Desc6
            tmpUdtVchInfo(i0).ItemDesc(6).DesciptionValue = vchData.GridInfo(i0).Desc7
            tmpUdtVchInfo(i0).ItemDesc(7).DesciptionValue = vchData.GridInfo(i0).Desc8
            tmpUdtVchInfo(i0).ItemDesc(8).DesciptionValue = vchData.GridInfo(i0).Desc9
            tmpUdtVchInfo(i0).ItemDesc(9).DesciptionValue = vchData.GridInfo(i0).Desc10
            tmpUdtVchInfo(i0).ItemDesc(10).DesciptionValue = vchData.GridInfo(i0).Desc11
            tmpUdtVchInfo(i0).ItemDesc(11).DesciptionValue = vchData.GridInfo(i0).Desc12
            tmpUdtVchInfo(i0).ItemDesc(12).DesciptionValue = vchData.GridInfo(i0).Desc13
            tmpUdtVchInfo(i0).ItemDesc(13).DesciptionValue = vchData.GridInfo(i0).Desc14
            tmpUdtVchInfo(i0).ItemDesc(14).DesciptionValue = vchData.GridInfo(i0).Desc15
            tmpUdtVchInfo(i0).ItemDesc(15).DesciptionValue = vchData.GridInfo(i0).Desc16
            tmpUdtVchInfo(i0).ItemDesc(16).DesciptionValue = vchData.GridInfo(i0).Desc17
            tmpUdtVchInfo(i0).ItemDesc(17).DesciptionValue = vchData.GridInfo(i0).Desc18
            tmpUdtVchInfo(i0).ItemDesc(18).DesciptionValue = vchData.GridInfo(i0).Desc19
            tmpUdtVchInfo(i0).ItemDesc(19).DesciptionValue = vchData.GridInfo(i0).Desc20


            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para1).Value = vchData.GridInfo(i0).Para1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para2).Value = vchData.GridInfo(i0).Para2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para3).Value = vchData.GridInfo(i0).Para3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para4).Value = vchData.GridInfo(i0).Para4
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Para5).Value = vchData.GridInfo(i0).Para5

            ' The net amount uses the currency decimal setting, while the GST percentages and
            ' amounts are fixed at two decimals whatever the configuration says.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i0).IGSTPer, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i0).CGSTPer, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i0).SGSTPer, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).SGSTAmt, 2)

            ' Alternate and sub-unit list prices are written at two decimals, while the main-unit
            ' list price uses ItemPriceDecimal; the rate column later re-formats whichever price
            ' it picks with ItemPriceDecimal.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i0).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i0).ListPriceSU, 2)

            ' The five discount percentages are written at two decimals before
            ' discountDecimalsetting is called for this row, and the markups are written only
            ' after that call.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i0).Discount1, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i0).Discount2, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i0).Discount3, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i0).Discount4, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i0).Discount5, 2)

            Call discountDecimalsetting(i0)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts, markup amounts and the total discount and markup are fixed at two
            ' decimals at this point.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i0).DisAmt1, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i0).DisAmt2, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i0).DisAmt3, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i0).DisAmt4, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i0).DisAmt5, 2)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markamt1, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markamt2, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markamt3, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markamt4, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i0).Markamt5, 2)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i0).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i0).TotalMarkup, 2)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i0).SGSTAmt, 2)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i0).ItemMRP, 2)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i0).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


            ' The per-unit selection name written here is what the next check compares against the
            ' three unit columns to choose the rate.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i0).PerUnitSelectionName

            ' The rate shown follows the unit the price is quoted per: the list price of the first
            ' unit column that matches PerUnitSelection is copied, so a PerUnitSelection of Box
            ' matching AltUnit Box takes ListPriceAU. If no unit column matches, the cell keeps
            ' the RatePerUnit value written near the top of the loop.
            If (KpGridW1.Grid.Rows(i0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_MainUnit).Value) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf (KpGridW1.Grid.Rows(i0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_AltUnit).Value) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf (KpGridW1.Grid.Rows(i0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i0).Cells(GrdTag_SubUnit).Value) Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If


            ' Net prices for each unit use ItemPriceDecimal, the same precision as the main-unit
            ' list price.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i0).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i0).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i0).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)


            ' These three cells were written formatted earlier in the loop; the raw values
            ' assigned here are the ones that remain, while AmtBeforTax is still formatted at two
            ' decimals.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i0).TotalDiscount
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i0).AfterDiscount
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i0).TotalMarkup
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i0).AmtBeforeTax, 2)

            ' Tax amount, HSN code and tax type are copied unformatted; the tax type is replaced
            ' by text further down when the shared code is 0 to 4.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i0).TaxAmt
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i0).HSNCode
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i0).TaxType

            ' Per-row salesman names, modes, percentages, amounts and applied flags for three
            ' slots are copied as stored, separately from the header salesman copy made earlier.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(i0).Saleman1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(i0).Saleman2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(i0).Saleman3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(i0).SalemanMode1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(i0).SalemanMode2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(i0).SalemanMode3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(i0).SalemanPer1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(i0).SalemanPer2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(i0).SalemanPer3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(i0).SalemanAmt1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(i0).SalemanAmt2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(i0).SalemanAmt3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(i0).SpcSalemanApplied1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(i0).SpcSalemanApplied2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(i0).SpcSalemanApplied3

            ' The tax type text comes from the shared MasterStuctures.udtInventryGridDetails entry
            ' at the same row index, not from GridInfo: codes 0 to 4 map to the five labels, and
            ' any other code leaves the GridInfo value written above.
            If MasterStuctures.udtInventryGridDetails(i0).TaxType = 0 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf MasterStuctures.udtInventryGridDetails(i0).TaxType = 1 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(i0).TaxType = 2 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(i0).TaxType = 3 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf MasterStuctures.udtInventryGridDetails(i0).TaxType = 4 Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            ' Multi-currency amounts, the currency code and the rate are also read from
            ' MasterStuctures.udtInventryGridDetails row for row, so that shared array must be in
            ' the same order as GridInfo.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_IGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_SGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_TaxAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(i0).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CurrencyCode).Value = MasterStuctures.udtInventryGridDetails(i0).CurrencyCode
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CurrencyRate).Value = MasterStuctures.udtInventryGridDetails(i0).CurrencyRate

            ' Discount and markup account names and amounts for all five slots are copied
            ' unformatted.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(i0).DiscountAccount1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(i0).DiscountAccount2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(i0).DiscountAccount3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(i0).DiscountAccount4
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(i0).DiscountAccount5
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(i0).MarkupAccount1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(i0).MarkupAccount2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(i0).MarkupAccount3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(i0).MarkupAccount4
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(i0).MarkupAccount5
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(i0).DiscountAmount1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(i0).DiscountAmount2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(i0).DiscountAmount3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(i0).DiscountAmount4
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(i0).DiscountAmount5
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(i0).MarkupAmount1
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(i0).MarkupAmount2
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(i0).MarkupAmount3
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(i0).MarkupAmount4
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(i0).MarkupAmount5

            ' Original tax categories and tax account posts per GST component; the cess and
            ' additional-cess account-post cells filled here are read back by the tran2 cess
            ' UPDATE below.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i0).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i0).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i0).ItemOrginalTaxCategory_SGST
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i0).AccPostTax_IGST
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i0).AccPostTax_CGST
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i0).AccPostTax_SGST
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i0).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i0).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i0).ItemAfterBSundryAdjustment


            ' The stored multi-price index is written first, so the cell holds it even when the
            ' list box check below does not run.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i0).ItemMultiPriceLst

            'For Multiprice List Insert Text value of decimal selected point
            If txtType2.TextBox1.Text <> "Against Work Order" And
               txtType2.TextBox1.Text <> "Against Requisition" And
               txtType2.TextBox1.Text <> "Against Indent" And
               txtType2.TextBox1.Text <> "Against Production Order" And
               txtType2.TextBox1.Text <> "Against Requisition" And
               txtType2.TextBox1.Text <> "Job Order" Then

                ' The multi-price list applies only when txtType2 is none of the listed order
                ' texts. A stored index of -10, or a list with a single entry, is set to 0 in
                ' vchData as well, so the first price list is used. When the index is below the
                ' list count the list box selection moves to it and its text becomes the
                ' price-list name; with a count of 3 an index of 2 names the third entry, while an
                ' index of 5 leaves only the number in the cell.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i0).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(i0).ItemMultiPriceLst = 0
                End If
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i0).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i0).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i0).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text

                End If
            End If


            ' For a production transfer against an indent the list price is replaced by
            ' C_MS.ItemCosting for the item, its material centre, the voucher date and the row's
            ' quantity cell; the net price is set to that cost at two decimals and
            ' GridCellEditCalculate recalculates the row from the list price column.
            If InventryVchtype = FormsID.ProductionTransfer And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i0).ItemCode, vchData.GridInfo(i0).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(i0).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i0).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i0).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, i0, True)
            End If


            KpGridW1.Grid.Rows(i0).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i0).GrdTag_RefGrpName
            ' Val turns a non-numeric credit-days value into 0, while CDbl throws if the notional
            ' amount or percentage cannot be converted.
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i0).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i0).NotionalAmt)
            KpGridW1.Grid.Rows(i0).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i0).NotionalPer)

            KpGridW1.Grid.Rows(i0).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i0).ItemSerialNo

            ' tran2 holds one scratch row per grid row keyed by FormID and SrNo: item rows use
            ' SrNo equal to the grid index, 0, 1, 2 and so on, and consumed rows below use index +
            ' 1000, so the two sets stay apart while there are fewer than 1000 items. A bare row
            ' with only FormID and SrNo is inserted when none exists, so the UPDATE statements
            ' that follow have a row to change.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & i0 & " and  FormID = '" & FormID & "' ", 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " (" & "'" & FormID & "'," & i0 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' This UPDATE has no SrNo condition, so BSunOtherNature is reset to 0 on every tran2
            ' row of this FormID, and it runs again for each item row.
            tmpQry_vchdata = "UPDATE tran2 SET " & _
                       " BSunOtherNature = " & 0 & " " & _
                                                " where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The account post name in the grid is turned back into a code for both
            ' ItemAccountPost and AccPostName, and PerUnitSelection, UnitSelection and FreeUnit
            ' are all stored as the main unit code, in line with the grid where the unit column
            ' was set to the main unit.
            tmpQry_vchdata = "UPDATE tran2 SET " & _
                       "ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i0).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                       " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i0).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                       ", SubUnit = " & vchData.GridInfo(i0).SubUnit & _
                       ", AltUnit = " & vchData.GridInfo(i0).AltUnit & _
                       ", MainUnit = " & vchData.GridInfo(i0).MainUnit & _
                       ", PerUnitSelection = " & vchData.GridInfo(i0).MainUnit & _
                       ", UnitSelection = " & vchData.GridInfo(i0).MainUnit & _
                       ", FreeUnit = " & vchData.GridInfo(i0).MainUnit & _
                       ", MatCentCode = " & vchData.GridInfo(i0).MatCentCode & _
                       " where SrNo = " & i0 & _
                       " and  FormID = '" & FormID & "'"

            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' The cess and additional-cess account-post cell values go into the statement exactly
            ' as the cells hold them, without quotes; consumed rows get no such update.
            tmpQry_vchdata = "UPDATE tran2 SET " & _
                       "AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(i0).Cells(GrdTag_CessAccPost).Value & _
                       " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(i0).Cells(GrdTag_ACessAccPost).Value & _
                       "   where SrNo = " & i0 & _
                       " and  FormID = '" & FormID & "'"

            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' NotionalCalculateOn comes from the shared GlobalVariables.GlobalTmpNotionalCalOn, so
            ' every row receives the same value.
            tmpQry_vchdata = "UPDATE tran2 SET " & _
            "NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn & _
            " where SrNo = " & i0 & _
            " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Both calls run only after this row's tran2 entry has been created and updated above,
            ' and after every cell of the row has been filled.
            Call Update_GridValues(i0, GrdTag_Qty, False, True, True, False)
            Call InsertModifyGridAddFeildChanges(i0)

            ' Moving the current cell to column 0 of this row makes CurrentRow.Index equal i0; the
            ' bin statements below use CurrentRow.Index rather than i0, so they depend on this
            ' assignment.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i0).Cells(0)

            'Start Code for Main Bin Insert 18 Oct 2010

            'Delete All Data in VchBin Table By FormID and Grid SrNo
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   " &
               "GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' VchBinItem rows are numbered from 1, GridSrNo being the row index + 1, and the
            ' delete just before keeps one bin row per grid row when the method runs again for the
            ' same FormID. The INSERT has no column list, so its fifteen values must match the
            ' table's column order: FormID, GridSrNo, 1, item code, material centre, two bin
            ' codes, main, alternate and sub quantity each plus its free cell, the net amount
            ' three times, then 0 and 0. With MainQty 10 a FreeMU cell of 2 gives 12, and a
            ' sign-flipped cell of -2 gives 8.
            If txtMatCent2.Visible = False Then
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" &
                                                           "'" & FormID & "'" &
                                                           "," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " &
                                                           "1  ," &
                                                           vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," &
                                                            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," &
                                                            C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                                                            C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) &
                                                            ",0,0) ", 1)

            Else
                ' Same fifteen values as above, except that the second bin code is looked up from
                ' vchData.Party; this form is used whenever txtMatCent2 is visible.
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" &
                                                          "'" & FormID & "'" &
                                                          "," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " &
                                                           "1  ," &
                                                           vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," &
                                                            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," &
                                                            C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                                                            C_MS.MasterMC2BinDefCode(vchData.Party) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) &
                                                            ",0,0) ", 1)

            End If

        Next
        '---------------------------------------------------------------
        k = 0
        ' Second pass over the filled item rows: each row is recalculated from its main quantity,
        ' its row settings are reapplied and its additional fields are written again, now that
        ' every row and its tran2 and bin rows exist. It stops at the first GridInfo entry with
        ' ItemCode 0, and k equals p on every pass.
        tmpR = 0
        For p = 0 To 999
            k = tmpR
            If vchData.GridInfo(p).ItemCode = 0 Then Exit For

            Call GridEditCalculate(GrdTag_MainQty, k, True)

            Call UpdateRowSetting(k, GrdTag_ItmName, 0)

            Call InsertModifyGridAddFeildChanges(k)


            tmpR = tmpR + 1
        Next


        '-----------------------------Book Sundry Array ---------------------------------------
        For tmpBS = 0 To 99
            ' Bill sundries fill KpGridW2 from index 0 up to 99; the loop stops at once when
            ' GridBSInfo was never created and otherwise at the first entry with BSCode 0.
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(tmpBS).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(tmpBS).BSundryName
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpBS).Calculate
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).Percentage, 2)
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpBS).Calculate
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(tmpBS).BSType
            ' The sundry amount uses the currency decimal setting; the rate and both account-post
            ' columns go through KPCurrencyFormat with two decimals.
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).AccountPost, 2)
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).AccountPartyPost, 2)

            ' The per column shows how the rate is given: % for a percentage and /MU, /AU or /SU
            ' per main, alternate or sub quantity; any other BSPerRs blanks both this column and
            ' the rate written above.
            If vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAtRate).Value = ""

            End If

            ' Multi-currency amount, currency code, rate and the after-sundry adjustment are
            ' copied unformatted.
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(tmpBS).BS_MultiCurrency
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(tmpBS).BS_CurrCode
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(tmpBS).BS_CurrRate
            KpGridW2.Grid.Rows(tmpBS).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(tmpBS).BS_Adjustment

            ' Sundries with BS_NonAffectiveNature = 1 get a star in the row header, whose number
            ' is tmpBS + 1, so the third sundry reads 3 *.
            If vchData.GridBSInfo(tmpBS).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(tmpBS).HeaderCell.Value = CStr(tmpBS + 1) & " *".ToString
            End If


        Next tmpBS

        ' Runs once, after all item rows and sundries are in the grids and before any consumed
        ' item is loaded.
        CallCmdTaxF4click()

        ' When GridInfoConsumed was never created, IsArray is False and the whole consumed section
        ' is skipped, jumping straight to the label updates at SkipConsumed.
        If Not IsArray(vchData.GridInfoConsumed) Then
            GoTo SkipConsumed
        End If

        ' tmpConsume counts the leading consumed entries up to the first ItemCode 0 and only feeds
        ' the progress bar: with 5 consumed items the bar shows 0, 20, 40, 60 and 80.
        For i As Integer = 0 To 999

            If vchData.GridInfoConsumed(i).ItemCode = 0 Then Exit For

            tmpConsume = tmpConsume + 1
        Next

        ' Fills KpGridConsumed much as the item grid was filled, but the unit column is forced to
        ' the main unit only for Against Work Order, the rate uses two decimals, the multi-price
        ' reset ignores the list count, no cess update is made, and the tran2 and bin keys are
        ' offset by 1000.
        For z = 0 To 999

            If vchData.GridInfoConsumed(z).ItemCode = 0 Then Exit For

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(z).ItemName


            ' When consumed rows exist, the enabled picture boxes are pointed at the first
            ' consumed item's image, replacing the one set from the item grid.
            If (z = 0 And ItemImage.Enabled = True) Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If (z = 0 And PictureBox1.Enabled = True) Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            ' Same progress formula as the item grid, z * 100 / tmpConsume, with the same rounding
            ' to an integer.
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = (z * 100) / tmpConsume
            Application.DoEvents()


            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(z).ItemAliasName
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(z).ItemAlias
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(z).AccPostName_name
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(z).ItemPriceCategory
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(z).ItemCode))


            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
               InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(z).FreeMU * (-1)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(z).FreeMU * (-1)

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then

                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(z).FreeMU
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(z).FreeMU

            End If

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(z).ListPriceAllUnit
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(z).RatePerUnit
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(z).BCN
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(z).Para1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(z).Para2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(z).Para3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(z).Para4
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(z).Para5

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
               InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeAU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeAU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(z).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(z).GrdTag_UnitName
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(z).MainUnitName
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(z).AltUnitName
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(z).SubUnitName

            ' Only for Against Work Order is the unit column replaced by the main unit; otherwise
            ' it keeps GrdTag_UnitName and the quantity below comes from whichever of main,
            ' alternate or sub unit matches it, so a unit Box equal to AltUnit shows AltQty with
            ' AltQtyDecimal. If the unit matches none of them the quantity cell is not written.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value
            End If

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then

                If KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).MainQty, ConfInventoryVij.QtyDecimal)

                ElseIf KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).AltQty, ConfInventoryVij.AltQtyDecimal)

                ElseIf KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                ' Free quantity and free unit follow the same two voucher lists and sign rule as
                ' item rows.
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeQty * (-1), ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(z).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then

                If KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(z).FreeUnitName


            End If

            If (vchData.GridInfoConsumed(z).ConFTypeAU = 0) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value
            End If
            If (vchData.GridInfoConsumed(z).ConFTypeAU = 1) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value
            End If


            If (vchData.GridInfoConsumed(z).ConFTypeSU = 0) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value
            End If

            If (vchData.GridInfoConsumed(z).ConFTypeSU = 1) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value
            End If
            If (vchData.GridInfoConsumed(z).ConFTypeSU = 2) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value
            End If
            If (vchData.GridInfoConsumed(z).ConFTypeSU = 3) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value
            End If

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(z).ItemDisStrature
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(z).ItemMarkStrature
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(z).MatCentName

            If IsArray(MasterStuctures.udtAddFieldMultiple_Details(z).Info) = True Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemAddFld1).Value = MasterStuctures.udtAddFieldMultiple_Details(z).Info(0).AddfldNumber1
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemAddFld2).Value = MasterStuctures.udtAddFieldMultiple_Details(z).Info(0).AddfldNumber2
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemAddFld3).Value = MasterStuctures.udtAddFieldMultiple_Details(z).Info(0).AddfldNumber3
            End If


            'Free Adjustment For Forms ID
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
               InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
               InventryVchtype = 10 Then


                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeMU * (-1), ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeAU * (-1), ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
                 InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
                 InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(z).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' Consumed rows write into the same tmpUdtVchInfo slots as item rows, so whenever both
            ' grids have a row z, slot z ends up holding the consumed row's additional fields and
            ' descriptions.
            tmpUdtVchInfo(z).AddFld = vchData.GridInfoConsumed(z).AddFld
            tmpUdtVchInfo(z).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(z).Desc1
            tmpUdtVchInfo(z).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(z).Desc2
            tmpUdtVchInfo(z).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(z).Desc3
            tmpUdtVchInfo(z).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(z).Desc4
            tmpUdtVchInfo(z).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(z).Desc5
            tmpUdtVchInfo(z).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(z).Desc6
            tmpUdtVchInfo(z).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(z).Desc7
            tmpUdtVchInfo(z).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(z).Desc8
            tmpUdtVchInfo(z).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(z).Desc9
            tmpUdtVchInfo(z).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(z).Desc10
            tmpUdtVchInfo(z).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(z).Desc11
            tmpUdtVchInfo(z).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(z).Desc12
            tmpUdtVchInfo(z).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(z).Desc13
            tmpUdtVchInfo(z).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(z).Desc14
            tmpUdtVchInfo(z).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(z).Desc15
            tmpUdtVchInfo(z).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(z).Desc16
            tmpUdtVchInfo(z).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(z).Desc17
            tmpUdtVchInfo(z).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(z).Desc18
            tmpUdtVchInfo(z).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(z).Desc19
            tmpUdtVchInfo(z).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(z).Desc20

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(z).Para1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(z).Para2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(z).Para3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(z).Para4
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(z).Para5

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).IGSTPer, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).CGSTPer, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).SGSTPer, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).SGSTAmt, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).ListPriceAU, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).ListPriceSU, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Discount1, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Discount2, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Discount3, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Discount4, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Discount5, 2)
            Call discountDecimalsetting(z)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).DisAmt1, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).DisAmt2, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).DisAmt3, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).DisAmt4, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).DisAmt5, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markamt1, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markamt2, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markamt3, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markamt4, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).Markamt5, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).TotalDiscount, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).TotalMarkup, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).SGSTAmt, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).ItemMRP, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(z).PerUnitSelectionName

            ' Three separate checks pick the rate from the list price of the matching unit at two
            ' decimals; because none of them is an ElseIf, the last match wins, so AltUnit and
            ' SubUnit both named Box give ListPriceSU.
            If (KpGridConsumed.Grid.Rows(z).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MainUnit).Value) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceMU).Value, 2)
            End If
            If (KpGridConsumed.Grid.Rows(z).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AltUnit).Value) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceAU).Value, 2)
            End If
            If (KpGridConsumed.Grid.Rows(z).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SubUnit).Value) Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceSU).Value, 2)
            End If

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

            ' As in the item grid, the raw totals written here replace the formatted ones written
            ' earlier in the loop.
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(z).TotalDiscount
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(z).AfterDiscount
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(z).TotalMarkup
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(z).AmtBeforeTax, 2)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(z).TaxAmt
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(z).HSNCode
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(z).TaxType

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(z).Saleman1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(z).Saleman2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(z).Saleman3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(z).SalemanMode1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(z).SalemanMode2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(z).SalemanMode3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(z).SalemanPer1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(z).SalemanPer2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(z).SalemanPer3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(z).SalemanAmt1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(z).SalemanAmt2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(z).SalemanAmt3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(z).SpcSalemanApplied1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(z).SpcSalemanApplied2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(z).SpcSalemanApplied3

            If MasterStuctures.udtInventryGridDetails(z).TaxType = 0 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf MasterStuctures.udtInventryGridDetails(z).TaxType = 1 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(z).TaxType = 2 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(z).TaxType = 3 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf MasterStuctures.udtInventryGridDetails(z).TaxType = 4 Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            ' Multi-currency values are read from MasterStuctures.udtInventryGridDetails at index
            ' z, the same indexes the item rows read.
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).AmtBeforTax_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_IGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).IGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).CessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).ACessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).CGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_SGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).SGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_TaxAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).TaxAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(z).NetAmt_MultiCurr
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CurrencyCode).Value = MasterStuctures.udtInventryGridDetails(z).CurrencyCode
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_CurrencyRate).Value = MasterStuctures.udtInventryGridDetails(z).CurrencyRate

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(z).DiscountAccount1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(z).DiscountAccount2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(z).DiscountAccount3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(z).DiscountAccount4
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(z).DiscountAccount5
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(z).MarkupAccount1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(z).MarkupAccount2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(z).MarkupAccount3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(z).MarkupAccount4
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(z).MarkupAccount5
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(z).DiscountAmount1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(z).DiscountAmount2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(z).DiscountAmount3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(z).DiscountAmount4
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(z).DiscountAmount5
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(z).MarkupAmount1
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(z).MarkupAmount2
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(z).MarkupAmount3
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(z).MarkupAmount4
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(z).MarkupAmount5


            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(z).ItemOrginalTaxCategory_IGST
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(z).ItemOrginalTaxCategory_CGST
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(z).ItemOrginalTaxCategory_SGST
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(z).AccPostTax_IGST
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(z).AccPostTax_CGST
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(z).AccPostTax_SGST

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(z).ItemAfterBSundryAdjustment


            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(z).ItemMultiPriceLst

            'For Multiprice List Insert Text value of decimal selected point
            If txtType2.TextBox1.Text <> "Against Work Order" And
               txtType2.TextBox1.Text <> "Against Requisition" And
               txtType2.TextBox1.Text <> "Against Indent" And
               txtType2.TextBox1.Text <> "Against Production Order" And
               txtType2.TextBox1.Text <> "Against Requisition" And
               txtType2.TextBox1.Text <> "Job Order" Then
                ' Only the -10 marker is reset to 0 here; unlike the item grid, a single-entry
                ' list does not force index 0.
                If vchData.GridInfoConsumed(z).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(z).ItemMultiPriceLst = 0
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(z).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(z).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(z).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If


            ' The cost is worked out from the consumed row's own item, material centre, voucher
            ' date and quantity cell, then copied into the net price at two decimals.
            If InventryVchtype = FormsID.ProductionTransfer And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(z).ItemCode, _
                                                                 vchData.GridInfoConsumed(z).MatCentCode, vchData.VchDate, _
                                                                 KpGridConsumed.Grid.Rows(z).Cells(GrdTag_Qty).Value, 0, 0), _
                                                                 ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            End If

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(z).GrdTag_RefGrpName
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(z).GrdTag_RefGrpCreditDays)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(z).NotionalAmt)
            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(z).NotionalPer)

            KpGridConsumed.Grid.Rows(z).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(z).ItemSerialNo

            ' Consumed rows use tran2 SrNo z + 1000, so consumed row 0 is 1000 and row 3 is 1003,
            ' apart from the item rows' numbers starting at 0.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & z + 1000, 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " (" & "'" & FormID & "'," & z + 1000 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If


            ' Resets BSunOtherNature on every tran2 row of the FormID again, once per consumed
            ' row.
            tmpQry_vchdata = "UPDATE tran2 SET " & _
                       " BSunOtherNature = " & 0 & " " & _
                                               " where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Writes the same account-post, unit and material-centre codes as item rows, keyed by
            ' the offset SrNo.
            tmpQry_vchdata = "UPDATE tran2 SET " & _
                       "ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                       " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(z).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                       ", SubUnit = " & vchData.GridInfoConsumed(z).SubUnit & _
                       ", AltUnit = " & vchData.GridInfoConsumed(z).AltUnit & _
                       ", MainUnit = " & vchData.GridInfoConsumed(z).MainUnit & _
                       ", PerUnitSelection = " & vchData.GridInfoConsumed(z).MainUnit & _
                       ", UnitSelection = " & vchData.GridInfoConsumed(z).MainUnit & _
                       ", FreeUnit = " & vchData.GridInfoConsumed(z).MainUnit & _
                       ", MatCentCode = " & vchData.GridInfoConsumed(z).MatCentCode & _
                       " where SrNo = " & z + 1000 & _
                       " and  FormID = '" & FormID & "'"

            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            tmpQry_vchdata = "UPDATE tran2 SET " & _
            "NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn & _
            " where SrNo = " & z + 1000 & _
             " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' UpdateRowSetting_Consumed runs for each consumed row here and again in the consumed
            ' recalculation pass below.
            Call UpdateRowSetting_Consumed(z, GrdTag_ItmName, 0)
            Call InsertModifyGridAddFeildChanges(z)


            ' Sets the consumed grid's current cell so CurrentRow.Index equals z for the bin
            ' statements that follow.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(z).Cells(0)


            'Start Code for Main Bin Insert 18 Oct 2010

            'Delete All Data in VchBin Table By FormID and Grid SrNo
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  " & _
                    "GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

            ' Consumed bin rows use GridSrNo = index + 1001, so consumed row 0 is 1001 while item
            ' row 0 is 1; otherwise the delete and the fifteen-value insert follow the item-grid
            ' layout, including the second bin code taken from vchData.Party when txtMatCent2 is
            ' visible.
            If txtMatCent2.Visible = False Then
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" & _
                                                           "'" & FormID & "'" & _
                                                           "," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", " & _
                                                           "1  ," & _
                                                           vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & _
                                                            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
                                                            C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                                            C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                                                            ",0,0) ", 1)

            Else
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" & _
                                                          "'" & FormID & "'" & _
                                                          "," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", " & _
                                                           "1  ," & _
                                                           vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & _
                                                            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
                                                            C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                                            C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                                            CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                                                            ",0,0) ", 1)

            End If

        Next
        ' Consumed recalculation pass: each row is recalculated from its main quantity through
        ' GridEditCalculate_Consumed and its row settings are reapplied, with k equal to z1 on
        ' every pass.
        k = 0
        tmpR = 0
        For z1 = 0 To 999
            k = tmpR

            ' The pass stops at the first row whose item-name cell is empty; under VB's object
            ' comparison an empty string also counts as Nothing here.
            If KpGridConsumed.Grid.Rows(z1).Cells(GrdTag_ItmName).Value = Nothing Then
                Exit For
            End If
            If vchData.GridInfoConsumed(z1).ItemCode = 0 Then Exit For

            Call GridEditCalculate_Consumed(GrdTag_MainQty, k, True)


            Call UpdateRowSetting_Consumed(k, GrdTag_ItmName, 0)

            tmpR = tmpR + 1
        Next


SkipConsumed:
        ' Form totals are shown sign-flipped for the first voucher list, so with
        ' EnableFreeQtyinVch on, stored totals of -12 and free -2 read 12+2, each formatted with
        ' QtyDecimal; the second list shows them as stored. For a type in neither list, lblQty,
        ' lblAllQty and lblAmt keep what they showed before.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or
           InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or
           InventryVchtype = 10 Then
            'Free Adjustment For Forms ID

            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), ConfInventoryVij.QtyDecimal)

            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * (-1), ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            ' lblAllQty shows AU alone when only alternate units are enabled and AU with SU when
            ' both are; with alternate units off it stays hidden whatever the sub-unit setting.
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), ConfInventoryVij.AltQtyDecimal) & " SU: " &
                                            KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * (-1), ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            ' The amount label is never sign-flipped, in either voucher list.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or
            InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or
            InventryVchtype = 3 Then

            ' Second list: totals appear as stored, with the same free-quantity and AU/SU label
            ' rules as the first list.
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
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & " SU: " &
                                            KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

        End If


        ' The net total label is set for every voucher type, including types in neither list.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' STypes is loaded again from the same sale type now that the grids are filled, before
        ' OnEnterSTPT_Type and InsertModifyGST_Info run.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        Call OnEnterSTPT_Type()

        Call InsertModifyGST_Info()

        ' Totals and GST are refreshed, then recbillsun(0, 0) runs, then GST and totals are
        ' refreshed once more, so the final label values are computed after whatever recbillsun
        ' changes.
        Call UpdateFormTotalLabel(True)
        Call UpdateGSTTax(True)

        Call UpdateFormTotalLabel(True)
        Call recbillsun(0, 0)

        Call UpdateGSTTax(True)
        Call UpdateFormTotalLabel(True)
        ' Both grids end with row 0 current and the item grid is set last, so its row is the
        ' active one; KpGridConsumed must have a row 0 even when no consumed items were loaded.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub

End Class
