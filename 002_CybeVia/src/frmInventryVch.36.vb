' Loads pending stock references, passed as a comma-separated list of reference codes, into the
' inventory voucher form. Pending quantities are totalled per reference from VchItemRef and staged
' in the temporary RefConsolidate table under the form's FormID.
' LoadPendingSaleInvVch_ref_2feb_Consolidate_Workorder_DLL then returns the header, item, consumed
' and bill sundry data. That data is copied into vchData and then, row by row, into KpGridW1,
' KpGridConsumed and KpGridW2, with a matching temporary tran2 row and VchBinItem row for each
' item. Consumed rows use tran2 serials offset by 1000 and bin serials offset by 1001. Tax and
' total refreshes run last.
Imports GALRAZO
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Drawing.Text
Imports System.Management
Imports ADODB


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PendingRefCode is spliced verbatim between the parentheses of an SQL IN clause, so it must
    ''' already be a comma-separated list of reference codes written as SQL literals. It is also
    ''' passed unchanged to the DLL loader. It is declared ByRef but is not reassigned here. Nothing
    ''' is returned. The results are the filled grids, the vchData fields, the footer labels, and
    ''' the FormID-keyed rows in RefConsolidate, tran2 and VchBinItem.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb_Consolidate_Workorder(Optional ByRef PendingRefCode As String = "")
        Dim udt As InventryVoucherUDT.TranSaleVchHeaderDetails
        ' udt1 receives the whole header, grid and billing bundle from the DLL loader. Only
        ' selected parts of it are copied into vchData below, and salesman data is deliberately
        ' not among them.
        Dim udt1 As InventryVoucherUDT.TranSaleVchHeaderDetails

        Dim glsql, glsql1 As String

        Dim rs_ItemQty As New Recordset
        rs_ItemQty.CursorLocation = CursorLocationEnum.adUseClient

        Dim i As Integer

        ' The work order query is chosen only when the second type box reads "Against Work Order"
        ' and the voucher type is 8. It differs from the other query only by the extra v6 = 1
        ' filter, which limits the grouped reference rows to those carrying that flag value.
        If txtType2.TextBox1.Text = "Against Work Order" And InventryVchtype = 8 Then
            ' The outer select keeps every column of the grouped subquery m and adds ItemPrice.
            ' ItemPrice is read from column v21 of the tran2 row whose vchcode and srno match the
            ' reference's method 1 row and whose trantype is 1. It is null when no such tran2 row
            ' exists.
            glsql = " select * ,"
            glsql += "(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice "
            glsql += " from("
            ' The inner query totals MainQty, AltQty and SubQty per refcode and v6, and drops
            ' groups whose main total nets to zero. For example, a reference with rows of 10 and
            ' -4 main units stays with mqty 6, while rows of 10 and -10 give 0 and the reference
            ' is left out entirely.
            glsql += "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            ' Each correlated subquery reads the reference's row with method = 1. Its amount
            ' divided by its MainQty gives tmpPrice, so amount 500 over MainQty 20 gives 25. Its
            ' vchcode, item serial, item code, material centre code and parameter serial travel
            ' alongside the totals. These are scalar subqueries, so each reference is expected to
            ' have one method 1 row.
            glsql += ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
            glsql += ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
            glsql += ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "

            glsql += ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
            glsql += ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
            glsql += ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
            'to fetch vch information of pending stock through multiple selection of pending stock
            glsql += " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and v6 = 1 and  refcode in "
            glsql += " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        Else
            ' In every other case the same query runs without the v6 filter. Groups of any v6
            ' value are returned, so one refcode can produce more than one row, one for each
            ' distinct v6 whose main total is not zero.
            glsql = " select * ,"
            glsql += "(Select v21 from tran2 where    vchcode =m.tmpVchode   and srno = m.tmpItemsrono and trantype = 1  ) as ItemPrice "
            glsql += " from("
            glsql += "  select refcode,v6,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  "
            glsql += ", (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice "
            glsql += ", (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode  "
            glsql += ", (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono   "

            glsql += ", (Select ItemCode from VchItemRef where    refcode =v.refcode and method = 1 ) as ItemCode "
            glsql += ", (Select MCCode from VchItemRef where    refcode =v.refcode and method = 1 ) as MCCode"
            glsql += ", (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno "
            'to fetch vch information of pending stock through multiple selection of pending stock
            glsql += " from VchItemRef as v where  rectype = " & vchData.RectypeAdjustID & "  and   method <> 3 and  refcode in "
            glsql += " (" & PendingRefCode & ") group by refcode,v6 having sum(MainQty) <> 0 ) as m"
        End If
        ' The grouped recordset comes from RunSqlQueryReturn, while the staging writes below go
        ' through the Tmp variants of C_EQ.
        rs_ItemQty = C_EQ.RunSqlQueryReturn(glsql, 1)

        ' The delete has no FormID filter, so RefConsolidate is emptied completely. Each call
        ' starts with only the references selected now, and rows staged by any earlier load are
        ' removed as well.
        Call C_EQ.RunTmpSqlQueryExecute("delete from RefConsolidate", 1)


        ' One RefConsolidate row is written per grouped reference row. When the query returns
        ' nothing, the loop body never runs and the table stays empty for the loader.
        Do While Not rs_ItemQty.EOF
            ' TmpList pairs each target column with its value. The two For loops below walk it in
            ' the same order, so column i and value i always line up in the insert statement. To
            ' stage a new column, add one Galaxy entry here.
            Dim TmpList As New List(Of NewGlobalConstant.Galaxy)
            glsql = ""
            ' FormID is wrapped with KP_StringValue, which ties the staged rows to this form
            ' instance. The recordset fields are handed over as the raw field values from the
            ' query.
            TmpList.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
            TmpList.Add(New NewGlobalConstant.Galaxy("RefCode", rs_ItemQty.Fields("RefCode").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("V6", rs_ItemQty.Fields("V6").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("tmpprice", rs_ItemQty.Fields("tmpprice").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("tmpVchode", rs_ItemQty.Fields("tmpVchode").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("tmpItemsrono", rs_ItemQty.Fields("tmpItemsrono").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("tmpSrno", rs_ItemQty.Fields("tmpSrno").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("mqty", rs_ItemQty.Fields("mqty").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("aqty", rs_ItemQty.Fields("aqty").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("sqty", rs_ItemQty.Fields("sqty").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("itemcode", rs_ItemQty.Fields("itemcode").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("mccode", rs_ItemQty.Fields("mccode").Value))
            TmpList.Add(New NewGlobalConstant.Galaxy("ItemPrice", rs_ItemQty.Fields("ItemPrice").Value))

            glsql = ""
            glsql += "Insert into  RefConsolidate ("
            ' Builds the column list. The If puts a comma before every name except the first,
            ' giving for example FormID,RefCode,V6,...
            For i = 0 To TmpList.Count - 1
                If i > 0 Then
                    glsql += ","
                End If
                glsql += TmpList(i).ColumnName
            Next
            glsql += ") values ("
            i = 0
            ' Builds the value list with the same comma rule and in the same order as the column
            ' list, then closes the parenthesis.
            For i = 0 To TmpList.Count - 1
                If i > 0 Then
                    glsql += ","
                End If
                glsql += TmpList(i).ColumnValue
            Next
            glsql += " )"
            Call C_EQ.RunTmpSqlQueryExecute(glsql, 1)
            ' Advancing after the insert is required. Without MoveNext, the Do While would keep
            ' inserting the same reference.
            rs_ItemQty.MoveNext()
        Loop
        ' Closed once every grouped reference has been staged, before the loader is called.
        rs_ItemQty.Close()

        'Listing Of Pending Vouchers According to Voucher detail, Voucher detail with Particular as Per Pending Stock Will be disped
        udt1 = LoadPendingSaleInvVch_ref_2feb_Consolidate_Workorder_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ' GridInfo and GridBSInfo are taken from udt1 as whole arrays. The grid loops further down
        ' read them until the first entry whose ItemCode or BSCode is 0, so the arrays are
        ' expected to be packed from index 0.
        vchData.GridInfo = udt1.GridInfo


        ' For voucher type 8 the consumed array is not taken from the loader, so
        ' vchData.GridInfoConsumed keeps whatever it held before this call. The consumed grid
        ' section further down is skipped only when that field is not an array.
        If InventryVchtype <> 8 Then
            vchData.GridInfoConsumed = udt1.GridInfoConsumed
        End If
        vchData.GridBSInfo = udt1.GridBSInfo
        ' Salesman details are copied from the form's own udtVchSalemanDetail, not from udt1. The
        ' salesman setup already on the form therefore carries over into vchData unchanged by the
        ' load.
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
        ' The sale or purchase type comes from the loader. Its master name is shown in txtSaleType
        ' and STypes is loaded for it. The same LoadSaleTypeMaster call is repeated near the end,
        ' after both grids are filled.
        vchData.SalePurType = udt1.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' For voucher type 5 the form keeps its current material centre. Every other type takes
        ' the one returned by the loader and shows its master name in txtMatCent.
        If InventryVchtype <> 5 Then
            vchData.MatCent = udt1.MatCent
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(udt1.MatCent)
        End If

        ' Billing details are copied field by field from the loader into vchData. The same values
        ' are then mirrored into udtVchGSTReportDetail, so both structures describe the same party
        ' after the load.
        vchData.udtBillingDetail.AadharNo = udt1.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = udt1.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = udt1.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = udt1.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = udt1.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = udt1.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = udt1.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = udt1.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = udt1.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = udt1.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = udt1.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = udt1.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = udt1.udtBillingDetail.TypeDealer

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

        ' K counts the filled item rows by stopping at the first GridInfo entry with ItemCode 0.
        ' If all 1000 entries are filled, the For completes and K ends at 1000. K is used only as
        ' the divisor of the progress bar below.
        Dim K As Integer = 0
        For K = 0 To 999
            If vchData.GridInfo(K).ItemCode = 0 Then Exit For
        Next
        ' Main item pass. Row i of KpGridW1 mirrors GridInfo(i), and the loop stops at the first
        ' empty entry, so any entry after a gap is never shown.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first row sets the item picture, on whichever of the two picture boxes is
            ' enabled. The path is ImgItmFolder, a backslash, the item name and .jpg.
            If i = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            If i = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is row index over row count, so with K = 4 the bar shows 0, 25, 50 and 75
            ' for rows 0 to 3. A row reaches this line only if its ItemCode is non-zero, so K is
            ' at least i + 1 and the divisor is never zero.
            KpBackScreen1.ProgBar.Value = CInt(((i * 100) / K))
            ' DoEvents lets the bar repaint between rows. It also lets other queued messages run,
            ' and any handler they trigger sees a partly filled grid.
            System.Windows.Forms.Application.DoEvents()
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
            ' Item group is the name of the item's parent group. MasterCode2ParGrpCode finds the
            ' parent code from the item code, and MasterCode2Name turns that code into a name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

            ' Sign rule used throughout. For voucher types 9, 11, 12, 40, 41, 5, 31, 26 and 10,
            ' stored free quantities are shown negated. For types 2, 32, 8, 6, 4, 39, 13, 27 and 3
            ' they are shown as stored. Any other type leaves these cells untouched. A stored
            ' FreeMU of -3 therefore shows as 3 in the first group. These two cells get an
            ' unformatted value here, which is rewritten formatted further down.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = (vchData.GridInfo(i).FreeMU * -1)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = (vchData.GridInfo(i).FreeMU * -1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU

            End If
            ' Conversion factors are formatted with the decimals of the unit they relate to:
            ' AltQtyDecimal for the alt factor and SubUnitDecimal for the sub factor.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            ' RatePerUnit starts as the raw stored value. It is replaced further down only when
            ' the per-unit selection name matches one of the three unit names.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' FreeAU follows the same sign rule and is formatted with QtyDecimal, not
                ' AltQtyDecimal.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' ConFTypeSU first receives the raw code. The label block further down replaces it
            ' with a unit pair for codes 0 to 3, and any other code stays visible as the number.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
            ' Unit is first set from the stored unit name. Four lines later it is overwritten with
            ' the main unit name, so in the main grid the quantity shown follows the main unit.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

            ' Qty copies whichever stored quantity matches the unit in the Unit cell, with that
            ' unit's decimal setting. Because Unit was just set to the main unit, the main branch
            ' is the one taken here, giving MainQty with QtyDecimal. FreeQty and FreeUnit follow
            ' the usual sign rule.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            End If



            ' Conversion labels join unit names as numerator/denominator according to the stored
            ' type code. For ConFTypeAU, 0 gives Alt/Main and 1 gives Main/Alt, so with alt unit
            ' Box and main unit Pcs, code 0 reads Box/Pcs. Other codes leave the cell as it was.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If
            ' For ConFTypeSU the codes map as 0 Sub/Alt, 1 Alt/Sub, 2 Sub/Main and 3 Main/Sub.
            ' These labels overwrite the raw code written earlier in the row.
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

            ' Additional numeric fields are shown only when the row's Info is an array, and only
            ' its first element is read. Rows without one keep whatever the three cells already
            ' held.
            If IsArray(udtAddFieldMultiple_Details(i).Info) = True Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If


            ' Final formatted write of all three free quantities, using the same type groups and
            ' sign rule. It replaces the unformatted values written at the start of the row.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' tmpUdtVchInfo(i) receives the row's additional field data and the twenty description
            ' values Desc1 to Desc20, stored at ItemDesc indexes 0 to 19.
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

            ' Net amount uses the currency decimal setting. Tax percentages and amounts, alt and
            ' sub list prices, discount rates and discount amounts are fixed at two decimals.
            ' Markup rates use ItemDiscountPriceDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Discount5, 2)
            discountDecimalsetting(i)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt5, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName

            ' RatePerUnit is chosen by matching the per-unit selection name against the three unit
            ' names. Main picks ListPriceMU, alt picks ListPriceAU and sub picks ListPriceSU, each
            ' formatted with ItemPriceDecimal. If the selection equals none of them, the raw rate
            ' written earlier stays.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
            ' TotalDis and TotalMrk were formatted to two decimals above and are overwritten here
            ' with the raw stored values. AfterDiscount and TaxAmt are also written raw.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType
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
            ' The tax type label comes from udtInventryGridDetails, not GridInfo: 0 Exempt, 1 Zero
            ' Rated, 2 Nil Rated, 3 Non GST and 4 Taxable. Any other value leaves the raw GridInfo
            ' tax type written a few lines earlier.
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

            ' Multi-currency amounts, the currency code and the rate are read from
            ' udtInventryGridDetails at the same row index as GridInfo, and are copied without
            ' formatting.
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
            ' Discount and markup account names and amounts for slots 1 to 5 are copied straight
            ' from GridInfo without formatting.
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

            ' The row keeps the original tax categories and the per-tax account posts for IGST,
            ' CGST and SGST, plus the cess and additional cess posts. The two cess post cells are
            ' also written to tran2 below.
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
            ' Price list selection applies only when the second type box is none of Against Work
            ' Order, Against Requisition, Against Indent, Against Production Order or Job Order. A
            ' stored index of -10, or a list with exactly one entry, is reset to 0 in GridInfo.
            ' The index is then applied only if it is below the item count. With 3 entries, index
            ' 2 selects the third entry, and the list text becomes the price list name. Index 3 is
            ' skipped.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then vchData.GridInfo(i).ItemMultiPriceLst = 0
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            'Add For Indent
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                ' For type 5 against an indent, the main list price is recomputed by
                ' C_MS.ItemCosting from the item, its material centre, the voucher date and the
                ' quantity already in the Qty cell, so Qty must be filled before this point. The
                ' net price is set to the same figure at two decimals, then GridCellEditCalculate
                ' runs for this row's ListPriceMU cell.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value), 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value), 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            ' Credit days go through Val, so an empty or non-numeric value becomes 0. Notional
            ' amount and percent go through CDbl.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i).NotionalAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i).NotionalPer)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo
            ' Each item row has a temporary tran2 row keyed by FormID and SrNo, where SrNo is the
            ' zero-based grid index. The row is inserted only when none exists, so a reload into
            ' the same form updates the existing rows instead of adding a second one.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & i & " and  FormID = '" & FormID & "' ", 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' This update has no SrNo filter. On every iteration it clears BSunOtherNature on
            ' every tran2 row of this FormID, including rows written for earlier items.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' Account post names are turned back into codes with MasterName2Code. The per-unit,
            ' unit and free unit selections are all set to the main unit code, matching the grid,
            ' where Unit was forced to the main unit. MatCentCode comes from the row's GridInfo.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfo(i).SubUnit & ", AltUnit = " & vchData.GridInfo(i).AltUnit & ", MainUnit = " & vchData.GridInfo(i).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(i).MainUnit & ", UnitSelection = " & vchData.GridInfo(i).MainUnit & ", FreeUnit = " & vchData.GridInfo(i).MainUnit & ", MatCentCode = " & vchData.GridInfo(i).MatCentCode & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' Cess and additional cess account post values are taken from the grid cells and
            ' concatenated into the SQL unquoted, as numbers.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' Every row gets the same NotionalCalculateOn value from the shared
            ' GlobalTmpNotionalCalOn.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            'To Set Focus On Item Column In Case Of No Tax Voucher By Pending Stock
            Call Update_GridValues(i, GrdTag_Qty, False, True, True, False)
            ' Update_GridValues runs first, for this row's Qty column, and
            ' InsertModifyGridAddFeildChanges second. Both take the zero-based row index.
            Call InsertModifyGridAddFeildChanges(i)
            ' Moving the current cell to column 0 of row i makes CurrentRow.Index equal i. The bin
            ' statements below use that index for both the GridSrNo and the GridInfo lookup.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)

            ' Bin rows use a one-based GridSrNo, so grid row 0 maps to GridSrNo 1. The old row for
            ' that serial and FormID is deleted before the new one is inserted, leaving one bin
            ' entry per grid row.
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            If txtMatCent2.Visible = False Then
                ' When txtMatCent2 is hidden, both bin codes are the default bin of the row's
                ' material centre. Quantities are the grid cell values with free added, so MainQty
                ' 10 and FreeMU 2 give 12. For the negating voucher types the free cell already
                ' carries the flipped sign. NetAmt fills three value columns and the last two are
                ' 0. The VALUES list names no columns, so its order must match the VchBinItem
                ' table layout.
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' Same layout as above, except that the second bin code is the default bin looked
                ' up for vchData.Party.
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

        Next

        Dim tmp As Integer
        Dim tmp1 As Integer = 0
        ' Second pass over the filled item rows, run only after every row is in the grid. It calls
        ' GridEditCalculate for the MainQty column, UpdateRowSetting for the item name column, and
        ' the additional field refresh again. tmp mirrors tmp1 for these calls.
        For tmp1 = 0 To 999
            tmp = tmp1
            If vchData.GridInfo(tmp1).ItemCode = 0 Then Exit For
            Call GridEditCalculate(GrdTag_MainQty, tmp, True)
            Call UpdateRowSetting(tmp, GrdTag_ItmName, 0)
            Call InsertModifyGridAddFeildChanges(tmp)
        Next

        Dim r As Integer = 0
        ' Bill sundry pass covering at most 100 rows. It stops at once if GridBSInfo is Nothing,
        ' or at the first entry with BSCode 0.
        For r = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(r).BSCode = 0 Then Exit For

            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(r).BSundryName
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(r).Calculate
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAtRate).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(r).Percentage, 2)
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(r).Calculate
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(r).BSType
            ' The bill sundry amount uses the currency decimal setting and the rate uses two
            ' decimals. The account post codes are also passed through the currency formatter at
            ' two decimals.
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(r).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAccountPost).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(r).AccountPost, 2)
            KpGridW2.Grid.Rows(r).Cells(GrdTag_AccountPartyPost).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(r).AccountPartyPost, 2)
            ' The fed-as code becomes a suffix: percentage gives %, per main quantity /MU, per alt
            ' quantity /AU and per sub quantity /SU. Any other code blanks both the suffix and the
            ' rate cell, so a rate shows only for these four kinds.
            If vchData.GridBSInfo(r).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(r).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(r).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(r).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(r).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(r).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(r).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(r).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(r).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAtRate).Value = ""
            End If

            ' Multi-currency amount, currency code, rate and adjustment are copied raw from
            ' GridBSInfo.
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(r).BS_MultiCurrency
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(r).BS_CurrCode
            KpGridW2.Grid.Rows(r).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(r).BS_CurrRate

            KpGridW2.Grid.Rows(r).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(r).BS_Adjustment
            ' Non-affective bill sundries are marked in the row header with the one-based row
            ' number and an asterisk, so row index 2 shows 3 *. Headers of other rows are not
            ' touched here.
            If vchData.GridBSInfo(r).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(r).HeaderCell.Value = ((r + 1) & " *").ToString()
            End If

        Next
        ' CallCmdTaxF4click runs after both the item grid and the bill sundry grid are filled, and
        ' before the consumed grid is loaded.
        Call CallCmdTaxF4click()

        ' If GridInfoConsumed is not an array, the whole consumed section jumps to TransferData1.
        ' The footer labels and the tax and total refresh still run.
        If Not IsArray(vchData.GridInfoConsumed) Then
            GoTo TransferData1
        End If
        ' tmp2 counts consumed rows the same way K counts item rows. It is the progress divisor
        ' below.
        Dim tmp2 As Integer = 0
        For tmp2 = 0 To 999
            If vchData.GridInfoConsumed(tmp2).ItemCode = 0 Then Exit For
        Next

        Dim tmp3 As Integer = 0
        ' The consumed pass mirrors the main pass into KpGridConsumed with the same sign rule and
        ' formatting. The differences are: the unit is forced to main only against a work order,
        ' rate per unit uses two decimals, the price list index is reset only on -10, tran2
        ' serials are offset by 1000, bin serials by 1001, and there is no cess update.
        For tmp3 = 0 To 999
            If vchData.GridInfoConsumed(tmp3).ItemCode = 0 Then Exit For

            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(tmp3).ItemName
            ' The picture boxes are set again from the first consumed row, replacing the picture
            ' chosen from the first item row.
            If tmp3 = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItmName).Value & ".jpg"
            If tmp3 = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItmName).Value & ".jpg"
            KpBackScreen1.ProgBar.Visible = True
            ' Progress restarts for the consumed rows as tmp3 over tmp2. As with K, tmp2 is at
            ' least tmp3 + 1 here, so the divisor is never zero.
            KpBackScreen1.ProgBar.Value = CInt(((tmp3 * 100) / tmp2))
            System.Windows.Forms.Application.DoEvents()

            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(tmp3).ItemAliasName
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(tmp3).ItemAlias
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(tmp3).AccPostName_name
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(tmp3).ItemPriceCategory
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemGRP).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(tmp3).ItemCode))

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeQty).Value = (vchData.GridInfoConsumed(tmp3).FreeMU * -1)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeMU).Value = (vchData.GridInfoConsumed(tmp3).FreeMU * -1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(tmp3).FreeMU
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(tmp3).FreeMU

            End If

            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmp3).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmp3).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(tmp3).ListPriceAllUnit
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(tmp3).RatePerUnit
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(tmp3).BCN
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(tmp3).Para1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(tmp3).Para2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(tmp3).Para3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(tmp3).Para4
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(tmp3).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeAU, ConfInventoryVij.QtyDecimal)

            End If
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(tmp3).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeSU, ConfInventoryVij.QtyDecimal)
            End If
            ' Prices and quantities use the same decimal settings as the main grid:
            ' ItemPriceDecimal for prices, and QtyDecimal, AltQtyDecimal and SubUnitDecimal for
            ' the three quantities.
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmp3).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmp3).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(tmp3).SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(tmp3).GrdTag_UnitName
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(tmp3).MainUnitName
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(tmp3).AltUnitName
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(tmp3).SubUnitName
            ' Unlike the main grid, the Unit cell is forced to the main unit only when the second
            ' type box reads Against Work Order. Otherwise the stored unit name decides which
            ' quantity Qty shows. A stored unit equal to the alt unit name shows AltQty with
            ' AltQtyDecimal.
            If txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(tmp3).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(tmp3).FreeUnitName
            End If

            ' The unit-pair labels use the same code mapping as the main grid. Codes outside 0 to
            ' 1 for AU and 0 to 3 for SU leave the earlier value.
            If vchData.GridInfoConsumed(tmp3).ConFTypeAU = 0 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(tmp3).ConFTypeAU = 1 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfoConsumed(tmp3).ConFTypeSU = 0 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfoConsumed(tmp3).ConFTypeSU = 1 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfoConsumed(tmp3).ConFTypeSU = 2 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(tmp3).ConFTypeSU = 3 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value
            End If
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(tmp3).ItemDisStrature
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(tmp3).ItemMarkStrature
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(tmp3).MatCentName

            ' Additional fields are read from udtAddFieldMultiple_Details at the consumed row
            ' number, the same index the main pass used for its rows.
            If IsArray(udtAddFieldMultiple_Details(tmp3).Info) = True Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmp3).Info(0).AddfldNumber1
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmp3).Info(0).AddfldNumber2
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmp3).Info(0).AddfldNumber3
            End If

            ' Final formatted write of the consumed free quantities, using the same type groups
            ' and sign rule as the main grid.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(tmp3).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' tmpUdtVchInfo is indexed by the consumed row number, the same index the main pass
            ' used. For row n, the consumed values replace those stored by main row n.
            tmpUdtVchInfo(tmp3).AddFld = vchData.GridInfoConsumed(tmp3).AddFld
            tmpUdtVchInfo(tmp3).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc1
            tmpUdtVchInfo(tmp3).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc2
            tmpUdtVchInfo(tmp3).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc3
            tmpUdtVchInfo(tmp3).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc4
            tmpUdtVchInfo(tmp3).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc5
            tmpUdtVchInfo(tmp3).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc6
            tmpUdtVchInfo(tmp3).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc7
            tmpUdtVchInfo(tmp3).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc8
            tmpUdtVchInfo(tmp3).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc9
            tmpUdtVchInfo(tmp3).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc10
            tmpUdtVchInfo(tmp3).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc11
            tmpUdtVchInfo(tmp3).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc12
            tmpUdtVchInfo(tmp3).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc13
            tmpUdtVchInfo(tmp3).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc14
            tmpUdtVchInfo(tmp3).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc15
            tmpUdtVchInfo(tmp3).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc16
            tmpUdtVchInfo(tmp3).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc17
            tmpUdtVchInfo(tmp3).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc18
            tmpUdtVchInfo(tmp3).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc19
            tmpUdtVchInfo(tmp3).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(tmp3).Desc20
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(tmp3).Para1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(tmp3).Para2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(tmp3).Para3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(tmp3).Para4
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(tmp3).Para5

            ' Formatting of amounts, tax percentages, discounts and markups matches the main
            ' grid's rules for each column.
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).IGSTPer, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).CGSTPer, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).SGSTPer, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).SGSTAmt, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).ListPriceAU, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).ListPriceSU, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Discount1, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Discount2, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Discount3, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Discount4, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Discount5, 2)
            discountDecimalsetting(tmp3)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).DisAmt1, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).DisAmt2, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).DisAmt3, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).DisAmt4, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).DisAmt5, 2)

            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markamt1, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markamt2, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markamt3, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markamt4, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).Markamt5, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).TotalDiscount, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).TotalMarkup, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).SGSTAmt, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).ItemMRP, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(tmp3).PerUnitSelectionName

            ' Rate per unit uses three separate Ifs and a fixed two decimals instead of
            ' ItemPriceDecimal. If the selection matches none of the unit names, the raw rate
            ' written earlier stays.
            If KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceMU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceAU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(tmp3).TotalDiscount
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(tmp3).AfterDiscount
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(tmp3).TotalMarkup
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(tmp3).AmtBeforeTax, 2)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(tmp3).TaxAmt
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(tmp3).HSNCode
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(tmp3).TaxType
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(tmp3).Saleman1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(tmp3).Saleman2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(tmp3).Saleman3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(tmp3).SalemanMode1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(tmp3).SalemanMode2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(tmp3).SalemanMode3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(tmp3).SalemanPer1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(tmp3).SalemanPer2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(tmp3).SalemanPer3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(tmp3).SalemanAmt1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(tmp3).SalemanAmt2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(tmp3).SalemanAmt3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(tmp3).SpcSalemanApplied1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(tmp3).SpcSalemanApplied2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(tmp3).SpcSalemanApplied3
            ' The tax type label mapping is the same as in the main grid and also reads
            ' udtInventryGridDetails at this row number.
            If udtInventryGridDetails(tmp3).TaxType = 0 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(tmp3).TaxType = 1 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(tmp3).TaxType = 2 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(tmp3).TaxType = 3 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(tmp3).TaxType = 4 Then
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmp3).AmtBeforTax_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).IGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).CessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).ACessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).CGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).SGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).TaxAmt_MultiCurr
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmp3).NetAmt_MultiCurr


            ' Currency code and rate come from udtInventryGridDetails at the consumed row number,
            ' without formatting.
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmp3).CurrencyCode
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmp3).CurrencyRate

            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(tmp3).DiscountAccount1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(tmp3).DiscountAccount2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(tmp3).DiscountAccount3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(tmp3).DiscountAccount4
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(tmp3).DiscountAccount5
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(tmp3).MarkupAccount1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(tmp3).MarkupAccount2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(tmp3).MarkupAccount3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(tmp3).MarkupAccount4
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(tmp3).MarkupAccount5
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(tmp3).DiscountAmount1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(tmp3).DiscountAmount2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(tmp3).DiscountAmount3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(tmp3).DiscountAmount4
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(tmp3).DiscountAmount5
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(tmp3).MarkupAmount1
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(tmp3).MarkupAmount2
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(tmp3).MarkupAmount3
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(tmp3).MarkupAmount4
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(tmp3).MarkupAmount5
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(tmp3).ItemOrginalTaxCategory_IGST
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(tmp3).ItemOrginalTaxCategory_CGST
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(tmp3).ItemOrginalTaxCategory_SGST
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(tmp3).AccPostTax_IGST
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(tmp3).AccPostTax_CGST
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(tmp3).AccPostTax_SGST
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(tmp3).ItemAfterBSundryAdjustment
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(tmp3).ItemMultiPriceLst

            ' Same price list rule as the main grid, except that a list with a single entry does
            ' not force the index to 0. Only -10 is reset.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                If vchData.GridInfoConsumed(tmp3).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(tmp3).ItemMultiPriceLst = 0
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(tmp3).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(tmp3).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(tmp3).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            'Add For Indent
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                ' Indent costing works as in the main grid. Here, though, GridCellEditCalculate is
                ' called with row 0 and False rather than with this row and True.
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.C_MS.ItemCosting(vchData.GridInfoConsumed(tmp3).ItemCode, vchData.GridInfoConsumed(tmp3).MatCentCode, vchData.VchDate, CDbl(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_Qty).Value), 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ListPriceMU).Value), 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            End If
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(tmp3).GrdTag_RefGrpName
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(tmp3).GrdTag_RefGrpCreditDays)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(tmp3).NotionalAmt)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(tmp3).NotionalPer)
            KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(tmp3).ItemSerialNo
            ' Consumed rows use tran2 SrNo = row + 1000, which keeps them apart from the item rows
            ' 0 to 999 of the same FormID. Consumed row 0 is SrNo 1000.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & tmp3 + 1000, 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & tmp3 + 1000 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' As in the main pass, BSunOtherNature is cleared on all tran2 rows of this FormID on
            ' every iteration.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Same account and unit update as for item rows, addressed by the offset serial. Every
            ' unit-selection column again gets the main unit code.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmp3).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(tmp3).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(tmp3).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(tmp3).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(tmp3).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(tmp3).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(tmp3).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(tmp3).MatCentCode & " where SrNo = " & tmp3 + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' NotionalCalculateOn is set from the shared global, exactly as for item rows. No cess
            ' account post update follows for consumed rows.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & tmp3 + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            'To Set Focus On Item Column In Case Of No Tax Voucher By Pending Stock
            Call UpdateRowSetting_Consumed(tmp3, GrdTag_ItmName, 0)
            ' UpdateRowSetting_Consumed already ran just above, inside the fill loop and ahead of
            ' the additional field refresh. It runs again in the recalculation pass below.
            Call InsertModifyGridAddFeildChanges(tmp3)

            ' Setting the current cell makes CurrentRow.Index equal tmp3 for the bin statements.
            ' Those use GridSrNo = index + 1001, so consumed row 0 becomes 1001, above the item
            ' rows' 1 to 1000.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(tmp3).Cells(0)
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
            If txtMatCent2.Visible = False Then
                ' The bin row layout matches the item grid's, with quantities and amounts taken
                ' from the consumed grid cells. The second bin code again depends on whether
                ' txtMatCent2 is visible.
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If
        Next

        Dim tmp4 As Integer
        Dim tmp11 As Integer = 0
        ' Consumed recalculation pass, run after all consumed rows are in place. It stops at the
        ' first row whose item name cell is empty or whose ItemCode is 0, whichever comes first.
        For tmp11 = 0 To 999
            tmp4 = tmp11
            If KpGridConsumed.Grid.Rows(tmp11).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            If vchData.GridInfoConsumed(tmp11).ItemCode = 0 Then Exit For
            GridEditCalculate_Consumed(GrdTag_MainQty, tmp4, True)
            UpdateRowSetting_Consumed(tmp4, GrdTag_ItmName, 0)
        Next
