' Fills an inventory voucher form from one or more pending source vouchers.
' LoadPendingVchData_Workorder picks a loader by vchData.RectypeAdjustID, or else by the captions
' in txtType2 and txtMode together with InventryVchtype. The loader returns header structures
' whose item, consumed-item and bill-sundry arrays are copied into vchData. Each item is then
' written into a KpGridW1 row and mirrored into the tran2 and VchBinItem tables keyed by FormID,
' and the rows are recalculated. The bill-sundry grid KpGridW2 is filled next, then KpGridConsumed
' when consumed items were loaded, using row numbers offset by 1000. GST, bill sundries and the
' total labels are recomputed at the end.
#Region "Imports"
Imports GALRAZO.MasterStuctures
Imports GALRAZO.InventryVoucherUDT
Imports System.XML
Imports System.Data.SqlClient
Imports System.Windows.Forms
#End Region

Partial Public Class frmInventryVch_ReStr
#Region "Load Pending Data & Data Save Form Database"


    ''' <summary>
    ''' Loads the pending voucher or vouchers named in PendingVchCode into this form, writing the
    ''' grids row by row from row 0. The four string arguments go unchanged to whichever loader is
    ''' chosen. The generic loader gets an empty string as its last argument, where the work-order
    ''' loaders get FormID. All parameters are ByRef, but none is reassigned here. The method relies
    ''' on form state set beforehand: vchData.RectypeAdjustID, InventryVchtype, ModVchCode, FormID
    ''' and the captions of txtType2 and txtMode.
    ''' </summary>
    Private Sub LoadPendingVchData_Workorder(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        ' Header used for the main item grid, bill sundries, sale type and billing details. Every
        ' branch that calls a loader assigns it, except the RectypeAdjustID 50 branch.
        Dim SaleVchTranHeader_TMP As TranSaleVchHeaderDetails
        ' Header whose GridInfoConsumed feeds the consumed-items grid. Only the RectypeAdjustID 50
        ' branch and the branch for 41 with voucher type 8 assign it.
        Dim Workorder_VchTranHeader_TMP As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        ' Holds the row index used by the recalculation passes that run after the grids are
        ' filled.
        Dim InsCount As Integer
        Dim PendingVchCodeA() = Split(PendingVchCode, ",")
        Dim PendingItemSrnoA() = Split(PendingItemSrno, ",")
        ' Branches are tested in order and the first match wins, so a matching RectypeAdjustID
        ' takes precedence over any caption in txtType2. Each RectypeAdjustID branch passes its
        ' own ID on as the loader's fourth argument. The caption-based branches further down
        ' translate a caption into such a number instead.
        If vchData.RectypeAdjustID = 1 Then
            ' Generic loader from MasterStuctures. It receives an empty string in the last
            ' position, where the work-order loaders receive FormID.
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 1, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 50 Then
            ' ID 50 loads only the consumed-item header. SaleVchTranHeader_TMP is not assigned on
            ' this path, so the main-grid, bill-sundry, sale-type and billing copies below read it
            ' as it stands.
            Workorder_VchTranHeader_TMP = LoadPendingSaleInvVch_ref_Consumd_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 50, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 2 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 2, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 45 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 45, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 16 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 17 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 3 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 3, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 5 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 11 Then
            SaleVchTranHeader_TMP = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 4 Then
            SaleVchTranHeader_TMP = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 5 Then
            SaleVchTranHeader_TMP = LoadPendingSaleInvVch_ref_Workorder_2jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 8 Then
            SaleVchTranHeader_TMP = LoadPendingSaleInvVch_ref_Workorder_2jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            ' Takes the same arguments as the call above, so the main and consumed headers come
            ' from the same pending vouchers and item serial numbers.
            Workorder_VchTranHeader_TMP = LoadPendingSaleInvVch_ref_Consumd_Workorder_2jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 Then
            ' ID 41 with a voucher type not listed above uses the generic loader with code 41.
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 18 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 18, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 21 Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 21, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Quote" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Open Quote" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Requisition" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 38, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Indent" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 37, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Production Order" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 39, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Order" Then
            ' Order-based captions call no loader. Jumping to the label has the same effect as no
            ' branch matching: the headers keep whatever they hold at this point.
            GoTo SalTenSelect
        ElseIf txtType2.TextBox1.Text = "Against Open Order" Then
            GoTo SalTenSelect
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10) Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Challan" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against RGP In" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 23, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against RGP Out" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 6, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtType2.TextBox1.Text = "Challan Reversal" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtType2.TextBox1.Text = "Challan Reversal" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Requisition" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 15, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Received after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 20, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 39) And txtType2.TextBox1.Text = "Jobwork Transfer" And txtType2.TextBox1.Text = "Against Job Order" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Issued after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 2) And txtType2.TextBox1.Text = "Against Job Work" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 29, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 9) And txtType2.TextBox1.Text = "Against Job Work" Then
            SaleVchTranHeader_TMP = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 12, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If
