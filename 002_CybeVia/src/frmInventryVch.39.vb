' Fills the voucher being entered from one or more pending source vouchers. A loader is chosen
' from the adjust-type id, the voucher type and the text in the type and mode boxes, and its
' result is copied into vchData. From vchData the code fills the main item grid, the bill-sundry
' grid and the consumed-item grid row by row. Each item row is also written to the temporary tran2
' and VchBinItem tables under the form's FormID; consumed rows are inserted with serial numbers
' from 1000 up. Quantities are shown negated for one group of voucher types and as stored for
' another. After the grids are filled, the rows are recalculated, then GST, bill sundries and the
' total labels are refreshed, and both grids go back to their first cell.
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the whole voucher from pending data in one pass. It picks a loader, copies the
    ''' header, salesman and party details, fills the three grids, keeps the tran2 and VchBinItem
    ''' temp rows in step with each item row, and finally recalculates tax and totals. The
    ''' parameters are passed straight to the chosen loader and are not changed here. Grid rows are
    ''' addressed by index without any rows being added, so each grid must already hold a row for
    ''' every loaded item and bill sundry. Row 0 must exist in both item grids for the last two
    ''' statements to work.
    ''' </summary>
    Private Sub LoadPendingVchData_OpenJobOrder(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        ' Split on a comma-joined code list gives one element per code, for example "12,15" gives
        ' two. An empty string gives a one-element array holding an empty string, not an empty
        ' array.
        Dim Arr() As String = Split(PendingVchCode, ",")
        Dim ArrPendingItemSrno() As String = Split(PendingItemSrno, ",")
        ' Receives the result of exactly one loader call below; the header, party, grid and total
        ' data used in the rest of the method are read from it or from vchData after the copy.
        Dim tmpUDTData As TranSaleVchHeaderDetails

        ' The loader is chosen by an If/ElseIf chain in which the first true test wins. Adjust id
        ' 1 is tested first, then voucher type 8 with id 50, then the other adjust ids, and only
        ' after those the text in txtType2 and txtMode. So a matching adjust id decides the loader
        ' whatever the type box shows.
        If vchData.RectypeAdjustID = 1 Then 'Tag Section
            ' The Others loader receives the literal id that was matched, here 1, and an empty
            ' last argument. The DLL loaders below receive FormID in that position instead.
            tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 1, PendingItemSrno, PendingRefCode, ParaSrno, "")

        Else
            ' Voucher type 8 with adjust id 50 is sent to the 12Jan loader. Any other voucher type
            ' with id 50 reaches the OpenJobOrder2 loader in the next test. For example, type 11
            ' with id 50 goes to OpenJobOrder2, and type 8 with id 50 never does.
            If InventryVchtype = 8 And vchData.RectypeAdjustID = 50 Then
                tmpUDTData = LoadPendingSaleInvVch_ref_12Jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            Else
                If vchData.RectypeAdjustID = 50 Then
                    ' Ids 50 and 52 call the same loader. The matched id is passed on from
                    ' vchData, so the loader receives 50 or 52 as it stands.
                    tmpUDTData = LoadPendingSaleInvVch_ref_OpenJobOrder2_DLL(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

                ElseIf vchData.RectypeAdjustID = 52 Then
                    tmpUDTData = LoadPendingSaleInvVch_ref_OpenJobOrder2_DLL(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

                ElseIf vchData.RectypeAdjustID = 2 Then 'Sale
                    ' For ids 2, 45, 16, 17, 3 and 5 the Others loader is called with the same
                    ' number as the matched id. The other arguments are unchanged.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 2, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 45 Then 'Manufac
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 45, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 16 Then 'Debit Note
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 17 Then 'Credit Note
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 3 Then 'Sale Return
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 3, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 5 Then 'Against Quote
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 11 Then
                    ' Adjust id 41 uses the work-order loader only for voucher types 11, 4, 5 and
                    ' 8. Each of these four tests passes the same arguments, so only the voucher
                    ' type in the test differs. For example, type 4 with id 41 lands here, while
                    ' type 2 with id 41 falls through to the Others loader below.
                    tmpUDTData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

                ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 4 Then
                    tmpUDTData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

                ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 5 Then
                    tmpUDTData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

                ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 8 Then
                    tmpUDTData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
                    tmpUDTData = LoadPendingSaleInvVch_ref_Consumd_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

                ElseIf vchData.RectypeAdjustID = 41 Then
                    ' Catches id 41 for any voucher type not matched in the four work-order tests
                    ' above, and passes 41 to the Others loader.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 18 Then
                    ' Ids 18 and 21 are passed to the Others loader unchanged.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 18, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf vchData.RectypeAdjustID = 21 Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 21, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Quote" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Open Quote" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Requisition" Then
                    ' For these texts the number passed to the loader is fixed by the text:
                    ' Requisition passes 38, Indent 37 and Production Order 39.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 38, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Indent" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 37, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Production Order" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 39, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Order" Then

                ElseIf txtType2.TextBox1.Text = "Against Open Order" Then


                ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
                    ' Challan text is split by voucher type. Types 9 and 3 pass 8, types 2 and 10
                    ' pass 25, and any other type passes 8 through the plain "Against Challan"
                    ' test. For example, type 10 with "Against Challan" gets 25, and type 6 gets
                    ' 8.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10) Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against Challan" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against RGP In" Then
                    ' RGP In passes 23 and RGP Out passes 6, whatever the voucher type.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 23, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf txtType2.TextBox1.Text = "Against RGP Out" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 6, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtType2.TextBox1.Text = "Challan Reversal" Then
                    ' Challan Reversal passes 16 for voucher types 4 and 39, and 17 for type 11.
                    ' Other types with this text match no test here.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 11 And txtType2.TextBox1.Text = "Challan Reversal" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
                    ' These tests combine voucher type, the txtMode text and the txtType2 text.
                    ' Because they follow the single-text tests in the same chain, they are
                    ' reached only when every test above them was false.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And txtType2.TextBox1.Text = "Against Quote" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Quote" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Requisition" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 15, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Received after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
                    ' Job order texts: "Received after Job Work" on types 4 or 39 passes 20.
                    ' "Jobwork Transfer" on type 39 and "Issued after Job Work" on type 11 both
                    ' pass 4.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 20, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 39 And txtMode.TextBox1.Text = "Jobwork Transfer" And txtType2.TextBox1.Text = "Against Job Order" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Issued after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 2 And txtType2.TextBox1.Text = "Against Job Work" Then
                    ' "Against Job Work" passes 29 on voucher type 2 and 12 on voucher type 9.
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 29, PendingItemSrno, PendingRefCode, ParaSrno, "")

                ElseIf InventryVchtype = 9 And txtType2.TextBox1.Text = "Against Job Work" Then
                    tmpUDTData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 12, PendingItemSrno, PendingRefCode, ParaSrno, "")


                End If

            End If

        End If
        ' Update Here


        vchData.GridInfo = tmpUDTData.GridInfo
        ' The main, consumed and bill-sundry grid arrays are taken from the loader result. From
        ' here on the grids are filled from vchData rather than from tmpUDTData.
        vchData.GridInfoConsumed = tmpUDTData.GridInfoConsumed
        vchData.GridBSInfo = tmpUDTData.GridBSInfo

        ' The salesman slots are copied from the form's own udtVchSalemanDetail, not from the
        ' loaded voucher. So the three salesmen, modes and commissions already set on the form are
        ' kept in vchData after the load.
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
        ' End Update

        vchData.SalePurType = tmpUDTData.SalePurType
        ' The sale or purchase type comes from the loaded voucher. Its code is turned into a name
        ' for txtSaleType, and the matching sale-type settings are loaded into STypes.
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' OnEnterSTPT_Type is skipped here for voucher type 5, but it is called for every type
        ' near the end of the method.
        If InventryVchtype <> 5 Then OnEnterSTPT_Type()
        ' Billing details are copied field by field. Any billing field not named in this block
        ' keeps the value vchData.udtBillingDetail already had.
        vchData.udtBillingDetail.AadharNo = tmpUDTData.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = tmpUDTData.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = tmpUDTData.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = tmpUDTData.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = tmpUDTData.udtBillingDetail.Add4

        vchData.udtBillingDetail.EmailName = tmpUDTData.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = tmpUDTData.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = tmpUDTData.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = tmpUDTData.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = tmpUDTData.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = tmpUDTData.udtBillingDetail.PartyName

        vchData.udtBillingDetail.StateName = tmpUDTData.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = tmpUDTData.udtBillingDetail.TypeDealer

        ' The GST report detail is filled from vchData, not from tmpUDTData. It must therefore
        ' follow the billing copy above so that both structures end up with the same party data.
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


        ' If the loader gave no item array, control jumps to the consumed section. That skips the
        ' main grid, the bill-sundry grid and CallCmdTaxF4click.
        If IsArray(vchData.GridInfo) = False Then GoTo LineBin2
        Dim i As Integer = 0
        Dim ik As Integer = 0

        'New Grid Load
        For ik = 0 To 999

            If vchData.GridInfo(ik).ItemCode = 0 Then
                Exit For
            End If
        Next ik

        ' Fills one main-grid row per loaded item, keeping the row index equal to the array index.
        ' The temporary tran2 row and the bin line for that row are also written here.
        For i = 0 To 999

            ' A zero ItemCode ends the list. Rows from that index on are not touched by this loop.
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first row sets the item image, and only when the picture control is
            ' enabled. The path is ImgItmFolder, a backslash, the item name and ".jpg", so an item
            ' named Bolt gives ImgItmFolder\Bolt.jpg.
            If i = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            If i = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is i*100/ik. With ik = 4 and i = 2 it is 50. Because i is always below ik
            ' inside the loop, the value stays under 100. DoEvents lets the bar repaint, and it
            ' also lets other queued window events run in the middle of the load.
            KpBackScreen1.ProgBar.Value = (i * 100 / ik)
            Application.DoEvents()
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
            ' The group column is found in two steps: item code to parent group code, then that
            ' code to its name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

            ' Sign convention: for voucher types 9, 11, 12, 40, 41, 5, 31, 26 and 10, stored free
            ' quantities are multiplied by -1 before display, so a stored -3 shows as 3. For types
            ' 2, 32, 8, 6, 4, 39, 13, 27 and 3 they are shown as stored. Any other voucher type
            ' leaves these cells as they were. The same split is used for every quantity block
            ' below.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or
                 InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = (vchData.GridInfo(i).FreeMU * -1)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = (vchData.GridInfo(i).FreeMU * -1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU

            End If
            ' Conversion factors are formatted with the configured decimals: the alternate-unit
            ' decimals for the alternate factor and the sub-unit decimals for the sub factor.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' The free alternate quantity follows the same sign rule and is formatted with the
                ' main quantity decimals.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' This cell first receives the raw conversion type number. Further down it is replaced
            ' by a unit-pair text when the type is 0 to 3; any other number stays as written here.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If
            ' Prices use ItemPriceDecimal. The main, alternate and sub quantities each use their
            ' own configured decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
            ' The unit names are written here because the quantity and rate choices below compare
            ' these cell texts.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName 'Main
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName 'Main
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName
            ' For "Against Work Order" the entry unit is forced to the main unit, so the quantity
            ' below is always taken from MainQty.
            If txtType2.TextBox1.Text = "Against Work Order" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

            'GrdTag_Qty
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' The shown quantity is chosen by matching the entry unit name against the main,
                ' alternate and sub unit names, with the first match winning. For example, Unit
                ' "Box" with AltUnit "Box" gives AltQty formatted with AltQtyDecimal. If no name
                ' matches, the Qty cell keeps its earlier value.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                ' Free quantity is formatted with the same sign rule. This replaces the
                ' unformatted free value written to the same cell earlier in the row.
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

            ' Alternate conversion text: type 0 gives alternate/main and type 1 gives
            ' main/alternate. With AltUnit "Box" and MainUnit "Pcs", type 0 shows "Box/Pcs".
            If vchData.GridInfo(i).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            ' Sub conversion text covers four pairings: 0 is sub/alternate, 1 is alternate/sub, 2
            ' is sub/main and 3 is main/sub. For example, SubUnit "Pkt" with MainUnit "Pcs" and
            ' type 2 shows "Pkt/Pcs".
            If vchData.GridInfo(i).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName
            ' Only the first Info entry of the row's extra-field details is shown. When Info is
            ' not an array, the three cells keep whatever they held before.
            If IsArray(udtAddFieldMultiple_Details(i).Info) = True Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' These are the last writes to the three free-quantity cells in the row, so the
                ' formatted, sign-adjusted values are what the bin insert later reads.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, ConfInventoryVij.QtyDecimal)
            End If
            ' Descriptions go into tmpUdtVchInfo at the same index as the grid row. Desc1 lands in
            ' slot 0 and so on, up to Desc20 in slot 19.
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
            ' Net amount uses the currency decimal place from the default settings. The GST
            ' percentages and amounts use a fixed 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            'Discount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5, 2)
            ' discountDecimalsetting is called for this row after its discount cells are filled
            ' and before the markup cells are written.
            discountDecimalsetting(i)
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
            ' Total discount and markup are written formatted here. The same two cells are set
            ' again further down with the raw values, and those later values are the ones kept.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName
            ' Rate per unit is taken from the list price of the unit named in PerUnitSelection,
            ' with the first match winning, and formatted with ItemPriceDecimal. For example, a
            ' selection equal to AltUnit takes ListPriceAU. With no match, the rate from vchData
            ' written earlier stays.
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
            ' Raw values from the loaded row replace the formatted total discount and markup
            ' written above.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType
            ' Per-row salesman names, modes, percentages, amounts and applied flags are copied for
            ' all three salesman slots.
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
            ' The tax type text comes from udtInventryGridDetails at the same index, not from
            ' vchData. 0 is Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST and 4 Taxable. Any other
            ' value leaves the raw TaxType from vchData written above.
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
            ' at the row's index.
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

            ' The five discount and five markup account names and amounts are copied without
            ' formatting.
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
            ' The original tax categories and the tax posting accounts for IGST, CGST and SGST are
            ' copied as loaded.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST

            ' These cess account cells are read back further down when the tran2 row is updated,
            ' so they must be filled before that update.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

            ' The multi-price-list selection is applied only when txtType2 is not one of the
            ' listed texts. For those texts the raw list value copied above stays in the cell.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                ' A list with a single entry, or a stored value of -10, resets the row's selected
                ' list to index 0.
                If (txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10) Then vchData.GridInfo(i).ItemMultiPriceLst = 0
                ' The stored index is used only if it is below the list count. For example, with 3
                ' entries an index of 2 selects the third entry and copies its text into the name
                ' cell, while an index of 5 changes nothing.
                If (txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst) Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                ' For voucher type 5 "Against Indent", the list price is replaced by ItemCosting
                ' for the item, material centre, voucher date and shown quantity. The net price
                ' copies it with 2 decimals, and GridCellEditCalculate then recalculates the row
                ' from the list-price column.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            ' Val turns the credit-days text into a number. "30" gives 30, and text that does not
            ' start with a number gives 0.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfo(i).NotionalAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = vchData.GridInfo(i).NotionalPer
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo


            ' Makes sure a tran2 row exists for this FormID with SrNo equal to the 0-based row
            ' index, inserting one if the select finds none. The updates that follow only change
            ' existing rows.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & (i), 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' Clears BSunOtherNature for every tran2 row of this FormID, not just the current one,
            ' and does so again on each pass of the loop.
            tmpQry_vchdata = "UPDATE tran2 SET " & " BSunOtherNature = 0 " _
            & " where " & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The account-post name is turned into a master code with MasterName2Code(name, 2, 0).
            ' The unit codes come from the loaded row. PerUnitSelection, UnitSelection and
            ' FreeUnit are all set to the main unit code, whatever unit the grid shows.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " _
            & " AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & ", " _
            & " SubUnit = " & vchData.GridInfo(i).SubUnit & ", " _
            & " AltUnit = " & vchData.GridInfo(i).AltUnit & ", " _
            & " MainUnit = " & vchData.GridInfo(i).MainUnit & ", " _
            & " PerUnitSelection = " & vchData.GridInfo(i).MainUnit & ", " _
            & " UnitSelection = " & vchData.GridInfo(i).MainUnit & "," _
            & " FreeUnit = " & vchData.GridInfo(i).MainUnit & "," _
            & " MatCentCode = " & vchData.GridInfo(i).MatCentCode & "" _
            & " where " & " SrNo = " & i & " and " _
            & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The cess account cell values are placed into the SQL text as they stand, without
            ' quoting.
            tmpQry_vchdata = "UPDATE tran2 SET " _
            & " AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value & " , " _
            & " AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value & "  " _
            & " where " & " SrNo = " & i & " and " _
            & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' NotionalCalculateOn is taken from GlobalTmpNotionalCalOn, so every row receives the
            ' same value.
            tmpQry_vchdata = "UPDATE tran2 SET " & " NotionalCalculateOn = " & GlobalTmpNotionalCalOn & "" _
            & " where " & " SrNo = " & i & " and " _
            & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Update_GridValues and InsertModifyGridAddFeildChanges run for this row only after
            ' its tran2 row has been created and updated above.
            Update_GridValues(i, GrdTag_Qty, False, True, True, False)
            InsertModifyGridAddFeildChanges(i)

            ' Moving the current cell to row i makes CurrentRow.Index equal i. The bin delete and
            ' insert below read CurrentRow.Index, so this assignment must come first.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)
            ' Bin lines use a 1-based GridSrNo, so grid row 0 maps to GridSrNo 1. Any old line for
            ' that number is deleted before the new one is inserted, so a row never gets two
            ' lines.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' Visible = 0 is true when txtMatCent2 is hidden, and then both bin columns take the
            ' material centre's default bin. Each quantity column holds quantity plus free
            ' quantity, for example 10 + 2 gives 12. The net amount fills three columns, and two
            ' zeros end the row. CDbl parses the formatted cell text.
            If txtMatCent2.Visible = 0 Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem" _
                & " VALUES ('" & FormID & "'," _
                & " " & KpGridW1.Grid.CurrentRow.Index + 1 & "," _
                & " 1  ," _
                & " " & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," _
                & " " & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "" _
                & ",0,0) ", 1)
            Else
                ' When txtMatCent2 is visible, the second bin column takes the default bin looked
                ' up from vchData.Party instead of from the material centre.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem" _
                & " VALUES ('" & FormID & "'," _
                & " " & KpGridW1.Grid.CurrentRow.Index + 1 & "," _
                & " 1  ," _
                & " " & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," _
                & " " & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.Party) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "" _
                & ",0,0) ", 1)
            End If

        Next i
        'End New Grid Load


        'Grid Tag
        Dim tmpr As Integer = 0
        ' A second pass runs once every row has been placed. For each row up to the first zero
        ' ItemCode, it recalculates from the main-quantity column, reapplies the row settings and
        ' records extra-field changes.
        Dim tmpc As Integer = 0
        For tmpc = 0 To 999
            tmpr = tmpc
            If vchData.GridInfo(tmpc).ItemCode = 0 Then Exit For
            GridEditCalculate(GrdTag_MainQty, tmpr, True)
            UpdateRowSetting(tmpr, GrdTag_ItmName, 0)

            InsertModifyGridAddFeildChanges(tmpr)
        Next tmpc

        Dim j As Integer = 0
        ' Fills at most 100 bill-sundry rows, stopping when the array is missing or at the first
        ' zero BSCode.
        For j = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(j).BSCode = 0 Then Exit For

            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(j).BSundryName
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(j).Calculate
            ' The rate uses 2 decimals and the amount uses the currency decimal place.
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(j).Percentage, 2)
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(j).Calculate
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(j).BSType
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(j).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(j).AccountPost, 2)
            KpGridW2.Grid.Rows(j).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(j).AccountPartyPost, 2)

            ' The fed-as code becomes its label: percentage gives "%", and per main, alternate or
            ' sub quantity gives "/MU", "/AU" or "/SU".
            If vchData.GridBSInfo(j).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(j).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(j).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(j).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                ' For any other fed-as code, both the label and the rate are blanked, so only the
                ' amount shows.
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAtRate).Value = ""
            End If

            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(j).BS_MultiCurrency
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(j).BS_CurrCode
            KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(j).BS_CurrRate
            KpGridW2.Grid.Rows(j).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(j).BS_Adjustment

            ' Rows with a non-affective nature of 1 get a starred header. Because + binds before
            ' &, j = 2 gives "3 *".
            If vchData.GridBSInfo(j).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(j).HeaderCell.Value = (j + 1 & " *").ToString
            End If

        Next j

        ' CallCmdTaxF4click runs only on this path. When the main grid array was missing, the jump
        ' above skips it.
        CallCmdTaxF4click()

LineBin2:
        ' If there is no consumed array, the consumed grid and its recalculation are skipped.
        If Not IsArray(vchData.GridInfoConsumed) Then GoTo LineBin1
        Dim ik1 As Integer = 0
        ' Counts the consumed rows for the progress bar in the same way as the main count. With
        ' codes 7, 0 the count is 1.
        For ik1 = 0 To 999

            If vchData.GridInfoConsumed(ik1).ItemCode = 0 Then
                Exit For
            End If
        Next ik1
        Dim i2 As Integer = 0

        ' Fills the consumed grid in the same way as the main grid, with these differences: no
        ' multi-price-list or indent costing step, no cess cells, no Update_GridValues call, and
        ' rate per unit set with 2 decimals.
        For i2 = 0 To 999

            If vchData.GridInfoConsumed(i2).ItemCode = 0 Then Exit For

            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(i2).ItemName
            ' When enabled, the image from the first consumed item replaces the one set from the
            ' main grid's first row.
            If i2 = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            If i2 = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is i2*100/ik1. With ik1 = 5 and i2 = 1 the bar shows 20.
            KpBackScreen1.ProgBar.Value = (i2 * 100 / ik1)
            Application.DoEvents()
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(i2).ItemAliasName
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(i2).ItemAlias
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(i2).AccPostName_name
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(i2).ItemPriceCategory
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(i2).ItemCode))

            ' Free quantities for consumed rows use the same sign rule as the main grid, negated
            ' for the outgoing group of voucher types.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or
                 InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
                 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeQty).Value = (vchData.GridInfoConsumed(i2).FreeMU * -1)
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeMU).Value = (vchData.GridInfoConsumed(i2).FreeMU * -1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i2).FreeMU
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i2).FreeMU

            End If
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(i2).ListPriceAllUnit
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(i2).RatePerUnit
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(i2).BCN
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i2).Para1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i2).Para2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i2).Para3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i2).Para4
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i2).Para5
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeAU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeAU, ConfInventoryVij.QtyDecimal)
            End If
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).ConFSU, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(i2).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeSU, ConfInventoryVij.QtyDecimal)
            End If
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(i2).GrdTag_UnitName 'Main
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(i2).MainUnitName 'Main
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(i2).AltUnitName
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(i2).SubUnitName
            ' For "Against Work Order" the entry unit is forced to the main unit, so the quantity
            ' comes from MainQty.
            If txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value

            'GrdTag_Qty
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' The quantity is picked by unit-name match, with the first match winning. For
                ' example, Unit equal to SubUnit gives SubQty with SubUnitDecimal.
                If KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i2).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i2).FreeUnitName
            End If

            ' Conversion texts use the same pairings as the main grid. For example, alternate type
            ' 1 with MainUnit "Pcs" and AltUnit "Box" gives "Pcs/Box".
            If vchData.GridInfoConsumed(i2).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfoConsumed(i2).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfoConsumed(i2).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfoConsumed(i2).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfoConsumed(i2).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfoConsumed(i2).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(i2).ItemDisStrature
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(i2).ItemMarkStrature
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(i2).MatCentName
            ' The extra-field details and tmpUdtVchInfo are indexed by i2, the consumed row index,
            ' using the same arrays the main grid used by i.
            If IsArray(udtAddFieldMultiple_Details(i2).Info) = True Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i2).Info(0).AddfldNumber1
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i2).Info(0).AddfldNumber2
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i2).Info(0).AddfldNumber3
            End If
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeSU * -1, ConfInventoryVij.QtyDecimal)
            Else
                If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeMU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeAU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i2).FreeSU, ConfInventoryVij.QtyDecimal)
                End If
            End If
            tmpUdtVchInfo(i2).AddFld = vchData.GridInfoConsumed(i2).AddFld
            tmpUdtVchInfo(i2).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(i2).Desc1
            tmpUdtVchInfo(i2).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(i2).Desc2
            tmpUdtVchInfo(i2).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(i2).Desc3
            tmpUdtVchInfo(i2).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(i2).Desc4
            tmpUdtVchInfo(i2).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(i2).Desc5
            tmpUdtVchInfo(i2).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(i2).Desc6
            tmpUdtVchInfo(i2).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(i2).Desc7
            tmpUdtVchInfo(i2).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(i2).Desc8
            tmpUdtVchInfo(i2).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(i2).Desc9
            tmpUdtVchInfo(i2).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(i2).Desc10
            tmpUdtVchInfo(i2).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(i2).Desc11
            tmpUdtVchInfo(i2).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(i2).Desc12
            tmpUdtVchInfo(i2).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(i2).Desc13
            tmpUdtVchInfo(i2).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(i2).Desc14
            tmpUdtVchInfo(i2).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(i2).Desc15
            tmpUdtVchInfo(i2).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(i2).Desc16
            tmpUdtVchInfo(i2).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(i2).Desc17
            tmpUdtVchInfo(i2).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(i2).Desc18
            tmpUdtVchInfo(i2).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(i2).Desc19
            tmpUdtVchInfo(i2).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(i2).Desc20
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i2).Para1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i2).Para2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i2).Para3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i2).Para4
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i2).Para5
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).IGSTPer, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).CGSTPer, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).SGSTPer, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).SGSTAmt, 2)
            'Discount
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).ListPriceAU, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).ListPriceSU, 2)

            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Discount1, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Discount2, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Discount3, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Discount4, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Discount5, 2)
            discountDecimalsetting(i2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).DisAmt1, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).DisAmt2, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).DisAmt3, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).DisAmt4, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).DisAmt5, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markamt1, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markamt2, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markamt3, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markamt4, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).Markamt5, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).TotalDiscount, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).TotalMarkup, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).IGSTAmt, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).CGSTAmt, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).SGSTAmt, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).ItemMRP, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(i2).PerUnitSelectionName
            ' These are three separate Ifs rather than an ElseIf chain, so when unit names
            ' coincide the last matching test wins. If the selection equals both AltUnit and
            ' SubUnit, the rate comes from ListPriceSU. The rate is formatted with 2 decimals.
            If KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceMU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceAU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SubUnit).Value Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ListPriceSU).Value, 2)
            End If
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(i2).TotalDiscount
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(i2).AfterDiscount
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(i2).TotalMarkup
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i2).AmtBeforeTax, 2)
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i2).TaxAmt
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(i2).HSNCode
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(i2).TaxType
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(i2).Saleman1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(i2).Saleman2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(i2).Saleman3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(i2).SalemanMode1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(i2).SalemanMode2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(i2).SalemanMode3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(i2).SalemanPer1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(i2).SalemanPer2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(i2).SalemanPer3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(i2).SalemanAmt1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(i2).SalemanAmt2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(i2).SalemanAmt3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(i2).SpcSalemanApplied1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(i2).SpcSalemanApplied2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(i2).SpcSalemanApplied3
            ' The tax type text uses the same 0 to 4 mapping as the main grid, read from
            ' udtInventryGridDetails at index i2.
            If udtInventryGridDetails(i2).TaxType = 0 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(i2).TaxType = 1 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(i2).TaxType = 2 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(i2).TaxType = 3 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(i2).TaxType = 4 Then
                KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxType).Value = "Taxable"
            End If
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(i2).AmtBeforTax_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(i2).IGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i2).CessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i2).ACessIGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(i2).CGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(i2).SGSTAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(i2).TaxAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(i2).NetAmt_MultiCurr
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(i2).CurrencyCode
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(i2).CurrencyRate
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(i2).DiscountAccount1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(i2).DiscountAccount2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(i2).DiscountAccount3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(i2).DiscountAccount4
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(i2).DiscountAccount5
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(i2).MarkupAccount1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(i2).MarkupAccount2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(i2).MarkupAccount3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(i2).MarkupAccount4
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(i2).MarkupAccount5
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(i2).DiscountAmount1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(i2).DiscountAmount2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(i2).DiscountAmount3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(i2).DiscountAmount4
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(i2).DiscountAmount5
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(i2).MarkupAmount1
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(i2).MarkupAmount2
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(i2).MarkupAmount3
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(i2).MarkupAmount4
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(i2).MarkupAmount5
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(i2).ItemOrginalTaxCategory_IGST
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(i2).ItemOrginalTaxCategory_CGST
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(i2).ItemOrginalTaxCategory_SGST

            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(i2).AccPostTax_IGST
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(i2).AccPostTax_CGST
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(i2).AccPostTax_SGST
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(i2).ItemAfterBSundryAdjustment
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i2).ItemMultiPriceLst
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(i2).GrdTag_RefGrpName
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(i2).GrdTag_RefGrpCreditDays)

            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfoConsumed(i2).NotionalAmt
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_NotionalPer).Value = vchData.GridInfoConsumed(i2).NotionalPer
            KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(i2).ItemSerialNo


            ' Consumed rows get tran2 serial numbers from 1000 up, so consumed row 0 is inserted
            ' as SrNo 1000, apart from the main rows' 0 to 999.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & (i2 + 1000), 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i2 + 1000 & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' This again clears BSunOtherNature for every tran2 row of the FormID.
            tmpQry_vchdata = "UPDATE tran2 SET " & " BSunOtherNature = 0 " _
            & " where " & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The account post is converted to a code as in the main grid. PerUnitSelection,
            ' UnitSelection and FreeUnit are set to the main unit code.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " _
            & " AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(i2).Cells(GrdTag_AccountPost).Value, 2, 0) & ", " _
            & " SubUnit = " & vchData.GridInfoConsumed(i2).SubUnit & ", " _
            & " AltUnit = " & vchData.GridInfoConsumed(i2).AltUnit & ", " _
            & " MainUnit = " & vchData.GridInfoConsumed(i2).MainUnit & ", " _
            & " PerUnitSelection = " & vchData.GridInfoConsumed(i2).MainUnit & ", " _
            & " UnitSelection = " & vchData.GridInfoConsumed(i2).MainUnit & "," _
            & " FreeUnit = " & vchData.GridInfoConsumed(i2).MainUnit & "," _
            & " MatCentCode = " & vchData.GridInfoConsumed(i2).MatCentCode & "" _
            & " where " & " SrNo = " & i2 & " and " _
            & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            tmpQry_vchdata = "UPDATE tran2 SET " & " NotionalCalculateOn = " & GlobalTmpNotionalCalOn & "" _
            & " where " & " SrNo = " & i2 & " and " _
            & " FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The consumed row settings and extra-field changes are applied after its tran2 row
            ' has been written.
            UpdateRowSetting_Consumed(i2, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(i2)

            ' Setting the current cell makes CurrentRow.Index equal i2. Consumed bin lines use
            ' GridSrNo i2 + 1001, so consumed row 0 uses 1001.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(i2).Cells(0)
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
            ' The bin choice follows the main grid: a hidden txtMatCent2 uses the material
            ' centre's default bin twice, and a visible one takes the second bin from
            ' vchData.Party.
            If txtMatCent2.Visible = 0 Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem" _
                 & " VALUES ('" & FormID & "'," _
                 & " " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & "," _
                 & " 1  ," _
                 & " " & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," _
                 & " " & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," _
                 & "" & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," _
                 & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "" _
                & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem" _
                & " VALUES ('" & FormID & "'," _
                & " " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & "," _
                & " 1  ," _
                & " " & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," _
                & " " & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," _
                & "" & C_MS.MasterMC2BinDefCode(vchData.Party) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                & "" & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "" _
                & ",0,0) ", 1)
            End If


        Next i2

        Dim tmpromc As Integer = 0
        Dim tmpcp As Integer = 0
        ' The consumed rows are recalculated after all of them are filled. The loop stops at the
        ' first row whose name cell is empty or Nothing, or whose ItemCode is 0.
        For tmpcp = 0 To 999
            tmpromc = tmpcp
            If KpGridConsumed.Grid.Rows(tmpcp).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            If vchData.GridInfoConsumed(tmpcp).ItemCode = 0 Then Exit For
            GridEditCalculate_Consumed(GrdTag_MainQty, tmpromc, True)
            UpdateRowSetting_Consumed(tmpromc, GrdTag_ItmName, 0)
        Next tmpcp

LineBin1:

        ' Total labels use the same sign rule as the grids. For the first group of voucher types,
        ' the quantity totals are negated before display, while the amount is shown as stored.
        If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
             InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
             InventryVchtype = 26 Or InventryVchtype = 10
            ) Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)
            ' With free quantity enabled, this group shows quantity and free quantity as two
            ' numbers joined by "+". Stored -10 and -2 display as 10+2.
            If ConfInventoryVij.EnableFreeQtyinVch Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            lblAllQty.Visible = False
            ' The alternate total is shown only when alternate units are on. The sub total is
            ' added when sub units are on too. Otherwise the label stays hidden.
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
            ' For the second group the totals are shown as stored. With free quantity enabled they
            ' are summed into one number, so 10 and 2 display as 12.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty + vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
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

        ' The net total is written for every voucher type, including types in neither group.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' The sale-type settings are loaded again, and OnEnterSTPT_Type now runs for every voucher
        ' type, including type 5.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        OnEnterSTPT_Type()
        ' After the GST info is recorded, the totals and GST are refreshed in turn, with
        ' recbillsun(0, 0) between them. The last step is a total-label refresh after the last GST
        ' update.
        InsertModifyGST_Info()

        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Both grids return to their first cell, which requires row 0 to exist in each grid.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub
End Class
