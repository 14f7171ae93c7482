' Loads a pending referenced voucher item by item into the inventory voucher form. One loader
' call, chosen by RectypeAdjustID and the txtType2 text, returns the header, item, consumed-item
' and bill-sundry data. That data is copied into the form-level vchData and the GST report detail.
' Each item row is written into KpGridW1 and mirrored into the tran2 and VchBinItem temp tables
' keyed by FormID; bill sundries go into KpGridW2, and consumed items go into KpGridConsumed with
' record numbers offset above the item rows. The sign of free quantities and totals depends on
' InventryVchtype, and totals, GST and bill sundries are recalculated at the end.
Imports GALRAZO.MasterServiceDataSet
Imports GALRAZO.MasterService
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.NewMasterService
Imports AxWBCXCLib
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes PendingRefCode by reference with an empty default and passes it unchanged to whichever
    ''' loader is chosen; nothing here reads it back. The method works entirely on form-level state
    ''' (vchData, InventryVchtype, FormID, the grids and the GALRAZO helper objects), so these must
    ''' already be set up for the voucher being edited. Grid rows are addressed directly by position
    ''' rather than added, so each grid must already hold a row for every index written.
    ''' </summary>
    Private Sub LoadPendingVchData_2febItemwise(Optional ByRef PendingRefCode As String = "")

        Dim i, BSQ As Integer
        Dim rs_PurchaseM As ADODB.Recordset
        Dim picFolder As String = ""
        Dim PictureName As String
        Dim PictureName2 As String = ""
        Dim PictureName1 As String = ""
        Dim VchStatus As Integer


        ' LoopA and LoopA2 end up holding the number of filled entries in the item and
        ' consumed-item arrays, and are used only as divisors for the progress bar. Ind2 is the
        ' consumed-row loop counter, and in the final recalculation pass it is a copy of r.
        Dim Ind, LoopA As Integer
        Dim Ind2, LoopA2 As Integer
        rs_PurchaseM = New ADODB.Recordset
        rs_PurchaseM.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Starts as a fresh instance. If none of the conditions below match, it is left as is, and
        ' the grids and header copied from it below come from that fresh instance rather than from
        ' a stored voucher.
        Dim udtVchSaleDetails As New InventryVoucherUDT.TranSaleVchHeaderDetails

        ' Picks the loader by RectypeAdjustID first and by the txtType2 text second, in the order
        ' written: a RectypeAdjustID of 3, 55 or 16 decides before the 'Against Challan' tests are
        ' looked at. Only 55 goes to the packing loader. Every other matching case calls the
        ' sale-invoice loader with the same four arguments, so those branches differ only in which
        ' inputs allow the load. Example: RectypeAdjustID 55 with txtType2 showing 'Against
        ' Challan' and InventryVchtype 9 still uses the packing loader.
        If vchData.RectypeAdjustID = 3 Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 55 Then
            udtVchSaleDetails = LoadPendingPackingVch_ref_Itemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 16 Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 4) Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10 Or InventryVchtype = 11) Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 1 Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 18 Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 38 Or vchData.RectypeAdjustID = 37 Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf vchData.RectypeAdjustID = 44 Then
            udtVchSaleDetails = LoadPendingSaleInvVch_ref_2febItemwise_DLL(InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        End If

        ' From here on the stored rows are read from vchData, not from the returned structure, so
        ' the three arrays must be copied before any grid loop. GridBSInfo and GridInfoConsumed
        ' are tested with IsNothing and IsArray further down, while GridInfo is indexed without
        ' such a test.
        vchData.GridInfo = udtVchSaleDetails.GridInfo
        vchData.GridInfoConsumed = udtVchSaleDetails.GridInfoConsumed
        vchData.GridBSInfo = udtVchSaleDetails.GridBSInfo


        ' Salesman details are taken from the form-level udtVchSalemanDetail, not from the loaded
        ' structure. vchData therefore ends up with whatever that structure held when the method
        ' was called. The three salesman slots are copied one field at a time.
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

        vchData.SalePurType = udtVchSaleDetails.SalePurType
        If VchSer.EnablePOS = True Then
            txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(VchSer.udtPOSSetting.SaleDefType)
            vchData.SalePurType = VchSer.udtPOSSetting.SaleDefType
        ElseIf vchData.RectypeAdjustID = 55 Then
            vchData.SalePurType = 1198
        End If
        ' Whatever the POS and packing branches above assigned, the sale type kept in vchData and
        ' shown in txtSaleType is the one from the loaded header. That value selects the sale type
        ' master loaded into STypes next.
        vchData.SalePurType = udtVchSaleDetails.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)


        ' STypes is read later only in the 'Against Packing' branch. There, a TaxType of 0 sends
        ' every item to the ForVch tax rates whatever the price basis.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        vchData.MatCent = udtVchSaleDetails.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(udtVchSaleDetails.MatCent)

        ' Billing details are copied field by field from the loaded header into vchData, and the
        ' same values then go into udtVchGSTReportDetail, so both structures start out identical.
        ' The GST report copy is the one that may be replaced below.
        vchData.udtBillingDetail.AadharNo = udtVchSaleDetails.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = udtVchSaleDetails.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = udtVchSaleDetails.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = udtVchSaleDetails.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = udtVchSaleDetails.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = udtVchSaleDetails.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = udtVchSaleDetails.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = udtVchSaleDetails.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = udtVchSaleDetails.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = udtVchSaleDetails.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = udtVchSaleDetails.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = udtVchSaleDetails.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = udtVchSaleDetails.udtBillingDetail.TypeDealer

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

        ' When the loaded billing detail has an empty party name, the GST report detail is rebuilt
        ' from the party shown in txtParty and the alternate address, mobile and e-mail fields of
        ' Acc. Every field is replaced, including any that were not blank in the loaded data.
        ' vchData.udtBillingDetail keeps the loaded values.
        If udtVchGSTReportDetail.PartyName = "" Then
            udtVchGSTReportDetail.PartyName = txtParty.TextBox1.Text
            udtVchGSTReportDetail.StateName = Acc.StateName
            udtVchGSTReportDetail.ITPan = Acc.ITPan
            udtVchGSTReportDetail.MobileNo = Acc.MobileNoAlt
            udtVchGSTReportDetail.Add1 = Acc.AddAlt1
            udtVchGSTReportDetail.Add2 = Acc.AddAlt2
            udtVchGSTReportDetail.Add3 = Acc.AddAlt3
            udtVchGSTReportDetail.Add4 = Acc.AddAlt4
            udtVchGSTReportDetail.EmailName = Acc.EMAilAlt
            udtVchGSTReportDetail.GSTTin = Acc.GSTIN
            udtVchGSTReportDetail.AadharNo = Acc.AadhaarNo
            udtVchGSTReportDetail.TypeDealer = Acc.TypeDealer
        End If

        ' Counts filled item rows: the loop leaves LoopA at the index of the first ItemCode of 0,
        ' or at 1000 when all entries are filled. Example: items at indices 0 to 3 and ItemCode 0
        ' at index 4 give LoopA = 4, so the progress bar below shows 0, 25, 50 and 75. An empty
        ' first row gives LoopA = 0, but the main loop then exits at its own ItemCode check before
        ' the division is reached.
        For LoopA = 0 To 999
            If vchData.GridInfo(LoopA).ItemCode = 0 Then
                Exit For
            End If
        Next
        For i = 0 To 999
            ' For packing references (RectypeAdjustID 55), every row gets the same fixed
            ' account-posting codes and posting name, replacing what the loader returned. This
            ' runs before the end-of-data check, so the first empty entry after the last item also
            ' receives these codes.
            If vchData.RectypeAdjustID = 55 Then
                vchData.GridInfo(i).AccPostName = 1306
                vchData.GridInfo(i).AccPostName_name = "Sales 12% (Inter-State)"
                vchData.GridInfo(i).AccPostTax_CGST = 1118
                vchData.GridInfo(i).AccPostTax_IGST = 1119
                vchData.GridInfo(i).AccPostTax_SGST = 1117
            End If

            ' The first entry with ItemCode 0 ends the item rows and nothing after it is read, so
            ' stored rows must be contiguous from index 0. Grid row i is filled from
            ' vchData.GridInfo(i) at the same index throughout the loop.
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first item sets the preview images, and only on controls that are enabled.
            ' The path is ImgItmFolder, a backslash, the item name and '.jpg'; for example, folder
            ' F and item Pen give F\Pen.jpg. The consumed loop below repeats this and, when it has
            ' rows, replaces these images.
            If i = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            If i = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            ' Progress is i * 100 / LoopA; with 4 items, row 2 shows 50. DoEvents lets the form
            ' repaint during a long load, but it also lets queued user input run while the grids
            ' are only partly filled.
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = ((i * 100) / LoopA)
            Application.DoEvents()

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
            ' The group column shows the name of the item's parent group: the item code is mapped
            ' to its parent group code, and that code is mapped to a name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

            ' Free quantities are stored with a sign that depends on the voucher kind. For
            ' InventryVchtype 9, 11, 40, 41, 5, 31, 12, 26 and 10 they are negated for display;
            ' for 2, 32, 8, 6, 4, 39, 13, 27 and 3 they are shown as stored; for any other type
            ' these cells are left untouched. Example: a stored FreeMU of -2 shows as 2 under type
            ' 9 and as -2 under type 2. The same two lists drive every sign choice in this method.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU * -1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)

            ' ListPriceAllUnit and RatePerUnit are written raw here. RatePerUnit is replaced
            ' further down by the list price of the unit named in PerUnitSelection, when that name
            ' matches one of the row's units.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5


            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)

            ' ConFTypeSU first receives the raw stored number. The block further down replaces it
            ' with a unit-name pair for the values 0 to 3, so any other value stays visible as a
            ' number.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU


            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' Prices use the item-price decimal setting, and quantities use the decimal setting of
            ' their own unit. The NetPriceAllUnit value written here is what the 'Against Packing'
            ' tax choice compares against BasisAmt further down.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName

            ' The Unit cell, just set to the stored unit name, is overwritten with the main unit
            ' name. As a result, for item rows the quantity chosen next is the main quantity
            ' whenever the main unit name is set.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value


            ' The Qty cell takes the quantity of whichever unit the Unit cell names, checked in
            ' the order main, alternate, sub. The FreeQty cell set earlier from FreeMU is replaced
            ' here by the stored FreeQty, using the same sign rule, together with the free unit
            ' name.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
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

            ' The conversion-type cells show which unit is divided by which. ConFTypeAU 0 gives
            ' alternate/main and 1 gives main/alternate; ConFTypeSU 0 to 3 give sub/alternate,
            ' alternate/sub, sub/main and main/sub. Example: main unit Box, alternate unit Pcs and
            ' ConFTypeAU 0 give 'Pcs/Box'.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If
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

            ' Additional fields are taken from the form-level udtAddFieldMultiple_Details at the
            ' same index as the row, and only from its first Info entry. When Info is not an
            ' array, the three cells are left as they were.
            If IsArray(udtAddFieldMultiple_Details(i).Info) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If

            ' These three free-quantity cells were already filled earlier in the row. This block
            ' writes them once more, all with the main-quantity decimal setting and the same sign
            ' rule, and these are the values left in the grid.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            ' tmpUdtVchInfo(i) receives the row's additional-field data and the twenty description
            ' values, with Desc1 going to ItemDesc(0) through Desc20 going to ItemDesc(19). It is
            ' indexed by grid row, and the consumed-item loop later writes into the same array at
            ' its own row indices.
            tmpUdtVchInfo(i).AddFld = vchData.GridInfo(i).AddFld
            'Property for Header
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

            ' The net amount uses the currency decimal setting, while the GST rates and amounts
            ' are fixed at two decimals. The GST amounts are written again further down with the
            ' same values.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)
            ' For references 'Against Packing' (read from txtType2.ListBox1, while the other type
            ' checks read TextBox1), the GST rates are not taken from the stored row. Instead the
            ' item is reloaded, and its tax category for the voucher date picks the rates; the
            ' same rates go into both the original-tax-category cells and the rate cells.
            If txtType2.ListBox1.Text = "Against Packing" Then

                ' LoadItemInfo_Vch receives the row's item code, the party, the voucher kind and
                ' date, and fixed remaining arguments. Only the TaxCategory of its result is used,
                ' and it is passed with the voucher date to LoadTaxCategory.
                Dim udtItemFullInfo As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(i).ItemCode, "", True, vchData.Party, InventryVchtype, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                Dim udtMasterTaxCategory As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(udtItemFullInfo.TaxCategory, vchData.VchDate)
                ' The rates depend on BasisCondition, BasisAmt and the NetPriceAllUnit cell,
                ' tested in order. Condition 20 with BasisAmt at or below the price gives the
                ' Basis rates; 19 at or below gives the Tax rates; 20 at or above gives the Tax
                ' rates; 19 at or above gives the Basis rates. Anything else, including TaxType 0
                ' or TaxChange False, gives the ForVch rates. Example: condition 20, BasisAmt 1000
                ' and price 1200 give Basis; price 800 gives Tax; price exactly 1000 matches the
                ' first test and gives Basis.
                If STypes.TaxType <> 0 And udtMasterTaxCategory.BasisCondition = 20 And udtMasterTaxCategory.BasisAmt <= KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value And udtMasterTaxCategory.TaxChange = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtMasterTaxCategory.BasisIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtMasterTaxCategory.BasisCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtMasterTaxCategory.BasisSGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtMasterTaxCategory.BasisIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtMasterTaxCategory.BasisCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtMasterTaxCategory.BasisSGST
                ElseIf STypes.TaxType <> 0 And udtMasterTaxCategory.BasisCondition = 19 And udtMasterTaxCategory.BasisAmt <= KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value And udtMasterTaxCategory.TaxChange = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtMasterTaxCategory.TaxIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtMasterTaxCategory.TaxCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtMasterTaxCategory.TaxSGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtMasterTaxCategory.TaxIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtMasterTaxCategory.TaxCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtMasterTaxCategory.TaxSGST
                ElseIf STypes.TaxType <> 0 And udtMasterTaxCategory.BasisCondition = 20 And udtMasterTaxCategory.BasisAmt >= KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value And udtMasterTaxCategory.TaxChange = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtMasterTaxCategory.TaxIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtMasterTaxCategory.TaxCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtMasterTaxCategory.TaxSGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtMasterTaxCategory.TaxIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtMasterTaxCategory.TaxCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtMasterTaxCategory.TaxSGST
                ElseIf STypes.TaxType <> 0 And udtMasterTaxCategory.BasisCondition = 19 And udtMasterTaxCategory.BasisAmt >= KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value And udtMasterTaxCategory.TaxChange = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtMasterTaxCategory.BasisIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtMasterTaxCategory.BasisCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtMasterTaxCategory.BasisSGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtMasterTaxCategory.BasisIGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtMasterTaxCategory.BasisCGST
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtMasterTaxCategory.BasisSGST
                ElseIf STypes.TaxType <> 0 And udtMasterTaxCategory.TaxChange = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtMasterTaxCategory.BasisIGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtMasterTaxCategory.BasisCGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtMasterTaxCategory.BasisSGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtMasterTaxCategory.BasisIGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtMasterTaxCategory.BasisCGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtMasterTaxCategory.BasisSGST_ForVch
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtMasterTaxCategory.BasisIGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtMasterTaxCategory.BasisCGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtMasterTaxCategory.BasisSGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtMasterTaxCategory.BasisIGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtMasterTaxCategory.BasisCGST_ForVch
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtMasterTaxCategory.BasisSGST_ForVch
                End If
            End If
            ' Alternate- and sub-unit list prices and the five discount percentages use two
            ' decimals. discountDecimalsetting receives the row index only after all five discount
            ' cells hold this row's values.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5, 2)
            discountDecimalsetting(i)

            ' Markups use the item-discount decimal setting, while the discount and markup amounts
            ' use two decimals. TotalDis and TotalMrk are formatted here and then replaced further
            ' down by the raw stored values.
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
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)
            ' NetPriceAllUnit is rewritten with the same value as before. RatePerUnit becomes the
            ' list price of the unit named by the per-unit selection, comparing main, alternate
            ' and sub unit names in that order. Example: PerUnitSelection 'Pcs' with alternate
            ' unit 'Pcs' gives the alternate list price. With no matching name, RatePerUnit keeps
            ' the raw stored value written earlier.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName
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
            ' TotalDis, AfterDiscount, TotalMrk and TaxAmt are written unformatted, so the two
            ' totals end with the raw stored values rather than the two-decimal text set before.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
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

            ' The TaxType cell, just filled from vchData, is replaced by a label chosen from
            ' udtInventryGridDetails(i).TaxType, a separate form-level array, not from the loaded
            ' row. Values 0 to 4 map to Exempt, Zero Rated, Nil Rated, Non GST and Taxable. Any
            ' other value leaves the vchData value in the cell.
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


            ' Multi-currency amounts, currency code and rate also come from udtInventryGridDetails
            ' at the row index rather than from vchData. They therefore show whatever that array
            ' holds for row i when the load runs.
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

            ' Discount and markup account names and amounts for the five slots are copied as
            ' stored, without formatting.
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

            ' Rows not loaded 'Against Packing' keep the original tax categories stored with the
            ' row. Packing rows already received theirs from the tax category earlier. Both tests
            ' read the same ListBox1 text, so exactly one of them writes these cells.
            If txtType2.ListBox1.Text <> "Against Packing" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
                KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
                KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST
            End If

            ' The tax and cess posting codes are shown as stored. The two cess cells are also the
            ' values written into tran2 further down for this row.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

            ' Multi price list selection applies to every reference type except work order,
            ' requisition, indent, production order and job order. Within it, a stored index of
            ' -10, or a list with exactly one entry, becomes 0, and the change is written back
            ' into vchData. The index is then applied only while it is below the entry count.
            ' Example: three entries and stored 2 select the third entry and show its text; stored
            ' 5 leaves the cells as written before.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(i).ItemMultiPriceLst = 0
                End If
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    ' Each applied row moves the selection of the shared
                    ' txtFindIDPostion.ListBox1, so after the loops the list shows the entry of
                    ' the last row that applied one.
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' For InventryVchtype 5 loaded 'Against Indent', the stored price is replaced. The
            ' main-unit list price becomes the value of C_MS.ItemCosting for the item, its
            ' material centre, the voucher date and the row's Qty cell, and the net price takes
            ' the same value at two decimals. GridCellEditCalculate then recalculates row i from
            ' the list price column. This needs the Qty cell to be filled first.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            ' Val turns an empty or non-numeric credit-days value into 0, so the cell always holds
            ' a number.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfo(i).NotionalAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = vchData.GridInfo(i).NotionalPer

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo

            ' Each grid row has a matching tran2 record keyed by FormID and SrNo. Item rows use
            ' SrNo = i starting at 0, and consumed rows use their index plus 1000. The skeleton
            ' record is inserted only when the lookup finds none, so loading twice for the same
            ' FormID reuses the records instead of duplicating them. Example: the third item (i =
            ' 2) maps to SrNo 2, and the first consumed item maps to SrNo 1000.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & i & " and  FormID = '" & FormID & "' ", 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo)" & " " & "VALUES" & " "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' This update has no SrNo condition, so on each row it clears BSunOtherNature for
            ' every tran2 record with this FormID.
            tmpQry_vchdata = "UPDATE tran2" & " " & "SET " & " BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Writes the row's posting and unit codes into tran2 by building the SQL text from the
            ' values. The posting code is looked up from the account-post name now in the grid.
            ' PerUnitSelection, UnitSelection and FreeUnit all receive the main unit code,
            ' matching the Unit cell that was set to the main unit name earlier in the row.
            tmpQry_vchdata = _
           "UPDATE tran2" & " " & _
           "SET ItemAccountPost" & " = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " & _
           "AccPostName" & " = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " & _
           "SubUnit" & " = " & vchData.GridInfo(i).SubUnit & ", " & _
           "AltUnit" & " = " & vchData.GridInfo(i).AltUnit & ", " & _
           "MainUnit" & " = " & vchData.GridInfo(i).MainUnit & ", " & _
           "PerUnitSelection" & " = " & vchData.GridInfo(i).MainUnit & ", " & _
           "UnitSelection" & " = " & vchData.GridInfo(i).MainUnit & ", " & _
           "FreeUnit" & " = " & vchData.GridInfo(i).MainUnit & ", " & _
           "MatCentCode" & " = " & vchData.GridInfo(i).MatCentCode & _
           " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The cess posting values are taken straight from the grid cells just filled and
            ' placed unquoted in the statement, so they must hold numeric codes for the update to
            ' run.
            tmpQry_vchdata = "UPDATE tran2" & " " & "SET " & "AccPostTaxableNameCess" & " = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value & " , " & _
           "AccPostTaxableNameACess" & " = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value & "  " & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Every row receives the same NotionalCalculateOn value, taken from
            ' GlobalTmpNotionalCalOn.
            tmpQry_vchdata = "UPDATE tran2" & " " & "SET " & "NotionalCalculateOn" & " = " & GlobalTmpNotionalCalOn & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Row recalculation and the additional-field update run only after the tran2 record
            ' for SrNo i exists and holds the new codes. They also run before the bin record is
            ' rebuilt from the MainQty, free and NetAmt cells.
            Update_GridValues(i, GrdTag_Qty, False, True, True, False)
            InsertModifyGridAddFeildChanges(i)

            ' Moving the current cell to row i makes CurrentRow.Index equal to i, which the bin
            ' statements use for GridSrNo and for indexing vchData.GridInfo. VchBinItem numbers
            ' rows from 1, so row i maps to GridSrNo i + 1. The old record for that row is deleted
            ' before one new record is inserted.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' Bin quantities are the grid quantity plus the grid free quantity for each unit, and
            ' the net amount fills three columns. Because the free cells already carry the sign
            ' rule, under type 9 a MainQty of 10 with stored FreeMU -2 gives 10 + 2 = 12. With
            ' txtMatCent2 hidden, both bin columns use the default bin of the item's material
            ' centre. With it visible, the second uses the default bin looked up for
            ' vchData.Party.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & "VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " & _
         "1" & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & _
         C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
         C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         "0" & "," & "0" & ") ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & "VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " & _
         "1" & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & _
         C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
         C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         "0" & "," & "0" & ") ", 1)
            End If

        Next


        Ind = 0


        ' Bill sundries fill KpGridW2 for at most 100 entries, stopping when GridBSInfo is Nothing
        ' or at the first BSCode of 0. The BSPerRs code becomes the marker shown beside the rate:
        ' '%' for percentage, and '/MU', '/AU' or '/SU' for per main, alternate or sub quantity.
        ' Any other code blanks both the marker and the rate, leaving the amount.
        For i = 0 To 99

            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(i).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(i).BSundryName
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Percentage, 2)
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(i).BSType
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPost, 2)
            KpGridW2.Grid.Rows(i).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPartyPost, 2)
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
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(i).BS_MultiCurrency
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(i).BS_CurrCode
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(i).BS_CurrRate
            KpGridW2.Grid.Rows(i).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(i).BS_Adjustment

            ' Sundries flagged with BS_NonAffectiveNature 1 are marked in the row header with
            ' their 1-based number and an asterisk; for example, index 2 shows '3 *'.
            If vchData.GridBSInfo(i).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(i).HeaderCell.Value = (i + 1 & " " & "*").ToString()
            End If

        Next



        ' CallCmdTaxF4click runs once the bill-sundry grid is filled and before each sundry row
        ' goes through UpdateBSunRowSetting.
        CallCmdTaxF4click()

        ' This is a second pass over the same sundry rows. NewItemSkip_Function is set to True
        ' before every UpdateBSunRowSetting call for the row and the amount column. The flag is
        ' not reset here, so it is still True when the method continues.
        For i = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(i).BSCode = 0 Then Exit For
            NewItemSkip_Function = True
            UpdateBSunRowSetting(i, GrdTag_BSAmount, True)
        Next

        ' The consumed-item section runs only when GridInfoConsumed is an array. When the loader
        ' returned none, the consumed grid, tran2 records from SrNo 1000 and bin records from
        ' GridSrNo 1001 are not touched.
        If IsArray(vchData.GridInfoConsumed) Then

        ' Counting works as for the item rows: LoopA2 becomes the index of the first empty entry,
        ' or 1000, and is used only for the progress bar.
        For LoopA2 = 0 To 999
            If vchData.GridInfoConsumed(LoopA2).ItemCode = 0 Then Exit For
        Next


        ' Consumed rows follow the item-row steps with these differences. The Unit cell is forced
        ' to the main unit only for 'Against Work Order'. There is no packing tax branch and no
        ' cess update, the multi price list rule ignores the list count, and the tran2 and bin
        ' numbers are offset. Each row Ind2 is filled from vchData.GridInfoConsumed(Ind2).
        For Ind2 = 0 To 999
            If vchData.GridInfoConsumed(Ind2).ItemCode = 0 Then Exit For
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(Ind2).ItemName

            ' Because this runs after the item loop, when there is at least one consumed item the
            ' preview images end up showing the first consumed item instead of the first main
            ' item.
            If Ind2 = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            If Ind2 = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            ' Progress restarts from 0 for the consumed rows, using LoopA2 as the divisor; for
            ' example, 5 consumed items show 0, 20, 40, 60 and 80.
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = ((Ind2 * 100) / LoopA2)
            Application.DoEvents()

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(Ind2).ItemAliasName
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(Ind2).ItemAlias
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(Ind2).AccPostName_name
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(Ind2).ItemPriceCategory
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(Ind2).ItemCode))
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(Ind2).FreeMU * -1
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(Ind2).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(Ind2).FreeMU
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(Ind2).FreeMU
            End If
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(Ind2).ListPriceAllUnit
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(Ind2).RatePerUnit
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(Ind2).BCN
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(Ind2).Para1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(Ind2).Para2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(Ind2).Para3
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(Ind2).Para4
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(Ind2).Para5

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeAU, ConfInventoryVij.QtyDecimal)
            End If
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(Ind2).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(Ind2).GrdTag_UnitName
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(Ind2).MainUnitName
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(Ind2).AltUnitName
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(Ind2).SubUnitName

            ' Outside work orders, the Unit cell keeps the stored unit name, so the Qty cell can
            ' hold the alternate or sub quantity. Example: Unit 'Pcs' equal to alternate unit
            ' 'Pcs' puts AltQty in Qty. A name matching none of the three units leaves Qty unset.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value
            End If

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(Ind2).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(Ind2).FreeUnitName
            End If

            If vchData.GridInfoConsumed(Ind2).ConFTypeAU = 0 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(Ind2).ConFTypeAU = 1 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value
            End If

            If vchData.GridInfoConsumed(Ind2).ConFTypeSU = 0 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfoConsumed(Ind2).ConFTypeSU = 1 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value
            End If

            If vchData.GridInfoConsumed(Ind2).ConFTypeSU = 2 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value
            End If

            If vchData.GridInfoConsumed(Ind2).ConFTypeSU = 3 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value
            End If
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(Ind2).ItemDisStrature
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(Ind2).ItemMarkStrature

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(Ind2).MatCentName

            'ADD FIELD IMPORTED
            If IsArray(udtAddFieldMultiple_Details(Ind2).Info) Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(Ind2).Info(0).AddfldNumber1
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(Ind2).Info(0).AddfldNumber2
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(Ind2).Info(0).AddfldNumber3
            End If
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ind2).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            'Property for Header
            tmpUdtVchInfo(Ind2).AddFld = vchData.GridInfoConsumed(Ind2).AddFld
            ' tmpUdtVchInfo is written at the consumed index. For each index that has a consumed
            ' row, the entry filled by the item loop at that index now holds the consumed row's
            ' additional fields and descriptions.
            tmpUdtVchInfo(Ind2).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc1
            tmpUdtVchInfo(Ind2).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc2
            tmpUdtVchInfo(Ind2).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc3
            tmpUdtVchInfo(Ind2).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc4
            tmpUdtVchInfo(Ind2).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc5
            tmpUdtVchInfo(Ind2).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc6
            tmpUdtVchInfo(Ind2).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc7
            tmpUdtVchInfo(Ind2).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc8
            tmpUdtVchInfo(Ind2).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc9
            tmpUdtVchInfo(Ind2).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc10
            tmpUdtVchInfo(Ind2).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc11
            tmpUdtVchInfo(Ind2).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc12
            tmpUdtVchInfo(Ind2).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc13
            tmpUdtVchInfo(Ind2).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc14
            tmpUdtVchInfo(Ind2).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc15
            tmpUdtVchInfo(Ind2).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc16
            tmpUdtVchInfo(Ind2).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc17
            tmpUdtVchInfo(Ind2).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc18
            tmpUdtVchInfo(Ind2).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc19
            tmpUdtVchInfo(Ind2).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(Ind2).Desc20
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(Ind2).Para1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(Ind2).Para2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(Ind2).Para3
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(Ind2).Para4
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(Ind2).Para5
            ' Amounts and rates follow the item-row formatting: currency decimals for the net
            ' amount, two decimals for GST, list prices, discounts and their amounts, and the
            ' item-discount setting for markups.
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).IGSTPer, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).CGSTPer, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).SGSTPer, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).SGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).ListPriceAU, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).ListPriceSU, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Discount1, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Discount2, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Discount3, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Discount4, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Discount5, 2)
            discountDecimalsetting(Ind2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).DisAmt1, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).DisAmt2, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).DisAmt3, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).DisAmt4, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).DisAmt5, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markamt1, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markamt2, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markamt3, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markamt4, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).Markamt5, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).TotalDiscount, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).TotalMarkup, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).SGSTAmt, 2)


            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).ItemMRP, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(Ind2).PerUnitSelectionName
            ' Unlike the item rows, the consumed rate per unit is formatted with two decimals, and
            ' the three unit tests are separate If blocks, so a later match replaces an earlier
            ' one when two unit names are equal. Example: main and alternate both 'Pcs', with
            ' PerUnitSelection 'Pcs', end with the alternate list price.
            If KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceMU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceAU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(Ind2).TotalDiscount
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(Ind2).AfterDiscount
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(Ind2).TotalMarkup
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ind2).AmtBeforeTax, 2)
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(Ind2).TaxAmt
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(Ind2).HSNCode
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(Ind2).TaxType
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(Ind2).Saleman1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(Ind2).Saleman2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(Ind2).Saleman3

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(Ind2).SalemanMode1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(Ind2).SalemanMode2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(Ind2).SalemanMode3

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(Ind2).SalemanPer1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(Ind2).SalemanPer2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(Ind2).SalemanPer3

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(Ind2).SalemanAmt1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(Ind2).SalemanAmt2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(Ind2).SalemanAmt3

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(Ind2).SpcSalemanApplied1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(Ind2).SpcSalemanApplied2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(Ind2).SpcSalemanApplied3

            ' The same 0 to 4 tax-type labels as for the item rows are used, again read from
            ' udtInventryGridDetails at the consumed index.
            If udtInventryGridDetails(Ind2).TaxType = 0 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(Ind2).TaxType = 1 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(Ind2).TaxType = 2 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(Ind2).TaxType = 3 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(Ind2).TaxType = 4 Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxType).Value = "Taxable"
            End If


            ' Multi-currency values come from udtInventryGridDetails at the consumed index, the
            ' same entries the item row with that index read.
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(Ind2).AmtBeforTax_MultiCurr
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).IGSTAmt_MultiCurr

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).CessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).ACessIGSTAmt_MultiCurr

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).CGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).SGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).TaxAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(Ind2).NetAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(Ind2).CurrencyCode
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(Ind2).CurrencyRate

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(Ind2).DiscountAccount1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(Ind2).DiscountAccount2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(Ind2).DiscountAccount3
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(Ind2).DiscountAccount4
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(Ind2).DiscountAccount5

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(Ind2).MarkupAccount1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(Ind2).MarkupAccount2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(Ind2).MarkupAccount3
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(Ind2).MarkupAccount4
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(Ind2).MarkupAccount5

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(Ind2).DiscountAmount1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(Ind2).DiscountAmount2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(Ind2).DiscountAmount3
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(Ind2).DiscountAmount4
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(Ind2).DiscountAmount5

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(Ind2).MarkupAmount1
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(Ind2).MarkupAmount2
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(Ind2).MarkupAmount3
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(Ind2).MarkupAmount4
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(Ind2).MarkupAmount5


            ' Consumed rows always take the stored original tax categories; the 'Against Packing'
            ' rate lookup is applied to item rows only.
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(Ind2).ItemOrginalTaxCategory_IGST
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(Ind2).ItemOrginalTaxCategory_CGST
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(Ind2).ItemOrginalTaxCategory_SGST

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(Ind2).AccPostTax_IGST
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(Ind2).AccPostTax_CGST
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(Ind2).AccPostTax_SGST

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(Ind2).ItemAfterBSundryAdjustment
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(Ind2).ItemMultiPriceLst

            ' Here only a stored index of -10 is turned into 0; a single-entry list does not force
            ' 0 as it does for item rows. Example: one entry and stored index 1 leave the cells as
            ' written before, because 1 is not below the count.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                If vchData.GridInfoConsumed(Ind2).ItemMultiPriceLst = -10 Then
                    vchData.GridInfoConsumed(Ind2).ItemMultiPriceLst = 0
                End If
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(Ind2).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(Ind2).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(Ind2).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' The same costing replacement is used as for item rows, but GridCellEditCalculate is
            ' called with row 0 and False instead of the consumed row index and True.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(Ind2).ItemCode, vchData.GridInfoConsumed(Ind2).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            End If

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(Ind2).GrdTag_RefGrpName
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(Ind2).GrdTag_RefGrpCreditDays)

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfoConsumed(Ind2).NotionalAmt
            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_NotionalPer).Value = vchData.GridInfoConsumed(Ind2).NotionalPer

            KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(Ind2).ItemSerialNo


            ' Consumed records in tran2 use SrNo = Ind2 + 1000, so they never share a key with
            ' item rows, which use 0 to 999. For example, the third consumed item is SrNo 1002.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & Ind2 + 1000, 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo)" & " " & "VALUES" & " "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & Ind2 + 1000 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' Clears BSunOtherNature for all tran2 records of this FormID again, once per consumed
            ' row.
            tmpQry_vchdata = "UPDATE tran2" & " " & "SET " & " BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Applies the same posting and unit-code update as for item rows, addressed by the
            ' offset SrNo. Consumed rows get no cess posting update.
            tmpQry_vchdata = _
           "UPDATE tran2" & " " & _
           "SET ItemAccountPost" & " = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " & _
           "AccPostName" & " = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(Ind2).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " & _
           "SubUnit" & " = " & vchData.GridInfoConsumed(Ind2).SubUnit & ", " & _
           "AltUnit" & " = " & vchData.GridInfoConsumed(Ind2).AltUnit & ", " & _
           "MainUnit" & " = " & vchData.GridInfoConsumed(Ind2).MainUnit & ", " & _
           "PerUnitSelection" & " = " & vchData.GridInfoConsumed(Ind2).MainUnit & ", " & _
           "UnitSelection" & " = " & vchData.GridInfoConsumed(Ind2).MainUnit & ", " & _
           "FreeUnit" & " = " & vchData.GridInfoConsumed(Ind2).MainUnit & ", " & _
           "MatCentCode" & " = " & vchData.GridInfoConsumed(Ind2).MatCentCode & _
           " where SrNo = " & Ind2 + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            tmpQry_vchdata = "UPDATE tran2" & " " & "SET " & "NotionalCalculateOn" & " = " & GlobalTmpNotionalCalOn & " where SrNo = " & Ind2 + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' UpdateRowSetting_Consumed runs for the row with the item-name column, and then the
            ' additional-field update runs with the consumed index.
            UpdateRowSetting_Consumed(Ind2, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(Ind2)

            ' Bin records for consumed rows use GridSrNo = index + 1001, so the first consumed row
            ' is 1001 and never collides with item rows, which use 1 to 1000. The quantity sums
            ' and the choice of bins follow the item-row rules.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(Ind2).Cells(0)
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & "VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", " & _
         "1" & "  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
         C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
         C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         "0" & "," & "0" & ") ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem " & "VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", " & _
         "1" & "  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
         C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
         C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
         "0" & "," & "0" & ") ", 1)
            End If

        Next

        ' This is a final pass over the consumed grid, after all rows are in place: each row is
        ' recalculated from its main-quantity column and its settings are updated again. It stops
        ' at the first row whose item-name cell is Nothing or whose stored ItemCode is 0, since
        ' comparing a number with Nothing tests for zero.
        Ind2 = 0
        Dim r As Integer

        For r = 0 To 999
            Ind2 = r
            If KpGridConsumed.Grid.Rows(r).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            If vchData.GridInfoConsumed(r).ItemCode = Nothing Then Exit For
            GridEditCalculate_Consumed(GrdTag_MainQty, Ind2, True)
            UpdateRowSetting_Consumed(Ind2, GrdTag_ItmName, 0)
        Next

        End If

        ' Total labels follow the same sign rule as the grids. With free quantities enabled, the
        ' quantity label reads quantity '+' free quantity; for example, stored totals -10 and -2
        ' under type 9 show 10+2 in the quantity format. The alternate and sub total label appears
        ' only when alternate units are enabled, and it adds the sub total when sub units are
        ' enabled too. The amount label is never negated. For types outside both lists, only the
        ' net total is written.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) _
              & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            End If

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
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) _
                              & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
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

        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' The stored totals shown above are then recomputed. Totals and GST are refreshed in turn,
        ' with recbillsun(0, 0) between two rounds, so the last GST and total refresh runs after
        ' the bill sundries have been recalculated.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        recbillsun(0, 0)

        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Both grids are left with their first cell current after the per-row moves made during
        ' the load. KpGridConsumed must have a row 0 even when no consumed items were loaded.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)


    End Sub
End Class
