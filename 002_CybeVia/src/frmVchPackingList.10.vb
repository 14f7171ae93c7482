' Builds one packing-list detail record from saved rows and handles input on several header boxes
' of the packing-list voucher form. The record loader reads tran2Pack rows for this form and grid
' row, copies their columns into the passed record, and fills missing values from the voucher
' header (vchData) and the on-screen boxes. The party and type boxes open picker dialogs and store
' the chosen pending voucher in the form-level PenVchcode, PenRefCode and PenVchtype. The
' narration box opens the optional-fields dialog, and the Alt+P shortcut prints through every
' print format set on the voucher series. All dialogs use default form instances that are shown
' modally and disposed after their results are read.
Imports GALRAZO
Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills PackItmInfo from tran2Pack rows with this form's FormID, grid row and serial. Each
    ''' matched row overwrites the same fields, so when several rows match, the last one read wins.
    ''' When none match, PackItmInfo comes back as it was passed in. rowIndex and tSrno are only
    ''' read.
    ''' </summary>
    Private Sub CPackItem_LoadDataFromInsertGrid(ByRef rowIndex As Integer, _
                ByRef PackItmInfo As GALRAZO.InventryVoucherUDT.udtVchPackListInvBodyDetails,
                ByRef tSrno As Integer)
        Dim rsData As New ADODB.Recordset
        Dim rsDataGrd As New ADODB.Recordset
        Dim FltrRS As New ADODB.Recordset
        Dim rstmpImei As New ADODB.Recordset
        Dim tmpRowIndex As Integer, TmpColIndex As Integer

        Dim sqlTmp As String
        Dim TmpErrNo As Integer
        Dim ItmDetails As GALRAZO.NewMasterService.udtMasterItem
        On Error GoTo ErrGTR
        ' Each recordset is created again with a client-side cursor before use.
        rsData = New ADODB.Recordset
        rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsDataGrd = New ADODB.Recordset
        rsDataGrd.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rstmpImei = New ADODB.Recordset
        rstmpImei.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        FltrRS = New ADODB.Recordset
        FltrRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The grid row is zero-based but is matched against ItemGridSrno as rowIndex + 1. For
        ' example, FormID F1, rowIndex 2 and tSrno 5 give "... FormID = 'F1' and ItemGridSrno = 3
        ' and srno = 5".
        sqlTmp = "SELECT *  FROM  tran2Pack  where  FormID = '" & FormID & "' and  ItemGridSrno = " & rowIndex + 1 & " and srno = " & tSrno & ""
        rsData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlTmp, 1)


        tmpRowIndex = rowIndex
        TmpColIndex = 0

        While Not rsData.EOF
            ' The stored serial is moved up by one, so a stored srno of 5 gives SrNo 6.
            PackItmInfo.SrNo = rsData("SrNo").Value + 1
            PackItmInfo.BillMainQty = rsData("ItemGridSrno").Value
            ' A null SeriesCode or ItemCode leaves the value already held in PackItmInfo.
            If Not IsDBNull(rsData("SeriesCode").Value) Then _
                                    PackItmInfo.SeriesCode = rsData("SeriesCode").Value

            If Not IsDBNull(rsData("ItemCode").Value) Then _
                       PackItmInfo.ItemCode = rsData("ItemCode").Value
            ' Every row loaded here gets TranType 9, whatever was stored.
            PackItmInfo.TranType = 9

            ' If no stock-balance flag was saved, the flag comes from the item master instead.
            ' That lookup uses the header's party, voucher type and date.
            If IsDBNull(rsData("ItemMaintainStkBalance").Value) Then
                ItmDetails = GlobalConstant.C_NMS.LoadItemMaster(rsData("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0)
                PackItmInfo.ItemMaintainStkBalance = ItmDetails.MaintainStk
            Else
                PackItmInfo.ItemMaintainStkBalance = rsData("ItemMaintainStkBalance").Value
            End If
            ' TmpErrNo is moved forward as the field reads go on.
            TmpErrNo = 1214
            PackItmInfo.VchType = vchData.VchType
            ' A missing voucher date falls back to the header date. A missing dual date also falls
            ' back to the header VchDate, not to a dual date.
            If Not IsDBNull(rsData("VchDate").Value) Then
                TmpErrNo = 1215
                PackItmInfo.VchDate = rsData("VchDate").Value
            Else

                PackItmInfo.VchDate = vchData.VchDate
            End If
            If Not IsDBNull(rsData("VchDualDate").Value) Then
                PackItmInfo.VchDualDate = rsData("VchDualDate").Value
            Else
                PackItmInfo.VchDualDate = vchData.VchDate
            End If

            TmpErrNo = 1216
            PackItmInfo.VchCode = vchData.VchCode
            ' When no voucher number was saved, the number shown in the voucher-number box is
            ' used.
            If Not IsDBNull(rsData("Vchno").Value) Then
                TmpErrNo = 1217
                PackItmInfo.Vchno = rsData("Vchno").Value
            Else
                PackItmInfo.Vchno = txtVchNo.TextBox1.Text
            End If

            ' RecType is chosen from the mode text and InventryVchtype. "Against Challan" with 9
            ' or "Challan Reversal" with 4 or 39 gives 16. "Against Challan" with 2 or "Challan
            ' Reversal" with 11 gives 17. Any other pair keeps the RecType the caller passed.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 9 Then
                PackItmInfo.RecType = 16
            End If
            If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                PackItmInfo.RecType = 16
            End If
            If txtMode.TextBox1.Text = "Against Challan" And (InventryVchtype = 2) Then
                PackItmInfo.RecType = 17
            End If
            If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = 11 Then
                PackItmInfo.RecType = 17
            End If


            PackItmInfo.MainQty = rsData("MainQty").Value


            ' AltQty and SubQty start as copies of MainQty and are replaced by their own columns
            ' further down. The copies remain only if an error jumps out before those reads.
            PackItmInfo.AltQty = rsData("MainQty").Value
            PackItmInfo.SubQty = rsData("MainQty").Value

            PackItmInfo.MainUnit = rsData("MainUnit").Value
            PackItmInfo.AltUnit = rsData("AltUnit").Value
            PackItmInfo.SubUnit = rsData("SubUnit").Value
            If Not IsDBNull(rsData("ItemName").Value) Then _
                                    PackItmInfo.ItemName = rsData("ItemName").Value

            If Not IsDBNull(rsData("MCName").Value) Then _
                                    PackItmInfo.MatCentName = rsData("MCName").Value

            ' The unit names are looked up from the unit codes in the master, not taken from
            ' stored names.
            PackItmInfo.MainUnitName = GlobalConstant.C_MS.MasterCode2Name(rsData("MainUnit").Value)
            PackItmInfo.AltUnitName = GlobalConstant.C_MS.MasterCode2Name(rsData("AltUnit").Value)
            PackItmInfo.SubUnitName = GlobalConstant.C_MS.MasterCode2Name(rsData("SubUnit").Value)

            TmpErrNo = 1256
            ' From here on, the columns are copied without null checks. An assignment that fails
            ' to convert jumps to ErrGTR, and every field after it stays unset.
            PackItmInfo.AddFld1 = rsData("AddFld1").Value
            TmpErrNo = 1257
            PackItmInfo.AddFld2 = rsData("AddFld2").Value
            TmpErrNo = 1261
            PackItmInfo.ItemMRP = rsData("ItemMRP").Value
            TmpErrNo = 1271
            PackItmInfo.ListPriceMU = rsData("ListPriceMU").Value
            TmpErrNo = 1273
            PackItmInfo.ConFAU = rsData("ConFAU").Value

            TmpErrNo = 1274

            TmpErrNo = 1275
            TmpErrNo = 1276
            PackItmInfo.ConFTypeAU = rsData("ConFTypeAU").Value
            TmpErrNo = 1286
            PackItmInfo.AltQty = rsData("AltQty").Value


            TmpErrNo = 1292
            PackItmInfo.ConFSU = rsData("ConFSU").Value
            PackItmInfo.ConFTypeSU = rsData("ConFTypeSU").Value


            TmpErrNo = 1303
            PackItmInfo.SubQty = rsData("SubQty").Value
            TmpErrNo = 1311
            PackItmInfo.BCN = rsData("BCN").Value
            TmpErrNo = 1312
            PackItmInfo.Para1 = rsData("Para1").Value
            TmpErrNo = 1313
            PackItmInfo.Para2 = rsData("Para2").Value
            TmpErrNo = 1314
            PackItmInfo.Para3 = rsData("Para3").Value
            TmpErrNo = 1315
            PackItmInfo.Para4 = rsData("Para4").Value
            TmpErrNo = 1316
            PackItmInfo.Para5 = rsData("Para5").Value
            TmpErrNo = 1317

            TmpErrNo = 1335
            PackItmInfo.Desc1 = rsData("Desc1").Value
            TmpErrNo = 1336
            PackItmInfo.Desc2 = rsData("Desc2").Value
            TmpErrNo = 1337
            PackItmInfo.Desc3 = rsData("Desc3").Value
            TmpErrNo = 1338
            TmpErrNo = 1339
            TmpErrNo = 1345
            TmpErrNo = 1346
            PackItmInfo.Desc4 = rsData("Desc4").Value
            TmpErrNo = 1347

            PackItmInfo.Desc5 = rsData("Desc5").Value
            TmpErrNo = 1348
            PackItmInfo.Desc6 = rsData("Desc6").Value
            TmpErrNo = 1349
            PackItmInfo.Desc7 = rsData("Desc7").Value
            TmpErrNo = 1350
            PackItmInfo.Desc8 = rsData("Desc8").Value
            TmpErrNo = 1351
            PackItmInfo.Desc9 = rsData("Desc9").Value
            TmpErrNo = 1352
            PackItmInfo.Desc10 = rsData("Desc10").Value
            TmpErrNo = 1353
            TmpErrNo = 1354
            TmpErrNo = 1355
            PackItmInfo.Desc11 = rsData("Desc11").Value
            TmpErrNo = 1356
            PackItmInfo.Desc12 = rsData("Desc12").Value
            TmpErrNo = 1357
            PackItmInfo.Desc13 = rsData("Desc13").Value
            TmpErrNo = 1358
            PackItmInfo.Desc14 = rsData("Desc14").Value
            TmpErrNo = 1359
            PackItmInfo.Desc15 = rsData("Desc15").Value
            TmpErrNo = 1360
            PackItmInfo.Desc16 = rsData("Desc16").Value
            TmpErrNo = 1361
            PackItmInfo.Desc17 = rsData("Desc17").Value
            TmpErrNo = 1362
            PackItmInfo.Desc18 = rsData("Desc18").Value
            TmpErrNo = 1363
            PackItmInfo.Desc19 = rsData("Desc19").Value
            TmpErrNo = 1364
            PackItmInfo.Desc20 = rsData("Desc20").Value
            TmpErrNo = 1365
            TmpErrNo = 1366
            TmpErrNo = 1369
            PackItmInfo.Amount = rsData("Amount").Value
            TmpErrNo = 1381
            PackItmInfo.DisAmt1 = rsData("DisAmt1").Value
            TmpErrNo = 1383
            PackItmInfo.DisAmt2 = rsData("DisAmt2").Value
            TmpErrNo = 1385
            PackItmInfo.DisAmt3 = rsData("DisAmt3").Value
            TmpErrNo = 1387
            PackItmInfo.DisAmt4 = rsData("DisAmt4").Value
            PackItmInfo.TrackID = rsData("TrackID").Value
            PackItmInfo.ItemPriceCategory = rsData("ItemPriceCategory").Value


            tmpRowIndex = tmpRowIndex + 1
            rsData.MoveNext()

        End While

        ' Exit Sub keeps the normal path from running into the error handler below.
        rsData.Close()
        Exit Sub


' No error is rethrown. The caller gets back a PackItmInfo holding whatever fields were set before
' the failing read.
ErrGTR:
        ' Shows the error description in a message box.
        MsgBox(Err.Description, , Err.Erl)
        ' Closes the recordset only if it is still open, since the failure may have come before or
        ' after it was opened.
        If Not rsData Is Nothing AndAlso rsData.State = ADODB.ObjectStateEnum.adStateOpen Then rsData.Close()

    End Sub

    Private Sub txtNarration2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration2.Load

    End Sub

    ''' <summary>
    ''' Opens the optional-fields dialog only when the series has optional fields (OptFld greater
    ''' than zero). The dialog is given the voucher type, the Nepali date text and the series code.
    ''' </summary>
    Private Sub txtNarration2_Text_Validate(ByVal sender As Object) Handles txtNarration2.Text_Validate

        If VchSer.OptFld > 0 Then

            ' The Enter-key check is switched off while the dialog is up and back on once it
            ' closes.
            CompInfo.EnterKey_NotValid = False
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.ShowDialog(Me)
            CompInfo.EnterKey_NotValid = True
            ' DoEvents lets pending messages be handled before the dialog is disposed and again
            ' after the async-Enter flag is cleared. After that, focus moves to the item grid.
            System.Windows.Forms.Application.DoEvents()
            frmVchOptFld.Dispose()
            NewGlobalConstant.WaitAsyncEnterResponse = False
            System.Windows.Forms.Application.DoEvents()
            KpGridW1.Focus()

        End If
    End Sub

    Private Sub txtParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Load

    End Sub

    ''' <summary>
    ''' Runs only while the first grid row has no item name, so the pending-voucher picker is
    ''' offered just before any items are entered.
    ''' </summary>
    Private Sub txtParty_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Text_Validate

        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName).Value) = 0 Then
            Dim tvchtype, tpartycode As Long
            ' Only "Against Sales" (9) and "Against Challan" (11) set a voucher type. Any other
            ' text leaves tvchtype at 0.
            If txtType2.TextBox1.Text = "Against Sales" Then tvchtype = 9
            If txtType2.TextBox1.Text = "Against Challan" Then tvchtype = 11
            tpartycode = GlobalConstant.C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)

            ' When the party has pending vouchers of that type, the picker opens, and its
            ' tempvchcode becomes PenVchcode.
            If PackPenVoucher(tpartycode, tvchtype) Then
                FrmPendPackVchList.Vchtype = tvchtype
                FrmPendPackVchList.PartyCode = GlobalConstant.C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
                FrmPendPackVchList.ShowDialog(Me)
                PenVchcode = FrmPendPackVchList.tempvchcode
                FrmPendPackVchList.Dispose()
                ' The picked voucher leads on to the next box: the Tab that Enter sends after this check is lost
                ' once the picker has closed, which left the party box to open the picker again.
                txtParty.StopValidListAfterEnter = True
                txtNarration1.Focus()
            Else
                ' YesNoClick is reset before the message is shown. That way, a message closed
                ' without any key press is handled the same as Escape, and focus returns to the
                ' party box.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If CompInfo.YesNoClick = Keys.Escape Or CompInfo.YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtParty.Focus()
                Else
                End If

            End If
        Else
        End If


    End Sub

    Private Sub txtDescription_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Load

    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    ''' <summary>
    ''' Acts only on the shortcut captioned "Alt. P - Print". The local VchSer hides the form's
    ''' VchSer here, and it is loaded fresh for tmpSeriescode.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId


        Dim VchSer As MasterStuctures.udtMasterVchSeries
        If sender.text = "Alt. P - Print" Then
            VchSer = LoadVchSeries(tmpSeriescode)
            ' Opens the print dialog once per configured format. For example, NoOfFormat 2 shows
            ' it twice, with FormatName1 and then FormatName2, and NoOfFormat 0 shows nothing.
            ' Only format positions 0 to 4 are mapped to a FormatCode.
            For ij As Integer = 0 To VchSer.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = ij
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                ' The series code is found again from the series name for this voucher type, and
                ' the voucher code printed is ModVchCode.
                frmVchPrint.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code(tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                If ij = 0 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName1
                If ij = 1 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName2
                If ij = 2 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName3
                If ij = 3 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName4
                If ij = 4 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName5
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next
        End If

    End Sub

    Private Sub txtType2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Load

    End Sub

    ''' <summary>
    ''' The party label and box are made visible on every check. They are hidden again only for
    ''' "Against Open Work Order", where the work-order list takes the party's place.
    ''' </summary>
    Private Sub txtType2_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Text_Validate
        Dim tmppVchcode As String
        Dim tmppRefcode As String, tmppItemSrno As String, tmpparaSrno As String, Vchtype As String
        lblParty.Visible = True
        txtParty.Visible = True
        If txtType2.TextBox1.Text = "Against Open Work Order" Then
            lblParty.Visible = False
            txtParty.Visible = False
            ' The list is given the date held before the current entry, the form's voucher type
            ' and record type 50.
            frmProcessList.tempdate = txtDateNepali.TextDateBefore
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = 50 ' open work order, as frmVchPackingList2 passes it
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            Vchtype = frmProcessList.TempPackingVchtype
            ' An empty voucher code means nothing was picked. The dialog is then disposed, and
            ' PenVchcode, PenRefCode and PenVchtype keep their earlier values.
            If tmppVchcode = "" Then
                frmProcessList.Dispose()
            Else
                ' The material centre is read from the dialog before the dialog is disposed.
                txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessList.genermc)
                frmProcessList.Dispose()
                ' The "-11," part is stripped before Val. For example, "-11,123" becomes "123",
                ' which gives 123.
                PenVchcode = Val(Replace(tmppVchcode, "-11,", ""))
                PenRefCode = tmppRefcode
                PenVchtype = Vchtype
            End If
        End If
    End Sub

    Private Sub txtMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMode.Load

    End Sub
End Class