' Reached either after the consumed grid is filled or directly when no consumed array exists.
TransferData1:
        ' Footer totals follow the same type groups as the grid. For types 9, 11, 12, 40, 41, 5,
        ' 31, 26 and 10, the quantity totals are negated, so a stored lblQty of -12 shows as 12.
        ' The amount total is never negated. Any other voucher type leaves lblQty, lblAllQty and
        ' lblAmt unchanged.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)
            ' With free quantities enabled, the label shows both totals joined by a plus sign. In
            ' this group, stored -12 and -2 give 12+2.
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) & "+" & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            End If
            ' lblAllQty is hidden first and shown only when alt units are enabled. It reads (AU:
            ' x) alone, or (AU: x SU: y) when sub units are also on. With alt units off it stays
            ' hidden even if sub units are on.
            lblAllQty.Visible = False
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(" & "AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(" & "AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & " SU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            lblAmt.Text = GlobalConstant.KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' Here the totals are shown with their stored signs. The label rules are otherwise the
            ' same as above.
            lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) & "+" & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(" & "AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(" & "AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & " SU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            lblAmt.Text = GlobalConstant.KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        ' The net total label is set for every voucher type, with no sign change.
        lblNetTotal.Text = GlobalConstant.KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)


        ' The sale type master is loaded again after the grids, and then OnEnterSTPT_Type runs, so
        ' that step sees both grids filled.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        OnEnterSTPT_Type()

        ' Refresh order: GST info is inserted, totals and GST alternate, recbillsun(0, 0) runs,
        ' and GST and totals are refreshed again. The last label update therefore comes after
        ' every tax and bill sundry step.
        InsertModifyGST_Info()
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        recbillsun(0, 0)

        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ' Both grids end with the current cell at row 0, column 0. The item grid is set last.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)


    End Sub

End Class
