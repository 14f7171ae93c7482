' Fills an inventory voucher form from a pending reference voucher, one item at a time. A loader
' is chosen by adjustment type or reference mode. The loaded header, salesman and billing data are
' copied into the form's vchData and the shared MasterStuctures records. Each item then goes into
' the main grid KpGridW1, a tran2 work row and a VchBinItem bin row, while bill sundries go into
' KpGridW2. Consumed items, when present, go into KpGridConsumed with tran2 and bin serial numbers
' placed after the main grid's, and totals, GST and bill sundries are recalculated last.
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.NewMasterService
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the pending voucher named by PendingRefCode into this form, in a fixed order: header
    ''' and party data, then main item rows (each followed by its tran2 and bin writes and per-row
    ''' recalculation), then bill sundries, then consumed rows, then total labels and the final GST
    ''' and sundry passes. PendingRefCode is passed ByRef with an empty default and reaches the
    ''' loader unchanged. Grids are filled by index through Rows(n), so each grid must already hold
    ''' a row for every loaded entry; otherwise the load stops in the error handler.
    ''' </summary>
    Private Sub LoadPendingVchData_2febItemwise(Optional ByRef PendingRefCode As String = "")
        ' Any runtime error from here on jumps to ErrHand, which reports it and leaves the sub.
        ' Grid cells, tran2 rows and bin rows written before the error are left as they are, with
        ' no rollback.
        On Error GoTo ErrHand
        Dim Pending_VchData_Modify As Recordset
        Pending_VchData_Modify = New Recordset
        Pending_VchData_Modify.CursorLocation = CursorLocationEnum.adUseClient

        ' i is first the count of main item lines and is later recounted for consumed lines; in
        ' both cases it only scales the progress bar. j1 indexes rows in both item loops.
        Dim i As Integer
        Dim j1 As Integer
        Dim tmpBS As Integer
        Dim tmpBS_Consumed As Integer
        ' Receives the loaded reference voucher; only its grid arrays, sale type, material centre
        ' and billing details are read from it below.
        Dim MainVchData As TranSaleVchHeaderDetails
        ' Filled only for Against Packing rows, where the reloaded item supplies the tax category
        ' that decides that row's GST rates.
        Dim JobWorkItemGrp As udtMasterItem

        ' Picks the loader. RectypeAdjustID 55 is the only case read through the packing loader;
        ' every other matching case calls the sale-invoice loader with identical arguments.
        ' Adjustment IDs 3 and 16 are tested before the reference-mode text, so they win whatever
        ' txtType2 shows. If no branch matches, MainVchData keeps its default value and nothing is
        ' taken from a reference.
        If vchData.RectypeAdjustID = 3 Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 55 Then
            MainVchData = LoadPendingPackingVch_ref_Itemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 16 Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 4) Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10 Or InventryVchtype = 11) Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 1 Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 18 Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 38 Or vchData.RectypeAdjustID = 37 Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 44 Then
            MainVchData = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        End If
        ' The item, consumed-item and bill-sundry arrays are taken whole from the loaded voucher,
        ' and every grid fill below reads them through vchData.
        vchData.GridInfo = MainVchData.GridInfo
        vchData.GridInfoConsumed = MainVchData.GridInfoConsumed
        vchData.GridBSInfo = MainVchData.GridBSInfo
        ' Salesman fields come from the shared MasterStuctures.udtVchSalemanDetail record, not
        ' from the loaded voucher, so the voucher gets whatever that record holds when this runs.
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
        ' The sale type is first taken from the loaded voucher; the POS and adjustment-type checks
        ' that follow then set it in their own cases.
        vchData.SalePurType = MainVchData.SalePurType
        ' With POS enabled, the POS default sale type is shown and stored; otherwise adjustment
        ' type 55 gets a fixed sale-type code.
        If VchSer.EnablePOS = True Then
            txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(VchSer.udtPOSSetting.SaleDefType)
            vchData.SalePurType = VchSer.udtPOSSetting.SaleDefType
        ElseIf vchData.RectypeAdjustID = 55 Then
            vchData.SalePurType = 1198
        End If
        vchData.SalePurType = MainVchData.SalePurType
        ' The displayed sale type name and STypes are both derived from vchData.SalePurType as it
        ' stands after the previous line. STypes.TaxType later gates the tax-category choice for
        ' packing rows.
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        ' The material centre code and the name shown for it both come from the loaded voucher.
        vchData.MatCent = MainVchData.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(MainVchData.MatCent)
        ' Billing details are copied field by field from the loaded voucher into vchData.
        vchData.udtBillingDetail.AadharNo = MainVchData.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = MainVchData.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = MainVchData.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = MainVchData.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = MainVchData.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = MainVchData.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = MainVchData.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = MainVchData.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = MainVchData.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = MainVchData.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = MainVchData.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = MainVchData.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = MainVchData.udtBillingDetail.TypeDealer

        ' The same billing details are mirrored into the shared MasterStuctures GST report record.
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


        ' An empty party name in the loaded billing details makes the GST report record fall back
        ' to the party text box and to the Acc record's alternate address, mobile and email
        ' fields, state, PAN, GSTIN, Aadhaar and dealer type. GSTReportBasis is not in the
        ' fallback, so it keeps the value copied above.
        If MasterStuctures.udtVchGSTReportDetail.PartyName = "" Then
            MasterStuctures.udtVchGSTReportDetail.PartyName = txtParty.TextBox1.Text
            MasterStuctures.udtVchGSTReportDetail.StateName = Acc.StateName
            MasterStuctures.udtVchGSTReportDetail.ITPan = Acc.ITPan
            MasterStuctures.udtVchGSTReportDetail.MobileNo = Acc.MobileNoAlt
            MasterStuctures.udtVchGSTReportDetail.Add1 = Acc.AddAlt1
            MasterStuctures.udtVchGSTReportDetail.Add2 = Acc.AddAlt2
            MasterStuctures.udtVchGSTReportDetail.Add3 = Acc.AddAlt3
            MasterStuctures.udtVchGSTReportDetail.Add4 = Acc.AddAlt4
            MasterStuctures.udtVchGSTReportDetail.EmailName = Acc.EMAilAlt
            MasterStuctures.udtVchGSTReportDetail.GSTTin = Acc.GSTIN
            MasterStuctures.udtVchGSTReportDetail.AadharNo = Acc.AadhaarNo
            MasterStuctures.udtVchGSTReportDetail.TypeDealer = Acc.TypeDealer
        End If

        ' Counts the loaded item lines: i stops at the first slot whose ItemCode is 0, so three
        ' lines give i = 3. If all 1000 slots are filled, the loop ends with i = 1000.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If
        Next
        ' Main item loop. The list ends at the first ItemCode of 0, with at most 1000 rows. Grid
        ' row j1, the tran2 work row with SrNo j1 and the bin row with GridSrNo j1 + 1 all
        ' describe the same item line.
        For j1 = 0 To 999
            If vchData.RectypeAdjustID = 55 Then '------Job Packing challan data will be inserted in vch only against challan
                ' For adjustment type 55, every line gets fixed sales and GST posting account
                ' codes and a fixed posting name, replacing what the loader returned. These writes
                ' come before the end-of-list check, so the first empty slot receives them too.
                vchData.GridInfo(j1).AccPostName = 1306
                vchData.GridInfo(j1).AccPostName_name = "Sales 12% (Inter-State)"
                vchData.GridInfo(j1).AccPostTax_CGST = 1118
                vchData.GridInfo(j1).AccPostTax_IGST = 1119
                vchData.GridInfo(j1).AccPostTax_SGST = 1117
            End If
            If vchData.GridInfo(j1).ItemCode = 0 Then Exit For

            ' The item name goes in first because the preview image path just below is built from
            ' this cell.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItmName).Value = vchData.GridInfo(j1).ItemName
            ' Only the first row sets the preview images, each only while its picture box is
            ' enabled. The path is ImgItmFolder & "\" & item name & ".jpg", so an item named Bolt
            ' M8 gives ImgItmFolder\Bolt M8.jpg.
            If j1 = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItmName).Value & ".jpg"
            If j1 = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItmName).Value & ".jpg"

            KpBackScreen1.ProgBar.Visible = True
            ' Progress is j1 * 100 / i, stored in the bar's integer Value. With i = 4, the bar
            ' shows 0, 25, 50 and 75 for the four rows.
            KpBackScreen1.ProgBar.Value = j1 * 100 / i
            ' DoEvents lets the progress bar repaint during this long loop; it also lets other
            ' queued UI events run before the next row is filled.
            Application.DoEvents()
            ' Alias, posting name and price category are copied as stored on the line, with no
            ' lookup.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(j1).ItemAliasName
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Alias).Value = vchData.GridInfo(j1).ItemAlias
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AccountPost).Value = vchData.GridInfo(j1).AccPostName_name
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_PriceCategory).Value = vchData.GridInfo(j1).ItemPriceCategory
            ' The group column shows the name of the item's parent group, looked up from the item
            ' code rather than stored on the line.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(j1).ItemCode))
            ' Free quantities are shown with their sign flipped for voucher types 9, 11, 12, 40,
            ' 41, 5, 31, 26 and 10, and as stored for types 2, 32, 8, 6, 4, 39, 13, 27 and 3. A
            ' stored FreeMU of -2 therefore shows as 2 in the first group. Any other
            ' InventryVchtype leaves these cells untouched. The same split recurs below for free
            ' AU, free SU, quantities and the total labels.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = vchData.GridInfo(j1).FreeMU * -1
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeMU).Value = vchData.GridInfo(j1).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = vchData.GridInfo(j1).FreeMU
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeMU).Value = vchData.GridInfo(j1).FreeMU
            End If
            ' Conversion factors are formatted to the alternate-unit and sub-unit decimal settings
            ' respectively.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(j1).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(j1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' List price for all units, rate per unit, barcode and the five parameter values go in
            ' unformatted; rate per unit is replaced further down once the per-unit selection is
            ' known.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(j1).ListPriceAllUnit
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = vchData.GridInfo(j1).RatePerUnit
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_BCN).Value = vchData.GridInfo(j1).BCN
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para1).Value = vchData.GridInfo(j1).Para1
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para2).Value = vchData.GridInfo(j1).Para2
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para3).Value = vchData.GridInfo(j1).Para3
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para4).Value = vchData.GridInfo(j1).Para4
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para5).Value = vchData.GridInfo(j1).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(j1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' ConFTypeSU is written here as its raw number and is replaced by a unit-pair label
            ' further down when it is 0 to 3.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = vchData.GridInfo(j1).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' List price, net price and the three unit quantities are formatted to the configured
            ' price and quantity decimals.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(j1).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(j1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(j1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(j1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(j1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The unit, main, alternate and sub-unit names come from the loaded line; the unit
            ' column is overwritten just after.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Unit).Value = vchData.GridInfo(j1).GrdTag_UnitName
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value = vchData.GridInfo(j1).MainUnitName
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value = vchData.GridInfo(j1).AltUnitName
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value = vchData.GridInfo(j1).SubUnitName
            ' The unit column is set to the main unit name, so the first test below always matches
            ' and Qty shows MainQty for both voucher-type groups. The consumed grid differs: there
            ' the main unit is forced only for Against Work Order.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value
            ' Qty shows the quantity of whichever unit the unit column names (main, alternate or
            ' sub), each with its own decimals. The free quantity and free unit follow the sign
            ' rule used above.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(j1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(j1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(j1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeUnit).Value = vchData.GridInfo(j1).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(j1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(j1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(j1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_FreeUnit).Value = vchData.GridInfo(j1).FreeUnitName
            End If
            ' Conversion-type labels pair unit names with a slash. With alternate unit Box and
            ' main unit Pcs, ConFTypeAU 0 gives Box/Pcs and 1 gives Pcs/Box. ConFTypeSU 0 to 3
            ' give sub/alt, alt/sub, sub/main and main/sub; any other value keeps the raw number
            ' written earlier.
            If vchData.GridInfo(j1).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value
            If vchData.GridInfo(j1).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value
            If vchData.GridInfo(j1).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value
            If vchData.GridInfo(j1).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value
            If vchData.GridInfo(j1).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value
            If vchData.GridInfo(j1).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value
            ' Discount and markup structure names and the material centre name are copied as
            ' stored.
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_DisStructure).Value = vchData.GridInfo(j1).ItemDisStrature
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MarkStructure).Value = vchData.GridInfo(j1).ItemMarkStrature
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_MC).Value = vchData.GridInfo(j1).MatCentName
            ' Only the first entry of the row's additional-field info is shown, and only when that
            ' array exists; otherwise these three cells keep whatever they held.
            If IsArray(udtAddFieldMultiple_Details(j1).Info) Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(j1).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(j1).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(j1).Info(0).AddfldNumber3
            End If

            ' The three free-quantity cells are rewritten with quantity formatting, using the same
            ' sign rule by voucher type.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(j1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Additional fields and the twenty description values go to tmpUdtVchInfo at the row's
            ' index, with Desc1 to Desc20 mapped to ItemDesc(0) to ItemDesc(19).
            tmpUdtVchInfo(j1).AddFld = vchData.GridInfo(j1).AddFld

            tmpUdtVchInfo(j1).ItemDesc(0).DesciptionValue = vchData.GridInfo(j1).Desc1
            tmpUdtVchInfo(j1).ItemDesc(1).DesciptionValue = vchData.GridInfo(j1).Desc2
            tmpUdtVchInfo(j1).ItemDesc(2).DesciptionValue = vchData.GridInfo(j1).Desc3
            tmpUdtVchInfo(j1).ItemDesc(3).DesciptionValue = vchData.GridInfo(j1).Desc4
            tmpUdtVchInfo(j1).ItemDesc(4).DesciptionValue = vchData.GridInfo(j1).Desc5
            tmpUdtVchInfo(j1).ItemDesc(5).DesciptionValue = vchData.GridInfo(j1).Desc6
            tmpUdtVchInfo(j1).ItemDesc(6).DesciptionValue = vchData.GridInfo(j1).Desc7
            tmpUdtVchInfo(j1).ItemDesc(7).DesciptionValue = vchData.GridInfo(j1).Desc8
            tmpUdtVchInfo(j1).ItemDesc(8).DesciptionValue = vchData.GridInfo(j1).Desc9
            tmpUdtVchInfo(j1).ItemDesc(9).DesciptionValue = vchData.GridInfo(j1).Desc10
            tmpUdtVchInfo(j1).ItemDesc(10).DesciptionValue = vchData.GridInfo(j1).Desc11
            tmpUdtVchInfo(j1).ItemDesc(11).DesciptionValue = vchData.GridInfo(j1).Desc12
            tmpUdtVchInfo(j1).ItemDesc(12).DesciptionValue = vchData.GridInfo(j1).Desc13
            tmpUdtVchInfo(j1).ItemDesc(13).DesciptionValue = vchData.GridInfo(j1).Desc14
            tmpUdtVchInfo(j1).ItemDesc(14).DesciptionValue = vchData.GridInfo(j1).Desc15
            tmpUdtVchInfo(j1).ItemDesc(15).DesciptionValue = vchData.GridInfo(j1).Desc16
            tmpUdtVchInfo(j1).ItemDesc(16).DesciptionValue = vchData.GridInfo(j1).Desc17
            tmpUdtVchInfo(j1).ItemDesc(17).DesciptionValue = vchData.GridInfo(j1).Desc18
            tmpUdtVchInfo(j1).ItemDesc(18).DesciptionValue = vchData.GridInfo(j1).Desc19
            tmpUdtVchInfo(j1).ItemDesc(19).DesciptionValue = vchData.GridInfo(j1).Desc20

            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para1).Value = vchData.GridInfo(j1).Para1
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para2).Value = vchData.GridInfo(j1).Para2
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para3).Value = vchData.GridInfo(j1).Para3
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para4).Value = vchData.GridInfo(j1).Para4
            KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_Para5).Value = vchData.GridInfo(j1).Para5
            ' Net amount uses the currency decimal setting; GST percentages and amounts always use
            ' two decimals.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(j1).IGSTPer, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(j1).CGSTPer, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(j1).SGSTPer, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).IGSTAmt, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).CGSTAmt, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).SGSTAmt, 2)

            ' For Against Packing, read from the list box of txtType2, each row's GST rates come
            ' from the item's tax category instead of the loaded line. The item is reloaded
            ' through LoadItemInfo_Vch for the party and voucher date, and its tax category is
            ' loaded for that same date.
            If txtType2.ListBox1.Text = "Against Packing" Then
                Dim tmpItemCD As Long
                tmpItemCD = vchData.GridInfo(j1).ItemCode
                JobWorkItemGrp = LoadItemInfo_Vch(tmpItemCD, "", True, vchData.Party, InventryVchtype, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)

                TaxCat = C_MConfig.LoadTaxCategory(JobWorkItemGrp.TaxCategory, vchData.VchDate)
                ' Tests run in order and apply only when STypes.TaxType is nonzero and TaxChange
                ' is set. Condition 20 with BasisAmt at or below the net price, or 19 at or above
                ' it, gives the Basis rates. Condition 19 at or below, or 20 at or above, gives
                ' the Tax rates. At equality the earlier test wins, so 20 gives Basis and 19 gives
                ' Tax. Example: BasisAmt 1000 with net price 1200 and condition 20 gives Basis;
                ' net price 800 gives Tax.
                If STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt <= KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_NetPriceAllUnit).Value And TaxCat.TaxChange = True Then
                    ' Each branch writes the chosen rates both to the original-tax-category cells
                    ' and to the visible GST percentage cells.
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt <= KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_NetPriceAllUnit).Value And TaxCat.TaxChange = True Then
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt >= KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_NetPriceAllUnit).Value And TaxCat.TaxChange = True Then
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt >= KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_NetPriceAllUnit).Value And TaxCat.TaxChange = True Then
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.TaxChange = True Then
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST_ForVch
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST_ForVch
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST_ForVch
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST_ForVch
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST_ForVch
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST_ForVch
                Else
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST_ForVch
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST_ForVch
                    KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST_ForVch
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST_ForVch
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST_ForVch
                    KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST_ForVch
                End If
            End If
            ' Alternate and sub-unit list prices and the five discount percentages use two
            ' decimals.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(j1).ListPriceAU, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(j1).ListPriceSU, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(j1).Discount1, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(j1).Discount2, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(j1).Discount3, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(j1).Discount4, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(j1).Discount5, 2)

            ' Runs after the five discount cells for row j1 are filled, so it works on this row's
            ' loaded discounts.
            Call discountDecimalsetting(j1)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            ' Discount and markup amounts, and the discount and markup totals, use two decimals;
            ' markup percentages use the discount-price decimal setting.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(j1).DisAmt1, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(j1).DisAmt2, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(j1).DisAmt3, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(j1).DisAmt4, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(j1).DisAmt5, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markamt1, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markamt2, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markamt3, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markamt4, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(j1).Markamt5, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(j1).TotalDiscount, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(j1).TotalMarkup, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).IGSTAmt, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).CGSTAmt, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(j1).SGSTAmt, 2)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(j1).ItemMRP, 2)
            ' Net price is written again with item-price decimals after the packing tax test,
            ' which compared against the net price cell filled earlier in this row.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(j1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(j1).PerUnitSelectionName
            ' Rate per unit becomes the list price of whichever unit the per-unit column names;
            ' with per-unit set to the alternate unit, RatePerUnit takes ListPriceAU. If the
            ' column names none of the three units, the raw RatePerUnit written earlier stays.
            If KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows.Item(j1).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Net prices per main, alternate and sub unit use item-price decimals.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(j1).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(j1).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(j1).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(j1).TotalDiscount
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(j1).AfterDiscount
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(j1).TotalMarkup
            ' Amount before tax uses two decimals; tax amount is copied unformatted.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(j1).AmtBeforeTax, 2)

            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(j1).TaxAmt

            ' HSN code, tax type and the three salesman blocks come straight from the loaded line;
            ' the tax-type cell is relabelled just below.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(j1).HSNCode
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = vchData.GridInfo(j1).TaxType
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(j1).Saleman1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(j1).Saleman2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(j1).Saleman3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(j1).SalemanMode1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(j1).SalemanMode2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(j1).SalemanMode3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(j1).SalemanPer1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(j1).SalemanPer2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(j1).SalemanPer3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(j1).SalemanAmt1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(j1).SalemanAmt2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(j1).SalemanAmt3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(j1).SpcSalemanApplied1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(j1).SpcSalemanApplied2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(j1).SpcSalemanApplied3
            ' The tax-type label comes from the shared MasterStuctures.udtInventryGridDetails
            ' entry at index j1, not from the loaded line: 0 Exempt, 1 Zero Rated, 2 Nil Rated, 3
            ' Non GST, 4 Taxable. Other values keep the raw TaxType written above.
            If MasterStuctures.udtInventryGridDetails(j1).TaxType = 0 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 1 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 2 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 3 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 4 Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            ' Multi-currency amounts, currency code and rate also come from the shared
            ' grid-details entry at index j1, so that array needs an entry for every loaded row.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_TaxAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CurrencyCode).Value = MasterStuctures.udtInventryGridDetails(j1).CurrencyCode
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CurrencyRate).Value = MasterStuctures.udtInventryGridDetails(j1).CurrencyRate

            ' Discount and markup account names and amounts are copied raw, without formatting.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(j1).DiscountAccount1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(j1).DiscountAccount2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(j1).DiscountAccount3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(j1).DiscountAccount4
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(j1).DiscountAccount5
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(j1).MarkupAccount1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(j1).MarkupAccount2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(j1).MarkupAccount3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(j1).MarkupAccount4
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(j1).MarkupAccount5
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(j1).DiscountAmount1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(j1).DiscountAmount2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(j1).DiscountAmount3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(j1).DiscountAmount4
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(j1).DiscountAmount5
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(j1).MarkupAmount1
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(j1).MarkupAmount2
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(j1).MarkupAmount3
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(j1).MarkupAmount4
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(j1).MarkupAmount5
            ' Against Packing keeps the original-tax-category cells that the packing branch set
            ' above; otherwise the loaded voucher's values go there.
            If txtType2.ListBox1.Text <> "Against Packing" Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(j1).ItemOrginalTaxCategory_IGST
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(j1).ItemOrginalTaxCategory_CGST
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(j1).ItemOrginalTaxCategory_SGST
            End If
            ' Tax posting accounts, cess posting accounts, after-sundry adjustment and price-list
            ' index are copied from the loaded line in every mode.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(j1).AccPostTax_IGST
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(j1).AccPostTax_CGST
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(j1).AccPostTax_SGST
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(j1).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(j1).AccPostTaxableNameACess
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(j1).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(j1).ItemMultiPriceLst
            ' Price-list selection is skipped in the work order, requisition, indent, production
            ' order and job order modes; the price-list cell then keeps the raw stored index.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                ' A stored price-list index of -10, or a list with only one entry, becomes 0,
                ' which is the first entry.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(j1).ItemMultiPriceLst = -10 Then vchData.GridInfo(j1).ItemMultiPriceLst = 0

                ' The index is applied only when it falls inside the list. With 3 entries, index 2
                ' selects the third entry and puts its name in the grid; index 5 leaves both cells
                ' as they were. Selecting the entry in txtFindIDPostion is how its name is
                ' obtained.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(j1).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(j1).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(j1).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(j1).Cells.Item(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            ' For voucher type 5 against an indent, the list price is replaced by the item's
            ' costing at its material centre, the voucher date and the row quantity. The net price
            ' is then set to that cost at two decimals, and GridCellEditCalculate recalculates row
            ' j1 from the list price.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(j1).ItemCode, vchData.GridInfo(j1).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(j1).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(j1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(j1).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, j1, True)
            End If
            ' Reference group, credit days, notional amount and percent, and item serial number
            ' are copied; Val turns an empty or non-numeric credit-days value into 0.
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(j1).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(j1).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(j1).NotionalAmt)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(j1).NotionalPer)
            KpGridW1.Grid.Rows(j1).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(j1).ItemSerialNo
            ' Each line needs a tran2 work row keyed by FormID and SrNo = j1. It is inserted only
            ' when the select finds none, so reloading into the same form reuses existing rows
            ' instead of duplicating them.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & j1 & " and  FormID = '" & FormID & "' ", 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & j1 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' This update has no SrNo filter, so it clears BSunOtherNature on every tran2 row of
            ' the form, not only this line's.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' The posting account is stored as the code looked up from its grid name, in both
            ' ItemAccountPost and AccPostName. PerUnitSelection, UnitSelection and FreeUnit all
            ' get the main unit code, matching the grid's unit column, which was set to the main
            ' unit.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(j1).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(j1).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfo(j1).SubUnit & ", AltUnit = " & vchData.GridInfo(j1).AltUnit & ", MainUnit = " & vchData.GridInfo(j1).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(j1).MainUnit & ", UnitSelection = " & vchData.GridInfo(j1).MainUnit & ", FreeUnit = " & vchData.GridInfo(j1).MainUnit & ", MatCentCode = " & vchData.GridInfo(j1).MatCentCode & " where SrNo = " & j1 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Cess posting values are spliced into the statement from the grid cells filled
            ' earlier in this row.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(j1).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(j1).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & j1 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' NotionalCalculateOn takes the form-wide GlobalTmpNotionalCalOn value, the same for
            ' every line.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & j1 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Row recalculation, add-field handling, the totals refresh and the GST setting for
            ' the row run only after its tran2 row exists and is filled.
            Call Update_GridValues(j1, GrdTag_Qty, False, True, True, True)
            InsertModifyGridAddFeildChanges(j1)
            UpdateFormTotalLabel(True)
            UpdateGSTSetting(j1, 0, False)
            ' Moving the current cell to row j1 makes CurrentRow.Index equal j1, and the bin
            ' statements below use that index to pick both the loaded line and its grid row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(j1).Cells(0)


            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' With txtMatCent2 hidden, both bin codes are the default bin of the line's material
            ' centre; with it shown, the second bin code is looked up from the party code. Stored
            ' quantities are each unit's grid quantity plus its free quantity, so MainQty 10 with
            ' FreeMU 2 gives 12. The grid net amount is written three times.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If
        Next j1

        ' tmpR is reused only by the consumed second pass further down.
        Dim tmpR As Integer = 0
        ' Bill sundry rows fill KpGridW2, at most 100 of them, ending at the first BSCode of 0.
        ' When GridBSInfo is Nothing, the sundry grid is skipped entirely.
        For tmpBS = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(tmpBS).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSName).Value = vchData.GridBSInfo(tmpBS).BSundryName
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpBS).Calculate
            ' The rate uses two decimals and the amount uses the currency decimals. The
            ' account-post and party-post codes are also passed through the currency formatter at
            ' two decimals.
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).Percentage, 2)
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(tmpBS).Calculate
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSType).Value = vchData.GridBSInfo(tmpBS).BSType
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).AccountPost, 2)
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(tmpBS).AccountPartyPost, 2)
            ' The per/rupee column shows % for a percentage, and /MU, /AU or /SU for per-quantity
            ' sundries. For any other basis, both this column and the rate are blanked.
            If vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(tmpBS).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAtRate).Value = ""
            End If
            ' Multi-currency amount, currency code and rate, and the after-sundry adjustment, are
            ' copied as stored.
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(tmpBS).BS_MultiCurrency
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(tmpBS).BS_CurrCode
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(tmpBS).BS_CurrRate
            KpGridW2.Grid.Rows(tmpBS).Cells.Item(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(tmpBS).BS_Adjustment
            ' A sundry with BS_NonAffectiveNature 1 gets a starred row header showing its 1-based
            ' position, so the third row (index 2) reads "3 *".
            If vchData.GridBSInfo(tmpBS).BS_NonAffectiveNature = 1 Then KpGridW2.Grid.Rows.Item(tmpBS).HeaderCell.Value = CType((tmpBS + 1).ToString & " *", String)
        Next
        ' Runs once, after every sundry row is in the grid and before the per-row sundry updates
        ' below.
        CallCmdTaxF4click()
        ' Second pass over the same sundry rows, with the same end rules. NewItemSkip_Function is
        ' set before every call, so that form-wide flag is True whenever UpdateBSunRowSetting
        ' starts.
        For tmpBS = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(tmpBS).BSCode = 0 Then Exit For
            NewItemSkip_Function = True
            UpdateBSunRowSetting(tmpBS, GrdTag_BSAmount, True, True)
        Next
        ' Consumed items are loaded only when the loaded voucher supplied an array for them.
        If IsArray(vchData.GridInfoConsumed) = True Then
            '-----------------------Consumed---------------
            i = 0
            For j1 = 0 To 999
                If vchData.GridInfoConsumed(j1).ItemCode = 0 Then Exit For
                i = i + 1
            Next
            ' Consumed rows follow the main-grid pattern with these differences. Their tran2 rows
            ' use SrNo j1 + 1000 and their bin rows use GridSrNo j1 + 1001, so consumed row 0 is
            ' tran2 1000 and bin 1001, clear of the main grid's 0–999 and 1–1000. Tax-category
            ' rates are never recalculated, and per-row settings use UpdateRowSetting_Consumed.
            For j1 = 0 To 999
                If vchData.GridInfoConsumed(j1).ItemCode = 0 Then Exit For

                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(j1).ItemName
                ' A consumed first row also resets the preview images, this time to its own item
                ' name, after the main grid has already set them.
                If j1 = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItmName).Value & ".jpg"
                If j1 = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItmName).Value & ".jpg"
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = j1 * 100 / i
                Application.DoEvents()
                ' Alias, posting name, price category and parent-group name are filled exactly as
                ' for main rows.
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(j1).ItemAliasName
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Alias).Value = vchData.GridInfoConsumed(j1).ItemAlias
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(j1).AccPostName_name
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(j1).ItemPriceCategory
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(j1).ItemCode))
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(j1).FreeMU * -1
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(j1).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(j1).FreeMU
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(j1).FreeMU
                End If

                ' Conversion factors, prices, barcodes and parameters follow the main grid's
                ' formatting.
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(j1).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(j1).RatePerUnit
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_BCN).Value = vchData.GridInfoConsumed(j1).BCN
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para1).Value = vchData.GridInfoConsumed(j1).Para1
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para2).Value = vchData.GridInfoConsumed(j1).Para2
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para3).Value = vchData.GridInfoConsumed(j1).Para3
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para4).Value = vchData.GridInfoConsumed(j1).Para4
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para5).Value = vchData.GridInfoConsumed(j1).Para5

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' ConFTypeSU is written raw here and relabelled further down when it is 0 to 3.
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(j1).ConFTypeSU
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' List price, net price and unit quantities use the same decimal settings as the
                ' main grid.
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Unit).Value = vchData.GridInfoConsumed(j1).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(j1).MainUnitName
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(j1).AltUnitName
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(j1).SubUnitName
                ' Only Against Work Order forces the unit column to the main unit here. In every
                ' other mode, the stored unit name decides which quantity Qty shows.
                If txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value
                ' Qty takes the main, alternate or sub quantity, with that unit's decimals,
                ' according to the unit column; if the unit matches none of the three, Qty is left
                ' unset.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(j1).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(j1).FreeUnitName
                End If
                If vchData.GridInfoConsumed(j1).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(j1).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(j1).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(j1).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value
                If vchData.GridInfoConsumed(j1).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(j1).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_SubUnit).Value
                ' Structure names and material centre name are copied as stored, as for main rows.
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(j1).ItemDisStrature
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(j1).ItemMarkStrature
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_MC).Value = vchData.GridInfoConsumed(j1).MatCentName
                If IsArray(udtAddFieldMultiple_Details(j1).Info) Then

                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(j1).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(j1).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(j1).Info(0).AddfldNumber3

                End If

                ' Free-quantity cells are rewritten with quantity formatting, using the same sign
                ' rule by voucher type.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(j1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                tmpUdtVchInfo(j1).AddFld = vchData.GridInfoConsumed(j1).AddFld
                tmpUdtVchInfo(j1).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(j1).Desc1
                tmpUdtVchInfo(j1).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(j1).Desc2
                tmpUdtVchInfo(j1).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(j1).Desc3
                tmpUdtVchInfo(j1).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(j1).Desc4
                tmpUdtVchInfo(j1).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(j1).Desc5
                tmpUdtVchInfo(j1).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(j1).Desc6
                tmpUdtVchInfo(j1).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(j1).Desc7
                tmpUdtVchInfo(j1).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(j1).Desc8
                tmpUdtVchInfo(j1).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(j1).Desc9
                tmpUdtVchInfo(j1).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(j1).Desc10
                tmpUdtVchInfo(j1).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(j1).Desc11
                tmpUdtVchInfo(j1).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(j1).Desc12
                tmpUdtVchInfo(j1).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(j1).Desc13
                tmpUdtVchInfo(j1).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(j1).Desc14
                tmpUdtVchInfo(j1).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(j1).Desc15
                tmpUdtVchInfo(j1).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(j1).Desc16
                tmpUdtVchInfo(j1).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(j1).Desc17
                tmpUdtVchInfo(j1).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(j1).Desc18
                tmpUdtVchInfo(j1).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(j1).Desc19
                tmpUdtVchInfo(j1).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(j1).Desc20
                ' Parameters are written a second time, after the description values.
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para1).Value = vchData.GridInfoConsumed(j1).Para1
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para2).Value = vchData.GridInfoConsumed(j1).Para2
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para3).Value = vchData.GridInfoConsumed(j1).Para3
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para4).Value = vchData.GridInfoConsumed(j1).Para4
                KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_Para5).Value = vchData.GridInfoConsumed(j1).Para5
                ' Amounts, GST figures and list prices use the same decimal rules as the main
                ' grid.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).SGSTPer, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).ListPriceSU, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Discount1, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Discount2, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Discount3, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Discount4, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Discount5, 2)

                Call discountDecimalsetting(j1)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).DisAmt5, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markamt1, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markamt2, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markamt3, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markamt4, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).Markamt5, 2)
                ' Totals, GST amounts, MRP and net price are formatted as in the main grid.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).TotalMarkup, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).ItemMRP, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(j1).PerUnitSelectionName
                ' Rate per unit takes the list price of the unit named in the per-unit column, as
                ' in the main grid, but always at two decimals and through three separate tests
                ' rather than one chain.
                If KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceMU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceAU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows.Item(j1).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ListPriceSU).Value, 2)
                End If
                ' Net prices per unit use item-price decimals; total discount, after-discount,
                ' total markup and tax amount are copied unformatted.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(j1).TotalDiscount
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(j1).AfterDiscount
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(j1).TotalMarkup
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(j1).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(j1).TaxAmt
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(j1).HSNCode
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(j1).TaxType
                ' The salesman blocks are copied raw from the consumed line.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(j1).Saleman1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(j1).Saleman2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(j1).Saleman3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(j1).SalemanMode1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(j1).SalemanMode2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(j1).SalemanMode3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(j1).SalemanPer1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(j1).SalemanPer2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(j1).SalemanPer3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(j1).SalemanAmt1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(j1).SalemanAmt2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(j1).SalemanAmt3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(j1).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(j1).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(j1).SpcSalemanApplied3
                ' Tax-type labels come from the shared grid-details entry at the consumed row's
                ' index, with the same 0 to 4 mapping as the main grid; multi-currency values come
                ' from that same entry.
                If MasterStuctures.udtInventryGridDetails(j1).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf MasterStuctures.udtInventryGridDetails(j1).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxType).Value = "Taxable"
                End If


                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_TaxAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetAmt_MultiCurr).Value = MasterStuctures.udtInventryGridDetails(j1).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CurrencyCode).Value = MasterStuctures.udtInventryGridDetails(j1).CurrencyCode
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_CurrencyRate).Value = MasterStuctures.udtInventryGridDetails(j1).CurrencyRate


                ' Discount and markup accounts and amounts are copied raw.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(j1).DiscountAccount1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(j1).DiscountAccount2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(j1).DiscountAccount3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(j1).DiscountAccount4
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(j1).DiscountAccount5
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(j1).MarkupAccount1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(j1).MarkupAccount2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(j1).MarkupAccount3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(j1).MarkupAccount4
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(j1).MarkupAccount5
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(j1).DiscountAmount1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(j1).DiscountAmount2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(j1).DiscountAmount3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(j1).DiscountAmount4
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(j1).DiscountAmount5
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(j1).MarkupAmount1
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(j1).MarkupAmount2
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(j1).MarkupAmount3
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(j1).MarkupAmount4
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(j1).MarkupAmount5
                ' Consumed rows always take the original tax-category values from the loaded line,
                ' since no packing recalculation runs for them.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(j1).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(j1).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(j1).ItemOrginalTaxCategory_SGST
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(j1).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(j1).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(j1).AccPostTax_SGST
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(j1).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(j1).ItemMultiPriceLst
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' Unlike the main grid, the consumed grid does not remap the single-list case
                    ' before selecting an index; a stored -10 becomes 0, as in the main grid.
                    If vchData.GridInfoConsumed(j1).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(j1).ItemMultiPriceLst = 0
                    ' With 3 list entries, index 1 selects the second entry and names it in the
                    ' grid; index 3 or more leaves both cells unchanged.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(j1).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(j1).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(j1).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(j1).Cells.Item(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If
                ' For voucher type 5 against an indent, consumed rows are recosted the same way as
                ' main rows. GridCellEditCalculate is then called with 0 and False, where the main
                ' loop passes the row index and True.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(j1).ItemCode, vchData.GridInfoConsumed(j1).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If
                ' Reference group, credit days (through Val, so empty becomes 0), notional values
                ' and serial number are copied as for main rows.
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(j1).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(j1).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(j1).NotionalAmt)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(j1).NotionalPer)
                KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(j1).ItemSerialNo
                ' Consumed tran2 rows sit at SrNo j1 + 1000, so consumed row 3 uses SrNo 1003; the
                ' row is inserted only when missing, as for main rows.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & j1 + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & j1 + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

                ' This also clears BSunOtherNature on every tran2 row of the form, main and
                ' consumed alike.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' Sets the same posting-account, unit and material-centre fields as for main rows;
                ' consumed rows get no cess posting update.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(j1).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(j1).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(j1).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(j1).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(j1).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(j1).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(j1).MatCentCode & " where SrNo = " & j1 + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & j1 + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' Row settings are refreshed only after the consumed tran2 row is written.
                UpdateRowSetting_Consumed(j1, GrdTag_ItmName, 0)
                InsertModifyGridAddFeildChanges(j1)
                ' Setting the current cell makes CurrentRow.Index equal j1 for the bin statements
                ' below.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows.Item(j1).Cells(0)


                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            Next j1

            tmpR = 0
            ' Second pass over consumed rows, run once all are loaded: each row is recalculated
            ' from its main quantity and its row settings are refreshed again. The pass stops at
            ' the first empty or unset name cell or zero ItemCode, and tmpR holds the index being
            ' processed.
            For tmpBS_Consumed = 0 To 999
                tmpR = tmpBS_Consumed
                If KpGridConsumed.Grid.Rows(tmpBS_Consumed).Cells.Item(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(tmpBS_Consumed).ItemCode = 0 Then Exit For

                GridEditCalculate_Consumed(GrdTag_MainQty, tmpR, True)
                UpdateRowSetting_Consumed(tmpR, GrdTag_ItmName, 0)
            Next
        End If
        ' Quantity totals are negated for the first voucher-type group and shown as stored for the
        ' second. With free quantity enabled, the label reads quantity+free, so stored totals of
        ' -12 and -2 show as 12+2 in the first group. Other voucher types leave these labels
        ' unchanged.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' The alternate/sub-unit total label is hidden unless alternate units are enabled. It
            ' shows AU alone when sub units are off, and AU with SU when both are on.
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            ' The amount label is never negated, in either voucher-type group.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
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
        ' The net total label is set for every voucher type.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' Recalculation runs in this order: totals, GST, totals, then bill sundries through
        ' recbillsun(0, 0), then GST and totals again. The last label refresh therefore follows
        ' the bill-sundry pass.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Both grids end with their first cell current, the main grid last; each grid needs at
        ' least one row, or the load ends in the error handler.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
        Exit Sub
' Reached only through On Error; the message is shown under the label passed here, and the sub
' ends without further cleanup.
ErrHand:
        DisplayUnhandledErrMsg("LoadPendingVchData_2feb")
    End Sub
End Class
