' Loads earlier vouchers chosen for adjustment into the current inventory voucher form.
' LoadPendingVchData picks a loader and mode number from vchData.RectypeAdjustID, the txtType2 and
' txtMode texts and InventryVchtype. It copies the returned structure into vchData, then writes
' vchData into the item grid KpGridW1, the bill sundry grid KpGridW2 and, when consumed rows
' exist, KpGridConsumed. Each item row is mirrored into the temporary tran2 and VchBinItem tables
' under FormID, with consumed rows offset by 1000 and 1001. Rows are filled first and recalculated
' in a second pass, and the tax, bill sundry and total refreshes run last, after both grids are
' complete.
Option Strict Off
Option Explicit On

Imports ADODB
Imports BL
Imports Microsoft.Office.Interop
Imports System
Imports System.IO.Directory
Imports System.IO.Path
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Load Data from Pending Vch"
    ''' <summary>
    ''' Fills the form from the vouchers listed in PendingVchCode, a comma-separated string of
    ''' voucher codes such as "12,15". PendingItemSrno, PendingRefCode and ParaSrno are passed
    ''' unchanged to the loader. The one exception is the RectypeAdjustID 17 branch, which rebuilds
    ''' PendingRefCode from the database; because that argument is ByRef, the caller's variable then
    ''' holds the new list. Rows(I) is written directly and rows are never added, so KpGridW1 and
    ''' KpGridConsumed must already have a row for every loaded item, and KpGridW2 a row for every
    ''' bill sundry.
    ''' </summary>
    Private Sub LoadPendingVchData(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        ' Receives what the chosen loader returns: item rows, bill sundry rows, the sale or
        ' purchase type and the billing details. Every later step reads these through vchData. If
        ' no branch of the chain assigns it, its fields keep their default values.
        Dim rss_VchDetail As InventryVoucherUDT.TranSaleVchHeaderDetails
        ' Only the RectypeAdjustID 41 branch taken when InventryVchtype is 8 fills this. Its
        ' GridInfoConsumed feeds the consumed grid section, which runs only when that member turns
        ' out to be an array.
        Dim rss_ConsumedDetail As InventryVoucherUDT.TranSaleVchHeaderDetails
        ' Ends up as the number of loaded item rows, found by the counting loop before the grid is
        ' filled. It is the divisor for the progress bar percentage in the main row loop.
        Dim R As Integer
        Dim rs As Recordset
        Dim SrnoArrary() As String
        ' Splitting the voucher codes gives one entry per comma-separated part. Only the
        ' RectypeAdjustID 17 branch reads it, and it filters each part for numbers before the part
        ' goes into the query text.
        Dim VchCodeArray() As String = Split(PendingVchCode, ",")
        Dim ItemSorArray() As String = Split(PendingItemSrno, ",")
        Dim I, K, L2, m2, o, Ctr, ctr1 As Integer

        ' A client-side cursor is set on a fresh recordset. In the RectypeAdjustID 17 branch this
        ' variable is reassigned to the recordset the query returns, so these settings belong to
        ' an object that is no longer used there.
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The chain is tested top to bottom and only the first matching branch runs. Tests on
        ' vchData.RectypeAdjustID come first, so they win over any txtType2 text. After them come
        ' tests on the txtType2 text alone, then combinations with txtMode and InventryVchtype.
        ' Most branches differ only in the number passed as the fourth argument to
        ' LoadPendingSaleInvVch_ref_Others, which returns the whole voucher structure in one call.
        If vchData.RectypeAdjustID = 1 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 1, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 2 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 2, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 16 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 17 Then

            ' Branch 17 works out from the database which reference codes still carry quantity
            ' before it calls the loader, instead of passing the caller's PendingRefCode through.
            Dim qstr As String
            ' Starts with -1 so the IN list in the query is never empty, even when no part is
            ' numeric. Each numeric part is appended after CLng, so the input "12,abc,15" gives
            ' "-1,12,15". Non-numeric parts are dropped without notice.
            Dim safeVchCodes As String = "-1"
            For Each vchCodePart As String In VchCodeArray
                If IsNumeric(vchCodePart) Then safeVchCodes = safeVchCodes & "," & CLng(vchCodePart)
            Next

            ' The inner query takes every method 1 row of VchItemRef whose refcode appears on any
            ' of the given vouchers and sums MainQty, AltQty and SubQty per refcode, v6 and
            ' itemsrno. Scalar subqueries add, per refcode, the method 1 row's price (amount
            ' divided by MainQty), voucher code, item serial and para serial. The outer query sums
            ' again per refcode, v6 and those lookups, keeps groups whose main quantity is not
            ' zero, and orders by voucher, item serial and para serial. Each subquery must find a
            ' single row.
            qstr = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where    method = 1 and refcode in ( select refcode from vchitemref where    vchcode in (" & safeVchCodes & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as v1 where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"
            ' For example, a refcode whose method 1 rows hold main quantities of +10 and -4 sums
            ' to 6 and is returned. One with +10 and -10 sums to 0 and is left out, so only
            ' references with remaining quantity reach the loader.
            rs = C_EQ.RunSqlQueryReturn(qstr, 1)

            ' Seeded with -11 so the list is never empty. Each returned refcode is appended, so
            ' refcodes 7 and 9 give "-11,7,9". This overwrites the ByRef argument, and the caller
            ' sees the rebuilt list.
            PendingRefCode = "-11"
            Do While Not rs.EOF
                PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                rs.MoveNext()
            Loop

            ' The loader receives the refcode list rebuilt from the query, not the one the caller
            ' supplied.
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 3 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 3, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 5 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 44 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 44, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 8 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            ' Consumed rows come from a separate loader that takes the same arguments. Its
            ' GridInfoConsumed is the only source for the KpGridConsumed section further down.
            rss_ConsumedDetail = LoadPendingSaleInvVch_ref_Consumd_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 18 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 18, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 21 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 21, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Quote" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Open Quote" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Requisition" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 38, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Indent" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 37, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Production Order" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 39, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Order" Then
        ElseIf txtType2.TextBox1.Text = "Against Open Order" Then
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then ''AFTER Coversion of SALE INVOICES
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10) Then ''AFTER Coversion of PURCHASE INVOICES
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And vchData.RectypeAdjustID = 8 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And vchData.RectypeAdjustID = 25 Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against RGP In" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 23, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against RGP Out" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 6, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtType2.TextBox1.Text = "Challan Reversal" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 11 And txtType2.TextBox1.Text = "Challan Reversal" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Requisition" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 15, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Received after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 20, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 39 And txtType2.TextBox1.Text = "Jobwork Transfer" And txtType2.TextBox1.Text = "Against Job Order" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Issued after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
            rss_VchDetail = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 2 And txtType2.TextBox1.Text = "Against Job Charges" Then
            rss_VchDetail = LoadPendingSaleInvVch_ref_JobWorkSales_DLL(PendingVchCode, InventryVchtype, ModVchCode, 29, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 9 And txtType2.TextBox1.Text = "Against Job Work" Then
            rss_VchDetail = LoadPendingSaleInvVch_ref_JobWorkSales_DLL(PendingVchCode, InventryVchtype, ModVchCode, 12, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        End If

        ' Only the grid arrays, the sale or purchase type and the billing details are taken from
        ' the loaded structure. No other header field of vchData is assigned from it here.
        vchData.GridInfo = rss_VchDetail.GridInfo
        ' The consumed rows are copied before any test. The consumed section further down runs
        ' only when the copied member is an array.
        vchData.GridInfoConsumed = rss_ConsumedDetail.GridInfoConsumed
        vchData.GridBSInfo = rss_VchDetail.GridBSInfo

        ' The three salesman slots are copied from the form's own udtVchSalemanDetail, not from
        ' the loaded voucher. After a load they therefore hold whatever the form already had.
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

        ' The sale or purchase type code is taken from the loaded voucher, shown by name in
        ' txtSaleType, and used to load STypes. STypes is loaded again with the same code near the
        ' end, after both grids are filled.
        vchData.SalePurType = rss_VchDetail.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' Billing details are copied field by field from the loaded voucher. They are then
        ' mirrored into udtVchGSTReportDetail, so both structures hold the same party name,
        ' address lines, email, mobile, GST and PAN numbers, Aadhar number, state, dealer type and
        ' report basis.
        vchData.udtBillingDetail.AadharNo = rss_VchDetail.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = rss_VchDetail.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = rss_VchDetail.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = rss_VchDetail.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = rss_VchDetail.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = rss_VchDetail.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = rss_VchDetail.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = rss_VchDetail.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = rss_VchDetail.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = rss_VchDetail.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = rss_VchDetail.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = rss_VchDetail.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = rss_VchDetail.udtBillingDetail.TypeDealer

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


        ' Counts the loaded rows. The loop stops at the first row whose ItemCode is 0, which marks
        ' the end of the list, so R ends as that row's index. For example, three items at indexes
        ' 0 to 2 followed by an empty entry give R = 3. If all 1000 entries hold items, R finishes
        ' at 1000.
        For R = 0 To 999
            If vchData.GridInfo(R).ItemCode = 0 Then Exit For
        Next

        ' Main pass over the item rows, again stopping at the first ItemCode of 0. Each row is
        ' copied from vchData.GridInfo into KpGridW1 with the configured decimals and then
        ' mirrored into the temporary tables. Full recalculation of the rows is left to the second
        ' pass after this loop.
        For I = 0 To 999
            If vchData.GridInfo(I).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingID).Value = vchData.GridInfo(I).TrackID
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value = vchData.GridInfo(I).ItemName
            ' Only the first row sets the preview images. Each is set to the item name plus .jpg
            ' inside the configured item image folder, for example Bolt.jpg. A disabled image
            ' control is left alone.
            If I = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value & ".jpg"
            If I = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value & ".jpg"
            KpBackScreen1.ProgBar.Visible = True
            ' Shows the share of rows done so far, from this row's index and the row count R. With
            ' R = 4, row 1 shows 25 and row 3 shows 75. R is never 0 here, because with no items
            ' the loop exits before reaching this line.
            KpBackScreen1.ProgBar.Value = CInt((I * 100) / R)
            ' DoEvents lets the form repaint the progress bar and process pending messages during
            ' the long row loop. Other events of the form can therefore run while the grid is only
            ' partly filled.
            Application.DoEvents()
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(I).ItemAliasName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Alias).Value = vchData.GridInfo(I).ItemAlias
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(I).AccPostName_name
            KpGridW1.Grid.Rows(I).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(I).ItemPriceCategory
            ' The group column shows the name of the item's parent group. The item code is turned
            ' into its parent group code, and that code into a name.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(I).ItemCode))
            ' For this first group of voucher types, free quantities are multiplied by -1 for
            ' display, so a FreeMU of -2 shows as 2. The second group shows the value as loaded,
            ' and a type in neither group leaves these cells untouched. The same two groups decide
            ' the sign of every free quantity and total quantity shown later.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(I).FreeMU * -1.0#
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(I).FreeMU * -1.0#
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(I).FreeMU
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(I).FreeMU
            End If
            ' Conversion factors for the alternate and sub units are formatted with the decimals
            ' configured for those units, not the main quantity decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(I).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(I).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(I).ListPriceAllUnit
            KpGridW1.Grid.Rows(I).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(I).RatePerUnit
            KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value = vchData.GridInfo(I).BCN
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para1).Value = vchData.GridInfo(I).Para1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para2).Value = vchData.GridInfo(I).Para2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para3).Value = vchData.GridInfo(I).Para3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para4).Value = vchData.GridInfo(I).Para4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para5).Value = vchData.GridInfo(I).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeAU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(I).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(I).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeSU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' List price and net price use ItemPriceDecimal. Net price for all units is written
            ' again near the end of the row with the same format.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(I).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(I).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' Main, alternate and sub quantities each use their own decimal setting from
            ' ConfInventoryVij.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(I).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(I).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(I).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' Unit names are shown as text here. The unit codes themselves go to tran2 further
            ' down.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = vchData.GridInfo(I).GrdTag_UnitName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(I).MainUnitName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(I).AltUnitName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(I).SubUnitName
            ' Against Work Order forces the selected unit to the main unit, so the Qty column
            ' below takes MainQty for these vouchers.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value
            End If
            ' The Qty column shows the quantity in the unit the row's Unit cell names. That name
            ' is compared with the main, alternate and sub unit names in that order, so if two
            ' units share a name the earlier one wins. For example, a Unit of Box that equals the
            ' AltUnit name shows AltQty with AltQtyDecimal. If the unit matches none of the three,
            ' Qty is not set here. FreeQty is negated for this group, as in the free columns
            ' above.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(I).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(I).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(I).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(I).FreeQty * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(I).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(I).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(I).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(I).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(I).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(I).FreeUnitName
            End If

            ' ConFTypeAU sets the order of the alternate conversion label: 0 gives alternate over
            ' main and 1 gives main over alternate. With AltUnit Box and MainUnit Pcs that is
            ' Box/Pcs or Pcs/Box. Any other value leaves the cell as it was.
            If vchData.GridInfo(I).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(I).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value

            ' ConFTypeSU has four orders: 0 sub/alternate, 1 alternate/sub, 2 sub/main, 3
            ' main/sub. These text labels replace the numeric ConFTypeSU written into the same
            ' cell earlier in the row. For values outside 0 to 3, the number stays.
            If vchData.GridInfo(I).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(I).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(I).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(I).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value

            KpGridW1.Grid.Rows(I).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(I).ItemDisStrature
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(I).ItemMarkStrature

            ' Only the material centre name is shown. Its code goes to tran2 and VchBinItem
            ' further down.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = vchData.GridInfo(I).MatCentName

            'Additional Field
            If IsArray(udtAddFieldMultiple_Details(I).Info) = True Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(I).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(I).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(I).Info(0).AddfldNumber3
            End If


            ' The three free columns are written once more, all formatted with QtyDecimal under
            ' the same sign rule. These values replace the unformatted FreeMU and FreeQty written
            ' at the top of the row.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeMU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeAU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeSU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(I).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If


            ' Additional fields and item descriptions go to tmpUdtVchInfo rather than the grid.
            ' The numbering shifts by one, so Desc1 lands in ItemDesc(0) and Desc20 in
            ' ItemDesc(19); ItemDesc needs at least 20 entries.
            tmpUdtVchInfo(I).AddFld = vchData.GridInfo(I).AddFld

            tmpUdtVchInfo(I).ItemDesc(0).DesciptionValue = vchData.GridInfo(I).Desc1
            tmpUdtVchInfo(I).ItemDesc(1).DesciptionValue = vchData.GridInfo(I).Desc2
            tmpUdtVchInfo(I).ItemDesc(2).DesciptionValue = vchData.GridInfo(I).Desc3
            tmpUdtVchInfo(I).ItemDesc(3).DesciptionValue = vchData.GridInfo(I).Desc4
            tmpUdtVchInfo(I).ItemDesc(4).DesciptionValue = vchData.GridInfo(I).Desc5
            tmpUdtVchInfo(I).ItemDesc(5).DesciptionValue = vchData.GridInfo(I).Desc6
            tmpUdtVchInfo(I).ItemDesc(6).DesciptionValue = vchData.GridInfo(I).Desc7
            tmpUdtVchInfo(I).ItemDesc(7).DesciptionValue = vchData.GridInfo(I).Desc8
            tmpUdtVchInfo(I).ItemDesc(8).DesciptionValue = vchData.GridInfo(I).Desc9
            tmpUdtVchInfo(I).ItemDesc(9).DesciptionValue = vchData.GridInfo(I).Desc10
            tmpUdtVchInfo(I).ItemDesc(10).DesciptionValue = vchData.GridInfo(I).Desc11
            tmpUdtVchInfo(I).ItemDesc(11).DesciptionValue = vchData.GridInfo(I).Desc12
            tmpUdtVchInfo(I).ItemDesc(12).DesciptionValue = vchData.GridInfo(I).Desc13
            tmpUdtVchInfo(I).ItemDesc(13).DesciptionValue = vchData.GridInfo(I).Desc14
            tmpUdtVchInfo(I).ItemDesc(14).DesciptionValue = vchData.GridInfo(I).Desc15
            tmpUdtVchInfo(I).ItemDesc(15).DesciptionValue = vchData.GridInfo(I).Desc16
            tmpUdtVchInfo(I).ItemDesc(16).DesciptionValue = vchData.GridInfo(I).Desc17
            tmpUdtVchInfo(I).ItemDesc(17).DesciptionValue = vchData.GridInfo(I).Desc18
            tmpUdtVchInfo(I).ItemDesc(18).DesciptionValue = vchData.GridInfo(I).Desc19
            tmpUdtVchInfo(I).ItemDesc(19).DesciptionValue = vchData.GridInfo(I).Desc20

            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para1).Value = vchData.GridInfo(I).Para1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para2).Value = vchData.GridInfo(I).Para2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para3).Value = vchData.GridInfo(I).Para3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para4).Value = vchData.GridInfo(I).Para4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para5).Value = vchData.GridInfo(I).Para5

            ' Net amount uses the currency decimal places from ConfDefaultInfoVij. The GST rates
            ' and amounts that follow are fixed at two decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(I).IGSTPer, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(I).CGSTPer, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(I).SGSTPer, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).IGSTAmt, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).CGSTAmt, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).SGSTAmt, 2)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(I).ListPriceAU, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(I).ListPriceSU, 2)

            ' In the main grid the five discount rates use two decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(I).Discount1, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(I).Discount2, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(I).Discount3, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(I).Discount4, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(I).Discount5, 2)
            DiscountDecimalsetting(I)

            ' Markups, discount amounts and the repeated markups use ItemDiscountPriceDecimal.
            ' Markup amounts, total discount, total markup and MRP use two decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(I).DisAmt1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(I).DisAmt2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(I).DisAmt3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(I).DisAmt4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(I).DisAmt5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(I).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(I).Markamt1, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(I).Markamt2, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(I).Markamt3, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(I).Markamt4, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(I).Markamt5, 2)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(I).TotalDiscount, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(I).TotalMarkup, 2)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).IGSTAmt, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).CGSTAmt, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(I).SGSTAmt, 2)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(I).ItemMRP, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(I).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' Rate per unit follows the per-unit selection name. It takes the list price of
            ' whichever unit name matches, tested main, alternate, sub in that order, and formats
            ' it with ItemPriceDecimal. With no match, RatePerUnit keeps the value copied from the
            ' loaded row at the top of the loop.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(I).PerUnitSelectionName

            If KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' Net prices per main, alternate and sub unit are copied with ItemPriceDecimal.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(I).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(I).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(I).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' Total discount, amount after discount, total markup and tax amount are written
            ' unformatted, replacing the two-decimal totals written earlier in the row. Amount
            ' before tax keeps two decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(I).TotalDiscount
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(I).AfterDiscount
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(I).TotalMarkup
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(I).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(I).TaxAmt

            ' HSN code and tax type are copied as loaded. The tax type may be replaced by text a
            ' few steps later.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(I).HSNCode
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxType).Value = vchData.GridInfo(I).TaxType

            ' Salesman name, mode, percentage, amount and applied flag are copied per row for
            ' three slots. This is separate from the header salesman block copied before the loop.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(I).Saleman1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(I).Saleman2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(I).Saleman3

            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(I).SalemanMode1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(I).SalemanMode2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(I).SalemanMode3

            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(I).SalemanPer1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(I).SalemanPer2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(I).SalemanPer3

            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(I).SalemanAmt1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(I).SalemanAmt2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(I).SalemanAmt3

            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(I).SpcSalemanApplied1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(I).SpcSalemanApplied2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(I).SpcSalemanApplied3


            ' The tax type cell is rewritten as text from udtInventryGridDetails(I), not from the
            ' loaded row: 0 Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST, 4 Taxable. Any other
            ' code leaves the value copied from vchData earlier in the row.
            If udtInventryGridDetails(I).TaxType = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(I).TaxType = 1 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(I).TaxType = 2 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(I).TaxType = 3 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(I).TaxType = 4 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            ' Multi-currency amounts, currency code and rate come from udtInventryGridDetails(I),
            ' the form's own array at the same index, not from the loaded voucher.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(I).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(I).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(I).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(I).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(I).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(I).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(I).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(I).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(I).CurrencyCode
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(I).CurrencyRate

            ' Discount and markup account names and amounts, original tax categories and tax
            ' posting accounts are copied one to one. The cess and additional cess posting cells
            ' filled here are read back when tran2 is updated further down.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(I).DiscountAccount1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(I).DiscountAccount2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(I).DiscountAccount3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(I).DiscountAccount4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(I).DiscountAccount5

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(I).MarkupAccount1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(I).MarkupAccount2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(I).MarkupAccount3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(I).MarkupAccount4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(I).MarkupAccount5

            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(I).DiscountAmount1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(I).DiscountAmount2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(I).DiscountAmount3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(I).DiscountAmount4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(I).DiscountAmount5

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(I).MarkupAmount1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(I).MarkupAmount2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(I).MarkupAmount3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(I).MarkupAmount4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(I).MarkupAmount5

            KpGridW1.Grid.Rows(I).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(I).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(I).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(I).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(I).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(I).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(I).AccPostTax_IGST
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(I).AccPostTax_CGST
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(I).AccPostTax_SGST
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(I).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(I).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(I).ItemAfterBSundryAdjustment

            ' The stored price list index is shown first and may be replaced just below.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(I).ItemMultiPriceLst

            ' Price list selection is skipped for work order, requisition, indent, production
            ' order and job order types. Otherwise a stored ItemMultiPriceLst of -10, or a price
            ' list box with a single entry, resets the index to 0, and that reset is written back
            ' into vchData.GridInfo. An index is applied only when it is above 0 and below the
            ' list count. With three entries, index 2 selects the third and copies its text into
            ' the row's price list name; index 0 or 3 changes nothing.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(I).ItemMultiPriceLst = -10 Then vchData.GridInfo(I).ItemMultiPriceLst = 0
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(I).ItemMultiPriceLst And vchData.GridInfo(I).ItemMultiPriceLst > 0 Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(I).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(I).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(I).ItemCode, vchData.GridInfo(I).MatCentCode, vchData.VchDate, 0, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(GrdTag_ListPriceMU, I, True)
            End If

            ' For InventryVchtype 11 against a work order, the cost is taken at the header
            ' material centre vchData.MatCent on DateValidation_Date. The row's material centre
            ' cell is set to the header text, and the net price uses two decimals.
            ' GridCellEditCalculate is called here with row 0 and False, whichever row is being
            ' filled.
            If InventryVchtype = 11 And txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(I).ItemCode, vchData.MatCent, DateValidation_Date, 0, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value), 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            End If


            ' Reference group and credit days are copied. Val turns a non-numeric credit day value
            ' into 0.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(I).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(I).GrdTag_RefGrpCreditDays)

            ' Notional amount and percentage go through CDbl, so a value that cannot be converted
            ' stops the load with an exception.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(I).NotionalAmt)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(I).NotionalPer)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(I).ItemSerialNo

            'Multiple Select serial no start
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & I & " and  FormID = '" & FormID & "' ", 1)

            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & I & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' This reset has no SrNo filter, so every tran2 record of the form gets
            ' BSunOtherNature 0 on each pass of the loop.
            tmpQry_vchdata = "UPDATE tran2 SET " & " BSunOtherNature = 0 " & " where " & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Writes the item's account post code, looked up from the account name in the grid,
            ' plus the sub, alternate and main unit codes and the material centre code.
            ' PerUnitSelection, UnitSelection and FreeUnit are all set to the main unit code,
            ' whatever unit the grid shows for the row.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value, 2, 0) _
                & ", SubUnit = " & vchData.GridInfo(I).SubUnit _
                & ", AltUnit = " & vchData.GridInfo(I).AltUnit _
                & ", MainUnit = " & vchData.GridInfo(I).MainUnit _
                & ", PerUnitSelection = " & vchData.GridInfo(I).MainUnit _
                & ", UnitSelection = " & vchData.GridInfo(I).MainUnit _
                & ", FreeUnit = " & vchData.GridInfo(I).MainUnit _
                & ", MatCentCode = " & vchData.GridInfo(I).MatCentCode _
                & " where SrNo = " & I & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The cess and additional cess account values are written into the statement exactly
            ' as the grid cells hold them. These cells must contain numeric codes; an empty cell
            ' leaves the statement without a value.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(I).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(I).Cells(GrdTag_ACessAccPost).Value _
                & "   where SrNo = " & I & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' The notional calculation basis comes from GlobalVariables.GlobalTmpNotionalCalOn,
            ' the same for every row.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn _
                & " where SrNo = " & I & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Runs after tran2 already holds this row's units, accounts and notional basis, and
            ' passes the Qty column for row I.
            Update_GridValues(I, GrdTag_Qty, False, True, True, False)

            InsertModifyGridAddFeildChanges(I)
            'end Multiple Select serial no start
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(0)

            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' The record holds FormID, the one-based row, 1, the item and material centre codes,
            ' and two bin codes. Then come main, alternate and sub quantities, each including the
            ' free quantity, the net amount three times, and two zeros. With txtMatCent2 hidden,
            ' both bin codes are the default bin of the item's material centre; otherwise the
            ' second is looked up for vchData.Party. MainQty 10 with FreeMU 2 is stored as 12.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If
        Next I

        ' Second pass over the rows, run only after every row is filled, so each calculation sees
        ' the complete grid. Each row is recalculated from the main quantity, its row settings are
        ' applied from the item name column, and its additional field changes are saved again. The
        ' loop stops at the first ItemCode of 0, as before.
        L2 = 0
        For K = 0 To 999
            L2 = K
            If vchData.GridInfo(K).ItemCode = 0 Then Exit For
            GridEditCalculate(GrdTag_MainQty, L2, True)
            UpdateRowSetting(L2, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(L2)
        Next K

        ' Bill sundry rows are copied into KpGridW2, at most 100. Copying stops when the array is
        ' Nothing or at the first BSCode of 0.
        For m2 = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(m2).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(m2).BSundryName
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(m2).Calculate
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(m2).Percentage, 2)

            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(m2).Calculate
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(m2).BSType
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(m2).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' Account post codes go through KPCurrencyFormat with two decimals, the same call used
            ' for amounts.
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(m2).AccountPost, 2)
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(m2).AccountPartyPost, 2)
            ' The fed-as code becomes a suffix: percentage shows %, and per main, alternate or sub
            ' quantity shows /MU, /AU or /SU. Any other code clears both the suffix and the rate
            ' that was written a few lines above.
            If vchData.GridBSInfo(m2).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(m2).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(m2).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(m2).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAtRate).Value = ""
            End If
            ' Multi-currency amount, currency code and rate, and the adjustment value are copied
            ' as loaded.
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(m2).BS_MultiCurrency

            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(m2).BS_CurrCode
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(m2).BS_CurrRate
            KpGridW2.Grid.Rows(m2).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(m2).BS_Adjustment

            ' Rows with BS_NonAffectiveNature 1 get a star after their one-based number in the row
            ' header, so the third row shows "3 *". Other headers are not touched.
            If vchData.GridBSInfo(m2).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(m2).HeaderCell.Value = ((m2 + 1) & " *").ToString
            End If
        Next m2
        ' Row settings for the bill sundries are applied in a separate pass after all of them are
        ' in the grid, using the same stop conditions.
        For o = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(o).BSCode = 0 Then Exit For
            UpdateBSunRowSetting(o, GrdTag_BSAmount, True)
        Next o

        ' For RectypeAdjustID 29, the sale type text and list text are cleared instead of running
        ' the tax F4 handler. Every other case runs CallCmdTaxF4click with the sale type set
        ' above.
        If vchData.RectypeAdjustID = 29 Then
            txtSaleType.TextBox1.Text = ""
            txtSaleType.ListBox1.Text = ""
        Else
            CallCmdTaxF4click()
        End If

        ' The consumed section runs only when GridInfoConsumed is an array. Otherwise control
        ' jumps straight to the totals at Last1.
        If Not IsArray(vchData.GridInfoConsumed) Then
            GoTo Last1
        End If
        ' Fills KpGridConsumed the way the main loop fills KpGridW1, with these differences: no
        ' progress bar, discounts with ItemDiscountPriceDecimal, rate per unit with two decimals,
        ' and tran2 and VchBinItem keys offset so they stay apart from main rows.
        For Ctr = 0 To 999
            If vchData.GridInfoConsumed(Ctr).ItemCode = 0 Then Exit For
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(Ctr).ItemName
            ' The preview images are set again from the first consumed row. When consumed rows
            ' exist, they replace the images chosen from the first main row.
            If Ctr = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItmName).Value & ".jpg"
            If Ctr = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItmName).Value & ".jpg"

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(Ctr).ItemAliasName
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(Ctr).ItemAlias
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(Ctr).AccPostName_name
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(Ctr).ItemPriceCategory
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(Ctr).ItemCode))
            ' Free quantities follow the same two voucher type groups and sign rule as the main
            ' grid.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(Ctr).FreeMU * -1.0#
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(Ctr).FreeMU * -1.0#
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(Ctr).FreeMU
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(Ctr).FreeMU
            End If
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(Ctr).ListPriceAllUnit
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(Ctr).RatePerUnit
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(Ctr).BCN
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(Ctr).Para1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(Ctr).Para2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(Ctr).Para3
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(Ctr).Para4
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(Ctr).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeAU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(Ctr).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeSU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' As in the main grid, Against Work Order forces the main unit, and Qty is picked by
            ' matching the unit name against main, alternate and sub units in that order.
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(Ctr).GrdTag_UnitName
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(Ctr).MainUnitName
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(Ctr).AltUnitName
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(Ctr).SubUnitName
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value
            End If
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeQty * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(Ctr).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(Ctr).FreeUnitName
            End If

            ' The conversion labels use the same code-to-order mapping as the main grid.
            If vchData.GridInfoConsumed(Ctr).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfoConsumed(Ctr).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value

            If vchData.GridInfoConsumed(Ctr).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfoConsumed(Ctr).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfoConsumed(Ctr).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfoConsumed(Ctr).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(Ctr).ItemDisStrature
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(Ctr).ItemMarkStrature

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(Ctr).MatCentName
            'Additional Field
            If IsArray(udtAddFieldMultiple_Details(Ctr).Info) = True Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(Ctr).Info(0).AddfldNumber1
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(Ctr).Info(0).AddfldNumber2
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(Ctr).Info(0).AddfldNumber3
            End If


            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeMU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeAU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeSU * -1.0#, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Ctr).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If


            tmpUdtVchInfo(Ctr).AddFld = vchData.GridInfoConsumed(Ctr).AddFld

            tmpUdtVchInfo(Ctr).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc1
            tmpUdtVchInfo(Ctr).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc2
            tmpUdtVchInfo(Ctr).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc3
            tmpUdtVchInfo(Ctr).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc4
            tmpUdtVchInfo(Ctr).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc5
            tmpUdtVchInfo(Ctr).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc6
            tmpUdtVchInfo(Ctr).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc7
            tmpUdtVchInfo(Ctr).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc8
            tmpUdtVchInfo(Ctr).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc9
            tmpUdtVchInfo(Ctr).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc10
            tmpUdtVchInfo(Ctr).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc11
            tmpUdtVchInfo(Ctr).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc12
            tmpUdtVchInfo(Ctr).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc13
            tmpUdtVchInfo(Ctr).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc14
            tmpUdtVchInfo(Ctr).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc15
            tmpUdtVchInfo(Ctr).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc16
            tmpUdtVchInfo(Ctr).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc17
            tmpUdtVchInfo(Ctr).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc18
            tmpUdtVchInfo(Ctr).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc19
            tmpUdtVchInfo(Ctr).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(Ctr).Desc20

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(Ctr).Para1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(Ctr).Para2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(Ctr).Para3
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(Ctr).Para4
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(Ctr).Para5

            ' Net amount, GST rates and amounts, and alternate and sub list prices use the same
            ' formats as the main grid.
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).IGSTPer, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).CGSTPer, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).SGSTPer, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).SGSTAmt, 2)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).ListPriceAU, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).ListPriceSU, 2)

            ' Here the five discount rates use ItemDiscountPriceDecimal, where the main grid uses
            ' two decimals.
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            DiscountDecimalsetting(Ctr)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).DisAmt1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).DisAmt2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).DisAmt3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).DisAmt4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).DisAmt5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markamt1, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markamt2, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markamt3, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markamt4, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).Markamt5, 2)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).TotalDiscount, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).TotalMarkup, 2)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).SGSTAmt, 2)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).ItemMRP, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(Ctr).PerUnitSelectionName

            ' Each unit is tested separately rather than as an If chain, and the rate uses two
            ' decimals after CDbl. When the per-unit name matches more than one unit, the last
            ' test wins, so sub beats alternate, which beats main.
            If KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceMU).Value), 2)
            End If
            If KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceAU).Value), 2)
            End If
            If KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceSU).Value), 2)
            End If

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(Ctr).TotalDiscount
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(Ctr).AfterDiscount
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(Ctr).TotalMarkup
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Ctr).AmtBeforeTax, 2)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(Ctr).TaxAmt

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(Ctr).HSNCode
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(Ctr).TaxType

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(Ctr).Saleman1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(Ctr).Saleman2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(Ctr).Saleman3

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(Ctr).SalemanMode1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(Ctr).SalemanMode2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(Ctr).SalemanMode3

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(Ctr).SalemanPer1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(Ctr).SalemanPer2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(Ctr).SalemanPer3

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(Ctr).SalemanAmt1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(Ctr).SalemanAmt2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(Ctr).SalemanAmt3

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(Ctr).SpcSalemanApplied1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(Ctr).SpcSalemanApplied2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(Ctr).SpcSalemanApplied3


            ' Tax type text uses the same 0 to 4 mapping, read from udtInventryGridDetails at the
            ' consumed index.
            If udtInventryGridDetails(Ctr).TaxType = 0 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(Ctr).TaxType = 1 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(Ctr).TaxType = 2 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(Ctr).TaxType = 3 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(Ctr).TaxType = 4 Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxType).Value = "Taxable"
            End If

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(Ctr).AmtBeforTax_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).IGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).CessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).ACessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).CGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).SGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).TaxAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(Ctr).NetAmt_MultiCurr
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(Ctr).CurrencyCode
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(Ctr).CurrencyRate
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(Ctr).DiscountAccount1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(Ctr).DiscountAccount2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(Ctr).DiscountAccount3
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(Ctr).DiscountAccount4
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(Ctr).DiscountAccount5

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(Ctr).MarkupAccount1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(Ctr).MarkupAccount2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(Ctr).MarkupAccount3
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(Ctr).MarkupAccount4
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(Ctr).MarkupAccount5

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(Ctr).DiscountAmount1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(Ctr).DiscountAmount2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(Ctr).DiscountAmount3
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(Ctr).DiscountAmount4
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(Ctr).DiscountAmount5

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(Ctr).MarkupAmount1
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(Ctr).MarkupAmount2
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(Ctr).MarkupAmount3
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(Ctr).MarkupAmount4
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(Ctr).MarkupAmount5

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(Ctr).ItemOrginalTaxCategory_IGST
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(Ctr).ItemOrginalTaxCategory_CGST
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(Ctr).ItemOrginalTaxCategory_SGST

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(Ctr).AccPostTax_IGST
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(Ctr).AccPostTax_CGST
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(Ctr).AccPostTax_SGST

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(Ctr).ItemAfterBSundryAdjustment
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(Ctr).ItemMultiPriceLst

            ' Only the upper bound of the price list index is checked here, and there is no -10 or
            ' single-entry reset, so index 0 is selected as well.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(Ctr).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(Ctr).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(Ctr).ItemMultiPriceLst
                    KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' The indent costing here passes the row's Qty cell as the fourth argument to
            ' ItemCosting, where the main grid passes 0. The recalculation call uses row 0 and
            ' False.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(Ctr).ItemCode, vchData.GridInfoConsumed(Ctr).MatCentCode, vchData.VchDate, CDbl(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_Qty).Value), 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ListPriceMU).Value), 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            End If

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(Ctr).GrdTag_RefGrpName
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(Ctr).GrdTag_RefGrpCreditDays)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(Ctr).NotionalAmt)
            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(Ctr).NotionalPer)

            KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(Ctr).ItemSerialNo

            'Multiple Select serial no start
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & Ctr + 1000 & " and  FormID = '" & FormID & "' ", 1)

            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & Ctr + 1000 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' As in the main loop, this reset covers every tran2 record of the form.
            tmpQry_vchdata = "UPDATE tran2 SET " & " BSunOtherNature = 0 " & " where " & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The consumed tran2 update writes the same account, unit and material centre codes
            ' but not the cess account columns the main rows receive.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(Ctr).Cells(GrdTag_AccountPost).Value, 2, 0) _
                & ", SubUnit = " & vchData.GridInfoConsumed(Ctr).SubUnit _
                & ", AltUnit = " & vchData.GridInfoConsumed(Ctr).AltUnit _
                & ", MainUnit = " & vchData.GridInfoConsumed(Ctr).MainUnit _
                & ", PerUnitSelection = " & vchData.GridInfoConsumed(Ctr).MainUnit _
                & ", UnitSelection = " & vchData.GridInfoConsumed(Ctr).MainUnit _
                & ", FreeUnit = " & vchData.GridInfoConsumed(Ctr).MainUnit _
                & ", MatCentCode = " & vchData.GridInfoConsumed(Ctr).MatCentCode _
                & " where SrNo = " & Ctr + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The notional calculation basis comes from the same global as for main rows.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn _
                & " where SrNo = " & Ctr + 1000 & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            'Multiple Select serial no Update
            UpdateRowSetting_Consumed(Ctr, GrdTag_ItmName, 0)
            'end Multiple Select serial no start
            InsertModifyGridAddFeildChanges(Ctr)

            ' For consumed rows, VchBinItem GridSrNo is the consumed grid's current row index plus
            ' 1001; index 0 gives 1001. The record layout and bin code choice match the main grid.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

        Next Ctr

        L2 = 0
        ' Second pass over consumed rows. It stops at the first row with no item name in the grid
        ' or with an ItemCode of 0, and recalculates each row from its main quantity before
        ' applying its row settings.
        For ctr1 = 0 To 999
            L2 = ctr1
            If KpGridConsumed.Grid.Rows(ctr1).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            If vchData.GridInfoConsumed(ctr1).ItemCode = 0 Then Exit For
            GridEditCalculate_Consumed(GrdTag_MainQty, L2, True)
            UpdateRowSetting_Consumed(L2, GrdTag_ItmName, 0)

        Next ctr1

' Reached after the consumed rows, or directly when there are none. From here on only the form
' totals, sale type and tax are updated.
Last1:

        ' Total labels use the same voucher type groups as the row quantities, and the first group
        ' negates the totals for display. With free quantity enabled, quantity and free quantity
        ' appear side by side, so totals of -10 and -2 show as 10+2 with QtyDecimal. lblAllQty is
        ' shown only when alternate units are enabled, and includes the sub quantity only when sub
        ' units are enabled too.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1.0#), GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1.0#), GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * (-1.0#), GlobalConstant.ConfInventoryVij.QtyDecimal)
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1.0#), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1.0#), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * (-1.0#), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty + vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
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
        ' Net total is set for every voucher type, with the currency decimals.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' STypes is reloaded for the sale type code taken from the loaded voucher, now that both
        ' grids are filled.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The closing steps apply the sale or purchase type and store the GST information before
        ' any totals are refreshed.
        OnEnterSTPT_Type()
        InsertModifyGST_Info()

        ' Totals and GST are refreshed alternately. recbillsun(0, 0) runs after the first round,
        ' and GST and totals are refreshed once more after it, so the final labels come from these
        ' calls.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ' Focus returns to the first cell of the item grid, away from the last row the loops
        ' selected.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub

#End Region

End Class