' Every path continues here and copies the loaded headers into vchData. This includes the jumps
' above and the case where no branch matched.
SalTenSelect:
        ' vchData now holds the item, consumed-item and bill-sundry arrays that every later step
        ' reads. The grids are filled from these copies, not from the temporary headers.
        vchData.GridInfo = SaleVchTranHeader_TMP.GridInfo
        ' GridInfoConsumed comes from the consumed header. Whether the consumed grid is filled
        ' later depends on whether this copy is an array.
        vchData.GridInfoConsumed = Workorder_VchTranHeader_TMP.GridInfoConsumed
        vchData.GridBSInfo = SaleVchTranHeader_TMP.GridBSInfo
        ' Salesman fields come from the form's own udtVchSalemanDetail rather than from the loaded
        ' header, so the salesmen already chosen on this form are kept.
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
        ' The sale or purchase type comes from the loaded voucher. Its name is shown through
        ' MasterCode2Name, and STypes is reloaded from it.
        vchData.SalePurType = SaleVchTranHeader_TMP.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        ' For voucher type 5 the sale-type handler is not run here. It still runs for every type
        ' near the end, after all rows are loaded.
        If InventryVchtype <> 5 Then
            Call OnEnterSTPT_Type()
        End If


        ' Billing details are copied field by field from the loaded header into vchData and then
        ' mirrored into udtVchGSTReportDetail. Both structures end up carrying the same 13 party
        ' fields.
        vchData.udtBillingDetail.AadharNo = SaleVchTranHeader_TMP.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = SaleVchTranHeader_TMP.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = SaleVchTranHeader_TMP.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = SaleVchTranHeader_TMP.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = SaleVchTranHeader_TMP.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = SaleVchTranHeader_TMP.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = SaleVchTranHeader_TMP.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = SaleVchTranHeader_TMP.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = SaleVchTranHeader_TMP.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = SaleVchTranHeader_TMP.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = SaleVchTranHeader_TMP.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = SaleVchTranHeader_TMP.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = SaleVchTranHeader_TMP.udtBillingDetail.TypeDealer
        ' The GST report copy is read from vchData after the assignments above, so it reflects the
        ' loaded party.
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
        ' Counts the loaded items: i ends at the index of the first slot whose ItemCode is 0. It
        ' is used only as the progress-bar denominator. For example, three items in slots 0 to 2
        ' and a zero in slot 3 give i = 3.
        Dim i As Integer
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For
        Next
        Dim k As Integer
        ' Main fill loop: one grid row per item slot, stopping at the first ItemCode of 0. Item
        ' slots must therefore be contiguous from slot 0, and an empty first slot leaves the grid
        ' untouched.
        For k = 0 To 999

            If vchData.GridInfo(k).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfo(k).ItemName
            ' Only the first item's picture is shown. Its path is ImgItmFolder, a backslash, the
            ' item name and .jpg. For an item named Bolt in folder Images this is Images\Bolt.jpg.
            If k = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = "" & GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If k = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = "" & GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            ' Progress is k out of i items as a percentage, so k = 2 of i = 4 gives 50. DoEvents
            ' lets the form repaint and handle input while the loop runs.
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = (k * 100) / i
            Application.DoEvents()
            ' Tracking ID, aliases and account post name are shown as loaded. The account post
            ' name is converted back to a code when the tran2 row is written.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TrackingID).Value = vchData.GridInfo(k).TrackID
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(k).ItemAliasName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfo(k).ItemAlias
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(k).AccPostName_name
            KpGridW1.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(k).ItemPriceCategory
            ' The item group column shows the name of the item's parent group, resolved from item
            ' code to group code to name.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(k).ItemCode))
            ' Voucher types fall into two groups that fix the sign of the displayed free
            ' quantities. For 9, 11, 12, 40, 41, 5, 31, 26 and 10 the stored values are negated.
            ' For 2, 32, 8, 6, 4, 39, 13, 27 and 3 they are shown as stored. Any other type leaves
            ' these cells unset. A stored FreeMU of -3 shows as 3 in the first group and -3 in the
            ' second.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU * (-1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU * (-1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU
            End If
            ' Conversion factors are shown with the configured alternate-unit and sub-unit
            ' decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' List price, rate, BCN and the five parameter columns are written as loaded. The
            ' parameters are written again after the descriptions.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(k).ListPriceAllUnit
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(k).RatePerUnit
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfo(k).BCN
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5
            ' Applies the same sign rule as above, now to the free alternate-unit quantity.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The raw sub-unit conversion type is stored first. It is replaced below by a unit
            ' ratio text when it is 0 to 3.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(k).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Prices use ItemPriceDecimal. Main, alternate and sub quantities each use their own
            ' configured decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' Unit holds the unit the row is entered in. It decides which quantity the Qty column
            ' shows below.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfo(k).GrdTag_UnitName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(k).MainUnitName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(k).AltUnitName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(k).SubUnitName

            ' Work-order vouchers always display quantities in the main unit, so Qty then takes
            ' MainQty.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
            End If




            ' Qty shows the quantity that matches the row's Unit: MainQty for the main unit,
            ' AltQty for the alternate unit and SubQty for the sub unit. When Unit matches none of
            ' them, Qty is left as it was. A row with Unit Box, MainUnit Pcs and AltUnit Box takes
            ' AltQty with AltQtyDecimal.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' FreeQty is now quantity-formatted and negated, replacing the raw FreeMU written
                ' at the start of the row.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName
            End If
            ' Alternate conversion type 0 is shown as alternate over main, and 1 as main over
            ' alternate. With AltUnit Box and MainUnit Pcs, type 0 gives Box/Pcs.
            If vchData.GridInfo(k).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(k).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
            End If
            ' Sub-unit conversion types: 0 is sub over alternate, 1 alternate over sub, 2 sub over
            ' main and 3 main over sub. Any other value keeps the raw number stored above.
            If vchData.GridInfo(k).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfo(k).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfo(k).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(k).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
            End If
            ' Discount structure, markup structure and material centre name are written as loaded.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(k).ItemDisStrature
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(k).ItemMarkStrature
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfo(k).MatCentName
            ' Additional numeric fields are filled only when the row's Info array exists, and only
            ' its first entry is used.
            If IsArray(udtAddFieldMultiple_Details(k).Info) = True Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3
            End If
            ' Rewrites the three free cells with quantity formatting and the group's sign. This
            ' replaces the unformatted values written earlier in the loop.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Additional fields and descriptions Desc1 to Desc20 go into tmpUdtVchInfo(k), the
            ' descriptions into slots 0 to 19 of ItemDesc. They are kept in that array, not in
            ' grid cells.
            tmpUdtVchInfo(k).AddFld = vchData.GridInfo(k).AddFld
            tmpUdtVchInfo(k).ItemDesc(0).DesciptionValue = vchData.GridInfo(k).Desc1
            tmpUdtVchInfo(k).ItemDesc(1).DesciptionValue = vchData.GridInfo(k).Desc2
            tmpUdtVchInfo(k).ItemDesc(2).DesciptionValue = vchData.GridInfo(k).Desc3
            tmpUdtVchInfo(k).ItemDesc(3).DesciptionValue = vchData.GridInfo(k).Desc4
            tmpUdtVchInfo(k).ItemDesc(4).DesciptionValue = vchData.GridInfo(k).Desc5
            tmpUdtVchInfo(k).ItemDesc(5).DesciptionValue = vchData.GridInfo(k).Desc6
            tmpUdtVchInfo(k).ItemDesc(6).DesciptionValue = vchData.GridInfo(k).Desc7
            tmpUdtVchInfo(k).ItemDesc(7).DesciptionValue = vchData.GridInfo(k).Desc8
            tmpUdtVchInfo(k).ItemDesc(8).DesciptionValue = vchData.GridInfo(k).Desc9
            tmpUdtVchInfo(k).ItemDesc(9).DesciptionValue = vchData.GridInfo(k).Desc10
            tmpUdtVchInfo(k).ItemDesc(10).DesciptionValue = vchData.GridInfo(k).Desc11
            tmpUdtVchInfo(k).ItemDesc(11).DesciptionValue = vchData.GridInfo(k).Desc12
            tmpUdtVchInfo(k).ItemDesc(12).DesciptionValue = vchData.GridInfo(k).Desc13
            tmpUdtVchInfo(k).ItemDesc(13).DesciptionValue = vchData.GridInfo(k).Desc14
            tmpUdtVchInfo(k).ItemDesc(14).DesciptionValue = vchData.GridInfo(k).Desc15
            tmpUdtVchInfo(k).ItemDesc(15).DesciptionValue = vchData.GridInfo(k).Desc16
            tmpUdtVchInfo(k).ItemDesc(16).DesciptionValue = vchData.GridInfo(k).Desc17
            tmpUdtVchInfo(k).ItemDesc(17).DesciptionValue = vchData.GridInfo(k).Desc18
            tmpUdtVchInfo(k).ItemDesc(18).DesciptionValue = vchData.GridInfo(k).Desc19
            tmpUdtVchInfo(k).ItemDesc(19).DesciptionValue = vchData.GridInfo(k).Desc20
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5

            ' Net amount uses the currency decimal setting. GST rates and amounts, alternate and
            ' sub list prices and discount rates are fixed at 2 decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTPer, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTPer, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTPer, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceAU, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceSU, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount1, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount2, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount3, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount4, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount5, 2)

            ' Runs after the five discount rates for row k are written and before the markups.
            discountDecimalsetting(k)

            ' Markup rates use ItemDiscountPriceDecimal. The discount and markup amounts that
            ' follow use 2 decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)



            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt1, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt2, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt3, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt4, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt5, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt1, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt2, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt3, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt4, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt5, 2)
            ' Total discount and total markup are written here formatted. Further down they are
            ' rewritten with the unformatted loaded values, which is what the cells finally hold.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalDiscount, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalMarkup, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(k).ItemMRP, 2)


            ' The all-unit net price is written again in item-price format before the per-unit
            ' rate is chosen.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(k).PerUnitSelectionName
            ' Rate per unit follows PerUnitSelection. It takes the list price of whichever unit,
            ' main, alternate or sub, that name equals, read back from the cells just filled. A
            ' row priced per sub unit takes ListPriceSU. If no unit matches, the rate written
            ' earlier stays.
            If KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Net prices per main, alternate and sub unit use ItemPriceDecimal.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' These totals, the tax amount, the HSN code and the tax type are written unformatted,
            ' as loaded.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(k).TotalDiscount
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(k).AfterDiscount
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(k).TotalMarkup
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(k).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(k).TaxAmt
            KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(k).HSNCode
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = vchData.GridInfo(k).TaxType


            ' Per-row salesman names, modes, percentages, amounts and applied flags come from the
            ' loaded item. The voucher-level salesman was copied from the form earlier.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(k).Saleman1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(k).Saleman2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(k).Saleman3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(k).SalemanMode1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(k).SalemanMode2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(k).SalemanMode3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(k).SalemanPer1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(k).SalemanPer2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(k).SalemanPer3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(k).SalemanAmt1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(k).SalemanAmt2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(k).SalemanAmt3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(k).SpcSalemanApplied1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(k).SpcSalemanApplied2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(k).SpcSalemanApplied3

            ' Tax type text is taken from udtInventryGridDetails(k), not from vchData, and
            ' overwrites the value set above. 0 is Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST
            ' and 4 Taxable. Any other value keeps the loaded one.
            If udtInventryGridDetails(k).TaxType = 0 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(k).TaxType = 1 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(k).TaxType = 2 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(k).TaxType = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(k).TaxType = 4 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Taxable"

            End If

            ' Multi-currency amounts, currency code and rate also come from
            ' udtInventryGridDetails(k), unformatted.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(k).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(k).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(k).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(k).CurrencyCode
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(k).CurrencyRate

            ' Account names for each of the five discount and markup slots, copied as loaded.
            ' Their amounts follow.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(k).DiscountAccount1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(k).DiscountAccount2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(k).DiscountAccount3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(k).DiscountAccount4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(k).DiscountAccount5
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(k).MarkupAccount1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(k).MarkupAccount2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(k).MarkupAccount3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(k).MarkupAccount4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(k).MarkupAccount5

            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(k).DiscountAmount1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(k).DiscountAmount2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(k).DiscountAmount3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(k).DiscountAmount4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(k).DiscountAmount5

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(k).MarkupAmount1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(k).MarkupAmount2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(k).MarkupAmount3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(k).MarkupAmount4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(k).MarkupAmount5

            ' Original tax categories and GST posting accounts per tax head, then the cess posting
            ' values. The cess values are also written into tran2 below.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(k).AccPostTax_IGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(k).AccPostTax_CGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(k).AccPostTax_SGST

            KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameACess

            ' The row's bill-sundry adjustment and the loaded price-list index.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(k).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
            ' For the listed captions the price-list index is left as loaded and no list selection
            ' happens. For all other captions the index is resolved against txtFindIDPostion.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                ' When only one price list exists, or the index is -10, the index in vchData is
                ' reset to 0, so the first list entry is picked.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(k).ItemMultiPriceLst = -10 Then

                    vchData.GridInfo(k).ItemMultiPriceLst = 0

                End If

                ' The index is applied only when it is below the list count. With 3 lists, index 2
                ' selects the third and its text becomes the price-list name, while index 3 leaves
                ' both cells as they were. SelectedIndex changes the form's list box, which ends
                ' on the last row's choice.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(k).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(k).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If

            End If
            ' For type 5 against an indent, the list price is replaced by C_MS.ItemCosting for the
            ' item, MatCentCode, voucher date and the Qty shown. The all-unit net price is set to
            ' it, and row k is recalculated from the list-price cell. Qty must hold a value CDbl
            ' can convert.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then

                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(k).ItemCode, vchData.GridInfo(k).MatCentCode, vchData.VchDate, CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value), 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value), 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, k, True)
            End If


            ' Writes the reference group name and its credit days. Val turns a credit-days value
            ' that does not start with a number into 0.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(k).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(k).GrdTag_RefGrpCreditDays)



            ' Notional values go through CDbl, which raises an error for a value it cannot
            ' convert.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(k).NotionalAmt)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(k).NotionalPer)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(k).ItemSerialNo

            ' Makes sure tran2 has a row for this form and grid row. When the query by FormID and
            ' SrNo k finds no record, a row holding just those two keys is inserted, so the
            ' updates below always have a target.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & k, 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & k & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' This update has no SrNo filter, so BSunOtherNature is reset to 0 on every tran2 row
            ' of this form, once per item.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = " & 0 & "  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Writes the row's codes into tran2. The account post name in the grid is converted to
            ' its code through MasterName2Code and stored in both ItemAccountPost and AccPostName.
            ' PerUnitSelection, UnitSelection and FreeUnit all receive the main unit code,
            ' whatever unit the grid row shows.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfo(k).SubUnit & ", AltUnit = " & vchData.GridInfo(k).AltUnit & ", MainUnit = " & vchData.GridInfo(k).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(k).MainUnit & ", UnitSelection = " & vchData.GridInfo(k).MainUnit & ", FreeUnit = " & vchData.GridInfo(k).MainUnit & ", MatCentCode = " & vchData.GridInfo(k).MatCentCode & " where SrNo = " & k & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Cess posting values are placed into the statement straight from the grid cells,
            ' without quotes.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & k & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            '---Notional
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & k & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Row recalculation runs only after the tran2 row for k exists and holds the codes
            ' above.
            Update_GridValues(k, GrdTag_Qty, False, True, True, False)

            InsertModifyGridAddFeildChanges(k)
            ' Making row k current matters: the bin statements below take the row number and item
            ' from CurrentRow.Index, which now equals k.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(k).Cells(0)
            ' Deletes the row's earlier VchBinItem entry before inserting a new one, so repeated
            ' loads keep one bin entry per row. GridSrNo is one-based: row k is k + 1.
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' The bin entry stores item, material centre and two bin codes. It also stores main,
            ' alternate and sub quantities, each plus the displayed free quantity, so MainQty 10
            ' with FreeMU 2 stores 12, and the net amount three times. When txtMatCent2 is hidden,
            ' both bin codes are the material centre's default bin. Otherwise the second is
            ' MasterMC2BinDefCode of the party.
            If txtMatCent2.Visible = False Then
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

        Next k
        ' Second pass over the main items, run once every row and its tran2 entry exist. Each row
        ' is recalculated from its main quantity, then its row settings and additional fields are
        ' refreshed.
        Dim j As Integer
        InsCount = 0
        For j = 0 To 999
            InsCount = j
            ' InsCount is set before the exit test, so it ends equal to the number of items.
            If vchData.GridInfo(j).ItemCode = 0 Then Exit For
            GridEditCalculate(GrdTag_MainQty, InsCount, True)
            UpdateRowSetting(InsCount, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(InsCount)
        Next

        ' Fills the bill-sundry grid from up to 100 entries.
        For vvj = 0 To 99

            ' These checks stop the loop before any row is touched when no bill-sundry array was
            ' loaded, and otherwise at the first entry whose BSCode is 0.
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(vvj).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(vvj).BSundryName
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(vvj).Calculate
            ' Rate uses 2 decimals and amount uses the currency decimals. The two posting-account
            ' values also pass through currency formatting with 2 decimals.
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(vvj).Percentage, 2)
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(vvj).Calculate
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(vvj).BSType
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(vvj).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(vvj).AccountPost, 2)
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(vvj).AccountPartyPost, 2)
            ' BSPerRs selects the rate unit shown: a percentage shows as %, and per main,
            ' alternate or sub quantity as /MU, /AU or /SU. Any other value blanks both the unit
            ' and the rate, so such a sundry shows only its amount.
            If vchData.GridBSInfo(vvj).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(vvj).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(vvj).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(vvj).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAtRate).Value = ""
            End If
            ' Multi-currency amount, currency code, rate and adjustment are written unformatted.
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(vvj).BS_MultiCurrency
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(vvj).BS_CurrCode
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(vvj).BS_CurrRate
            KpGridW2.Grid.Rows(vvj).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(vvj).BS_Adjustment
            ' Non-affective sundries are marked in the row header: the entry at index 2 gets the
            ' header 3 *.
            If vchData.GridBSInfo(vvj).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(vvj).HeaderCell.Value = (vvj + 1) & " *".ToString
            End If
        Next


        ' Runs after the item and bill-sundry grids are filled and before the consumed grid.
        Call CallCmdTaxF4click()

        ' The consumed-items grid is filled only when a consumed array was loaded. It repeats the
        ' main-grid steps on KpGridConsumed, with the differences noted below.
        If IsArray(vchData.GridInfoConsumed) = True Then
        Dim jj As Integer
        ' Counts consumed items for the progress bar, as i does for the main grid.
        For jj = 0 To 999
            If vchData.GridInfoConsumed(jj).ItemCode = 0 Then Exit For
        Next
        ' Consumed fill loop, stopping at the first consumed item whose ItemCode is 0.
        For cc = 0 To 999
            If vchData.GridInfoConsumed(cc).ItemCode = 0 Then Exit For
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(cc).ItemName
            ' The item picture is set again from the first consumed item. When consumed items
            ' exist, the picture shows that item instead of the first main item.
            If cc = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = "" & GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If cc = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = "" & GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            KpBackScreen1.ProgBar.Visible = True
            ' Progress for consumed rows: cc = 1 of jj = 4 gives 25.
            KpBackScreen1.ProgBar.Value = (cc * 100) / jj
            Application.DoEvents()
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TrackingID).Value = vchData.GridInfoConsumed(cc).TrackID
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(cc).ItemAliasName
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(cc).ItemAlias
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(cc).AccPostName_name
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(cc).ItemPriceCategory
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(cc).ItemCode))
            ' Uses the same two voucher-type groups and sign rule for free quantities as the main
            ' grid.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(cc).FreeMU * (-1)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(cc).FreeMU * (-1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(cc).FreeMU
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(cc).FreeMU
            End If
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(cc).ListPriceAllUnit
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(cc).RatePerUnit
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(cc).BCN
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(cc).Para1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(cc).Para2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(cc).Para3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(cc).Para4
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(cc).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(cc).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Prices, quantities and units are formatted and assigned as in the main grid.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(cc).GrdTag_UnitName
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(cc).MainUnitName
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(cc).AltUnitName
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(cc).SubUnitName
            ' Work-order captions force the main unit here too.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value
            End If

            ' Qty is picked by matching the row's Unit to the main, alternate or sub unit, as in
            ' the main grid.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' Consumed free quantity is negated for the first voucher group.
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(cc).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(cc).FreeUnitName
            End If
            ' Conversion-type texts use the same codes as in the main grid.
            If vchData.GridInfoConsumed(cc).ConFTypeAU = 0 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(cc).ConFTypeAU = 1 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfoConsumed(cc).ConFTypeSU = 0 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfoConsumed(cc).ConFTypeSU = 1 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfoConsumed(cc).ConFTypeSU = 2 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfoConsumed(cc).ConFTypeSU = 3 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value
            End If
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(cc).ItemDisStrature
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(cc).ItemMarkStrature
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(cc).MatCentName
            ' Additional fields come from udtAddFieldMultiple_Details indexed by cc, as the main
            ' grid indexes it by k.
            If IsArray(udtAddFieldMultiple_Details(cc).Info) = True Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(cc).Info(0).AddfldNumber1
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(cc).Info(0).AddfldNumber2
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(cc).Info(0).AddfldNumber3
            End If
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeMU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(cc).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Descriptions go into tmpUdtVchInfo indexed by cc, as the main grid indexes it by k.
            tmpUdtVchInfo(cc).AddFld = vchData.GridInfoConsumed(cc).AddFld
            tmpUdtVchInfo(cc).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(cc).Desc1
            tmpUdtVchInfo(cc).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(cc).Desc2
            tmpUdtVchInfo(cc).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(cc).Desc3
            tmpUdtVchInfo(cc).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(cc).Desc4
            tmpUdtVchInfo(cc).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(cc).Desc5
            tmpUdtVchInfo(cc).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(cc).Desc6
            tmpUdtVchInfo(cc).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(cc).Desc7
            tmpUdtVchInfo(cc).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(cc).Desc8
            tmpUdtVchInfo(cc).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(cc).Desc9
            tmpUdtVchInfo(cc).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(cc).Desc10
            tmpUdtVchInfo(cc).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(cc).Desc11
            tmpUdtVchInfo(cc).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(cc).Desc12
            tmpUdtVchInfo(cc).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(cc).Desc13
            tmpUdtVchInfo(cc).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(cc).Desc14
            tmpUdtVchInfo(cc).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(cc).Desc15
            tmpUdtVchInfo(cc).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(cc).Desc16
            tmpUdtVchInfo(cc).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(cc).Desc17
            tmpUdtVchInfo(cc).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(cc).Desc18
            tmpUdtVchInfo(cc).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(cc).Desc19
            tmpUdtVchInfo(cc).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(cc).Desc20
            ' Parameter columns are written again here, as in the main grid.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(cc).Para1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(cc).Para2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(cc).Para3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(cc).Para4
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(cc).Para5
            ' Amount, GST and discount columns follow the main grid's formatting.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).IGSTPer, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).CGSTPer, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).SGSTPer, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).SGSTAmt, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).ListPriceAU, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).ListPriceSU, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Discount1, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Discount2, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Discount3, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Discount4, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Discount5, 2)

            ' Called with the consumed row index cc, as the main grid calls it with k.
            discountDecimalsetting(cc)

            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).DisAmt1, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).DisAmt2, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).DisAmt3, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).DisAmt4, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).DisAmt5, 2)
            ' Markup rates again use ItemDiscountPriceDecimal, and markup amounts and totals use 2
            ' decimals.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markamt1, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markamt2, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markamt3, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markamt4, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).Markamt5, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).TotalDiscount, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).TotalMarkup, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).SGSTAmt, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).ItemMRP, 2)


            ' Writes the all-unit net price and the per-unit selection name before the rate is
            ' chosen.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(cc).PerUnitSelectionName
            ' Rate per unit is chosen by PerUnitSelection as in the main grid. Here it is
            ' formatted with 2 decimals rather than ItemPriceDecimal, and made as three separate
            ' checks.
            If KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceMU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceAU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
            ' Net prices per unit use ItemPriceDecimal. Totals, tax amount, HSN code and tax type
            ' are written unformatted.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(cc).TotalDiscount
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(cc).AfterDiscount
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(cc).TotalMarkup
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(cc).AmtBeforeTax, 2)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(cc).TaxAmt
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(cc).HSNCode
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(cc).TaxType


            ' Per-row salesman columns are copied from the consumed item as loaded.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(cc).Saleman1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(cc).Saleman2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(cc).Saleman3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(cc).SalemanMode1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(cc).SalemanMode2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(cc).SalemanMode3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(cc).SalemanPer1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(cc).SalemanPer2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(cc).SalemanPer3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(cc).SalemanAmt1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(cc).SalemanAmt2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(cc).SalemanAmt3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(cc).SpcSalemanApplied1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(cc).SpcSalemanApplied2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(cc).SpcSalemanApplied3
            ' Tax type text again comes from udtInventryGridDetails, here indexed by cc, with the
            ' same five codes.
            If udtInventryGridDetails(cc).TaxType = 0 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(cc).TaxType = 1 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(cc).TaxType = 2 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(cc).TaxType = 3 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(cc).TaxType = 4 Then
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxType).Value = "Taxable"

            End If
            ' Multi-currency values also come from udtInventryGridDetails indexed by cc.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(cc).AmtBeforTax_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(cc).IGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(cc).CessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(cc).ACessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(cc).CGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(cc).SGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(cc).TaxAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(cc).NetAmt_MultiCurr
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(cc).CurrencyCode
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(cc).CurrencyRate
            ' Discount and markup account names and amounts are copied as loaded.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(cc).DiscountAccount1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(cc).DiscountAccount2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(cc).DiscountAccount3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(cc).DiscountAccount4
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(cc).DiscountAccount5
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(cc).MarkupAccount1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(cc).MarkupAccount2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(cc).MarkupAccount3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(cc).MarkupAccount4
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(cc).MarkupAccount5

            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(cc).DiscountAmount1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(cc).DiscountAmount2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(cc).DiscountAmount3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(cc).DiscountAmount4
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(cc).DiscountAmount5

            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(cc).MarkupAmount1
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(cc).MarkupAmount2
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(cc).MarkupAmount3
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(cc).MarkupAmount4
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(cc).MarkupAmount5
            ' Tax categories, GST posting accounts and adjustment as in the main grid. No cess
            ' posting cells are filled for consumed rows.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(cc).ItemOrginalTaxCategory_IGST
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(cc).ItemOrginalTaxCategory_CGST
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(cc).ItemOrginalTaxCategory_SGST
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(cc).AccPostTax_IGST
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(cc).AccPostTax_CGST
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(cc).AccPostTax_SGST
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(cc).ItemAfterBSundryAdjustment
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(cc).ItemMultiPriceLst
            ' Uses the same caption exclusions as the main grid. Here only an index of -10 is
            ' reset to 0; a single price list causes no reset.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                If vchData.GridInfoConsumed(cc).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(cc).ItemMultiPriceLst = 0
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(cc).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(cc).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(cc).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            ' Type 5 against an indent also re-costs the consumed row's list price from
            ' ItemCosting using the row's Qty, then calls GridCellEditCalculate.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then

                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(cc).ItemCode, vchData.GridInfoConsumed(cc).MatCentCode, vchData.VchDate, CDbl(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_Qty).Value), 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ListPriceMU).Value), 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            End If
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(cc).GrdTag_RefGrpName
            ' Reference group, notional values and item serial number are filled as in the main
            ' grid.
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(cc).GrdTag_RefGrpCreditDays)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(cc).NotionalAmt)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(cc).NotionalPer)
            KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(cc).ItemSerialNo

            ' Consumed rows use tran2 SrNo cc + 1000, which keeps them apart from main rows 0 to
            ' 999. Consumed row 0 is SrNo 1000.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & cc + 1000, 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & cc + 1000 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' Again resets BSunOtherNature on every tran2 row of the form.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = " & 0 & "  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Same code write-back as for main rows, addressed by SrNo cc + 1000. No cess update
            ' is made for consumed rows.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(cc).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(cc).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(cc).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(cc).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(cc).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(cc).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(cc).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(cc).MatCentCode & " where SrNo = " & cc + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' NotionalCalculateOn is set from the same global as for main rows.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & cc + 1000 & " and    FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Row settings use the consumed-grid variant, and additional-field changes are saved
            ' with cc.
            UpdateRowSetting_Consumed(cc, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(cc)
            ' Makes row cc current, because the bin statements take the row from CurrentRow.Index.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(cc).Cells(0)


            ' Consumed bin entries use GridSrNo index + 1001. Consumed row 0 is therefore 1001,
            ' one above its tran2 SrNo of 1000, matching the one-based numbering of main rows.
            Call C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
            ' Builds the bin entry as for main rows, choosing the second bin code by whether
            ' txtMatCent2 is visible.
            If txtMatCent2.Visible = False Then
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                Call C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If
        Next cc

        ' Second pass over consumed rows, recalculating each from its main quantity and refreshing
        ' its row settings.
        InsCount = 0
        For vbi = 0 To 999
            InsCount = vbi
            If KpGridConsumed.Grid.Rows(vbi).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            ' The pass stops at the first consumed row with an empty name cell or an ItemCode of
            ' 0.
            If vchData.GridInfoConsumed(vbi).ItemCode = 0 Then Exit For
            GridEditCalculate_Consumed(GrdTag_MainQty, InsCount, True)
            UpdateRowSetting_Consumed(InsCount, GrdTag_ItmName, 0)

        Next
        End If
        ' Total labels use the loaded FormsTotalLabels with the same voucher groups. The first
        ' group negates quantities. When free quantity is enabled, it shows quantity and free
        ' quantity as two numbers: stored -10 and -2 show as 10+2.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            ' Alternate and sub totals are shown only when alternate units are enabled. Enabling
            ' sub units adds an SU part.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            ' With stored alternate total -4 and sub total -40, the label reads AU 4 and SU 40
            ' after negation.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * (-1), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            ' The amount total is shown as stored in both groups; only quantities change sign.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty + vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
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
        ' Shows the net total from the loaded labels. The sale type is then reloaded and its
        ' handler run for every voucher type, and the GST information is saved.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        OnEnterSTPT_Type()
        InsertModifyGST_Info()

        ' Totals and GST are recomputed in this order: totals, GST, totals, then bill sundries
        ' through recbillsun(0, 0), then GST and totals again. The labels therefore end on values
        ' computed after the bill sundries.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Leaves each grid's current cell at its first row, with the main grid set last.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
    End Sub


#End Region

End Class
