' Handles part of a packing-list voucher form: one routine copies saved packing rows from the
' tran2Pack table into a packing item structure, and several input-box and shortcut handlers open
' pickers and dialogs. The loader fills the caller's structure in place, taking voucher type,
' code, date and number from the form's current voucher data and text boxes where the stored row
' has none. The entry handlers share form-level state: the type text decides which pending
' vouchers the party check looks for, and picked codes are left in PenVchcode, PenRefCode and
' PenVchtype for later steps. Focus moves from each check to the next box, and the Alt P shortcut
' prints the voucher through each configured format in turn.
Imports System.Management
Imports System.Math
Imports GALRAZO
Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

#Region "Local Variable"
#End Region

    ''' <summary>
    ''' Loads the packing rows stored for one item grid row into PackItmInfo. The query matches this
    ''' form's FormID, ItemGridSrno equal to rowIndex + 1 and the given srno, so rowIndex 0 reads
    ''' rows saved with ItemGridSrno 1. Each matching row overwrites the same structure, so when
    ''' several rows match, the caller gets the last one read; with no match the structure comes
    ''' back as it was passed in.
    ''' </summary>
    Private Sub CPackItem_LoadDataFromInsertGrid(ByRef rowIndex As Integer, ByRef PackItmInfo As InventryVoucherUDT.udtVchPackListInvBodyDetails, ByRef tSrno As Integer)
        ' Any runtime error shows its description with Erl as the caption and leaves the sub. Rows
        ' read before the error stay in PackItmInfo, and an open recordset is closed on that path.
        On Error GoTo err
        Dim TmpSql As String
        Dim j As Integer
        Dim temRste As ADODB.Recordset
        Dim temRste1 As ADODB.Recordset, temIRste1 As ADODB.Recordset
        Dim temIRste4 As ADODB.Recordset
        Dim i As Integer, k As Integer
        Dim m_NewItemobj As NewMasterService.udtMasterItem

        Dim LastGrnSrno As Integer
        Dim lastcalSrno As Integer
        Dim seriesName As String
        Dim varName() As String
        Dim GrnIssueRefNo As String

        Dim tmpGrnIssueRefNo As String

        Dim Reversal As Boolean
        Dim Reversal1 As Boolean
        Dim Reversal2 As Boolean

        Dim errno As Integer
        Dim rw As Integer
        Dim InsIndex As Integer
        Dim issrec As Integer = 0
        Dim mcsrec As Integer = 0

        Dim idxRate As Integer
        Dim idxQty As Integer
        Dim idxAmt As Integer

        Dim ItemCode As Long
        Dim MAinqty As Double
        Dim altqty As Double
        Dim SubQty As Double
        Dim ItmTan As Double


        temRste = New ADODB.Recordset
        temRste.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        temRste1 = New ADODB.Recordset
        temRste1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        temIRste1 = New ADODB.Recordset
        temIRste1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        temIRste4 = New ADODB.Recordset
        temIRste4.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Single quotes in FormID are doubled so the value stays inside its SQL string literal;
        ' rowIndex and tSrno are numbers and are joined in as they are.
        TmpSql = "SELECT *  FROM  tran2Pack  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemGridSrno = " & rowIndex + 1 & " and srno = " & tSrno & ""


        temRste = C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)

        rw = rowIndex

        j = 1
        Do While temRste.EOF = False

            rw = rowIndex
            InsIndex = 0


            ' The stored SrNo is stepped up by one, so a row saved with SrNo 0 gives 1 in the
            ' structure.
            PackItmInfo.SrNo = temRste.Fields("SrNo").Value + 1

            PackItmInfo.BillMainQty = temRste.Fields("ItemGridSrno").Value
            If IsDBNull(temRste.Fields("SeriesCode").Value) = False Then PackItmInfo.SeriesCode = temRste.Fields("SeriesCode").Value
            If IsDBNull(temRste.Fields("ItemCode").Value) = False Then PackItmInfo.ItemCode = temRste.Fields("ItemCode").Value

            ' TranType is set to 9 for every loaded row, whatever the stored row holds.
            PackItmInfo.TranType = 9
            ' When the row has no stored stock-keeping flag, the item master is loaded for the
            ' current party, voucher type and date, and its MaintainStk value is used instead.
            If IsDBNull(temRste.Fields("ItemMaintainStkBalance").Value) = True Then
                m_NewItemobj = C_NMS.LoadItemMaster(temRste.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0)
                PackItmInfo.ItemMaintainStkBalance = m_NewItemobj.MaintainStk
            Else
                PackItmInfo.ItemMaintainStkBalance = temRste.Fields("ItemMaintainStkBalance").Value
            End If
1214:       PackItmInfo.VchType = vchData.VchType

            ' A stored date wins; a null date or dual date falls back to the current voucher date,
            ' so on a row with neither stored both fields end up the same.
            If IsDBNull(temRste.Fields("VchDate").Value) = False Then
1215:           PackItmInfo.VchDate = temRste.Fields("VchDate").Value
            Else
                PackItmInfo.VchDate = vchData.VchDate
            End If
            If IsDBNull(temRste.Fields("VchDualDate").Value) = False Then
                PackItmInfo.VchDualDate = temRste.Fields("VchDualDate").Value
            Else
                PackItmInfo.VchDualDate = vchData.VchDate
            End If

1216:       PackItmInfo.VchCode = vchData.VchCode
            ' A null voucher number falls back to the text now in the voucher number box.
            If IsDBNull(temRste.Fields("Vchno").Value) = False Then
1217:           PackItmInfo.Vchno = temRste.Fields("Vchno").Value
            Else
                PackItmInfo.Vchno = txtVchNo.TextBox1.Text
            End If
            ' "Against Challan" with type 9, or "Challan Reversal" with 4 or 39, gives RecType 16;
            ' "Against Challan" with 2, or "Challan Reversal" with 11, gives 17. These tests use
            ' only form state, so every row gets the same result, and any other mode and type pair
            ' leaves RecType as it was passed in.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 9 Then
                PackItmInfo.RecType = 16
            End If
            If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                PackItmInfo.RecType = 16
            End If
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 2 Then
                PackItmInfo.RecType = 17
            End If

            If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = 11 Then
                PackItmInfo.RecType = 17
            End If
            ' MainQty is first copied into AltQty and SubQty as well; both are replaced further
            ' down by their own stored columns, so their final values come from AltQty and SubQty.
            ' Unlike ItemName, MCName and MatCentCode, columns from here on are read without a
            ' null check, so a null the target field cannot take ends the load through the error
            ' handler.
            PackItmInfo.MainQty = temRste.Fields("MainQty").Value
            PackItmInfo.AltQty = temRste.Fields("MainQty").Value
            PackItmInfo.SubQty = temRste.Fields("MainQty").Value
            PackItmInfo.MainUnit = temRste.Fields("MainUnit").Value
            PackItmInfo.AltUnit = temRste.Fields("AltUnit").Value
            PackItmInfo.SubUnit = temRste.Fields("SubUnit").Value

            If IsDBNull(temRste.Fields("ItemName").Value) = False Then PackItmInfo.ItemName = temRste.Fields("ItemName").Value
            If IsDBNull(temRste.Fields("MCName").Value) = False Then PackItmInfo.MatCentName = temRste.Fields("MCName").Value
            If IsDBNull(temRste.Fields("MatCentCode").Value) = False Then PackItmInfo.MatCentCode = temRste.Fields("MatCentCode").Value

            ' Unit codes are turned into names through the master service, while the codes
            ' themselves are kept in the unit fields set just above.
            PackItmInfo.MainUnitName = C_MS.MasterCode2Name(temRste.Fields("MainUnit").Value)
            PackItmInfo.AltUnitName = C_MS.MasterCode2Name(temRste.Fields("AltUnit").Value)
            PackItmInfo.SubUnitName = C_MS.MasterCode2Name(temRste.Fields("SubUnit").Value)
1256:       PackItmInfo.AddFld1 = temRste.Fields("AddFld1").Value
1257:       PackItmInfo.AddFld2 = temRste.Fields("AddFld2").Value

1261:       PackItmInfo.ItemMRP = temRste.Fields("ItemMRP").Value
1271:       PackItmInfo.ListPriceMU = temRste.Fields("ListPriceMU").Value
1273:       PackItmInfo.ConFAU = temRste.Fields("ConFAU").Value
1274:
1275:
1276:       PackItmInfo.ConFTypeAU = temRste.Fields("ConFTypeAU").Value
1286:       PackItmInfo.AltQty = temRste.Fields("AltQty").Value

1292:       PackItmInfo.ConFSU = temRste.Fields("ConFSU").Value
            PackItmInfo.ConFTypeSU = temRste.Fields("ConFTypeSU").Value

1303:       PackItmInfo.SubQty = temRste.Fields("SubQty").Value


1311:       PackItmInfo.BCN = temRste.Fields("BCN").Value
1312:       PackItmInfo.Para1 = temRste.Fields("Para1").Value
1313:       PackItmInfo.Para2 = temRste.Fields("Para2").Value
1314:       PackItmInfo.Para3 = temRste.Fields("Para3").Value
1315:       PackItmInfo.Para4 = temRste.Fields("Para4").Value
1316:       PackItmInfo.Para5 = temRste.Fields("Para5").Value
1317:
1335:       PackItmInfo.Desc1 = temRste.Fields("Desc1").Value
1336:       PackItmInfo.Desc2 = temRste.Fields("Desc2").Value
1337:       PackItmInfo.Desc3 = temRste.Fields("Desc3").Value
1338:
1339:
1345:
1346:       PackItmInfo.Desc4 = temRste.Fields("Desc4").Value
1347:       PackItmInfo.Desc5 = temRste.Fields("Desc5").Value
1348:       PackItmInfo.Desc6 = temRste.Fields("Desc6").Value
1349:       PackItmInfo.Desc7 = temRste.Fields("Desc7").Value
1350:       PackItmInfo.Desc8 = temRste.Fields("Desc8").Value
1351:       PackItmInfo.Desc9 = temRste.Fields("Desc9").Value
1352:       PackItmInfo.Desc10 = temRste.Fields("Desc10").Value
1353:
1354:
1355:       PackItmInfo.Desc11 = temRste.Fields("Desc11").Value
1356:       PackItmInfo.Desc12 = temRste.Fields("Desc12").Value
1357:       PackItmInfo.Desc13 = temRste.Fields("Desc13").Value
1358:       PackItmInfo.Desc14 = temRste.Fields("Desc14").Value
1359:       PackItmInfo.Desc15 = temRste.Fields("Desc15").Value

1360:       PackItmInfo.Desc16 = temRste.Fields("Desc16").Value
1361:       PackItmInfo.Desc17 = temRste.Fields("Desc17").Value
1362:       PackItmInfo.Desc18 = temRste.Fields("Desc18").Value
1363:       PackItmInfo.Desc19 = temRste.Fields("Desc19").Value
1364:       PackItmInfo.Desc20 = temRste.Fields("Desc20").Value

1365:
1366:
1369:       PackItmInfo.Amount = temRste.Fields("Amount").Value

1381:       PackItmInfo.DisAmt1 = temRste.Fields("DisAmt1").Value
1383:       PackItmInfo.DisAmt2 = temRste.Fields("DisAmt2").Value
1385:       PackItmInfo.DisAmt3 = temRste.Fields("DisAmt3").Value
1387:       PackItmInfo.DisAmt4 = temRste.Fields("DisAmt4").Value

            PackItmInfo.TrackID = temRste.Fields("TrackID").Value
            PackItmInfo.ItemPriceCategory = temRste.Fields("ItemPriceCategory").Value

            ' rw steps once per row read, starting again from rowIndex at the top of each pass.
            rw = rw + 1
            temRste.MoveNext()
        Loop
        ' Closed on the normal path here; the error path closes it only if it is still open.
        temRste.Close()

Exit0:
        Exit Sub
err:
        MsgBox(Err.Description, , Erl)
        If Not temRste Is Nothing AndAlso temRste.State = ADODB.ObjectStateEnum.adStateOpen Then temRste.Close()
        Resume Exit0
    End Sub
#Region "Form Root Properties"

    Private Sub txtNarration2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration2.Load

    End Sub
    ''' <summary>
    ''' When the voucher series has optional fields (OptFld above zero), leaving the second
    ''' narration box opens the optional-field dialog with this voucher's type, date text and series
    ''' code. EnterKey_NotValid is held False while the dialog is up and set back to True
    ''' afterwards, and WaitAsyncEnterResponse is cleared once pending messages are processed,
    ''' before focus moves to the item grid. With OptFld zero nothing happens.
    ''' </summary>
    Private Sub txtNarration2_Text_Validate(ByVal sender As Object) Handles txtNarration2.Text_Validate
        If VchSer.OptFld > 0 Then
            EnterKey_NotValid = False
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True
            Application.DoEvents()
            frmVchOptFld.Dispose()
            WaitAsyncEnterResponse = False : Application.DoEvents()
            KpGridW1.Focus()
        End If
    End Sub
    Private Sub txtParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Load

    End Sub
    ''' <summary>
    ''' Runs only while the first grid row has no item name, so the pending-voucher lookup happens
    ''' before any item is entered. Type "Against Sales" looks for voucher type 9 and "Against
    ''' Challan" for 11; any other type text leaves Vchtype at 0.
    ''' </summary>
    Private Sub txtParty_Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParty.Text_Validate
        Dim Vchtype As Long
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName).Value) = 0 Then
            If txtType2.TextBox1.Text = "Against Sales" Then
                Vchtype = 9
            End If
            If txtType2.TextBox1.Text = "Against Challan" Then
                Vchtype = 11
            End If
            ' The party name is turned into a code once for the pending check and again for the
            ' picker; the voucher code the picker returns is kept in PenVchcode.
            If PackPenVoucher(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0), Vchtype) = True Then
                FrmPendPackVchList.Vchtype = Vchtype
                FrmPendPackVchList.PartyCode = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
                FrmPendPackVchList.ShowDialog(Me)
                PenVchcode = FrmPendPackVchList.tempvchcode
                FrmPendPackVchList.Dispose()
                ' The picked voucher leads on to the next box: the Tab that Enter sends after this check is lost
                ' once the picker has closed, which left the party box to open the picker again.
                txtParty.StopValidListAfterEnter = True
                txtNarration1.Focus()
            Else
                ' YesNoClick is reset before the message so a value left by an earlier dialog
                ' cannot be read. A result of 27 or 0 sends focus back to the party box with its
                ' list held back; any other result leaves focus where it is.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtParty.Focus()
                Else

                End If
            End If

        Else
        End If
    End Sub

#End Region

    Private Sub txtDescription_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Load

    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        Dim i As Integer
        Dim VchSer As MasterStuctures.udtMasterVchSeries
        ' Only the print shortcut acts; any other shortcut text is ignored here.
        If sender.text = "Alt. P - Print" Then
            VchSer = LoadVchSeries(tmpSeriescode)
            ' One print dialog opens per configured format: with NoOfFormat 3 the dialog opens
            ' three times in turn with FormatName1, FormatName2 and FormatName3, and with
            ' NoOfFormat 0 none opens.
            For i = 0 To VchSer.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = i
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                ' Only passes 0 to 4 assign a format code, so passes past the fifth set no
                ' FormatCode of their own.
                If i = 0 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName1
                If i = 1 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName2
                If i = 2 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName3
                If i = 3 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName4
                If i = 4 Then frmVchPrint.FormatCode = VchSer.udtConfigPrintOpt.FormatName5
                ' Each dialog is modal and disposed before the next pass sets it up again.
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next
        End If
    End Sub

    Private Sub txtType2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Load

    End Sub
    ''' <summary>
    ''' The party box is shown again each time the type is validated; only "Against Open Work Order"
    ''' hides it and opens the process list with the date before, this voucher type and record type
    ''' 50.
    ''' </summary>
    Private Sub txtType2_Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtType2.Text_Validate
        Dim vchcode As String
        Dim refCode As String
        Dim itmGridSrno As String
        Dim paraSrno As String
        Dim PackVchtype As String
        lblParty.Visible = True
        txtParty.Visible = True
        If txtType2.TextBox1.Text = "Against Open Work Order" Then
            lblParty.Visible = False
            txtParty.Visible = False
            frmProcessList.tempdate = txtDateNepali.TextDateBefore
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = 50
            frmProcessList.ShowDialog(Me)
            vchcode = frmProcessList.tmppVchcode
            refCode = frmProcessList.tmppRefcode
            itmGridSrno = frmProcessList.tmppItemSrno
            paraSrno = frmProcessList.tmpparaSrno
            PackVchtype = frmProcessList.TempPackingVchtype
            ' With no selection, the pending values stay unchanged.
            If vchcode = "" Then
                frmProcessList.Dispose()
                Exit Sub
            End If
            ' The material centre box takes the name of the code the process list chose.
            txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            frmProcessList.Dispose()
            ' Every "-11," is removed and Val reads the leading number: "-11,25" gives "25" and so
            ' 25, and "-11,25,30" gives "25,30", where Val stops at the comma and returns 25.
            PenVchcode = Val(Replace(vchcode, "-11,", ""))
            PenRefCode = refCode
            PenVchtype = PackVchtype
        End If
    End Sub

    Private Sub txtMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMode.Load

    End Sub
    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobCardNo.Load

    End Sub

    Private Sub txtJobCardNo_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobCardNo.Text_Change

    End Sub

    ''' <summary>
    ''' Acts only while the job card box is empty. With a process entered, the pending list is
    ''' reloaded and shown; if it has items the first is selected and focused, and if it is empty
    ''' the list is hidden, the packing material text is cleared, a warning is shown and focus
    ''' returns to the job card box.
    ''' </summary>
    Private Sub txtJobCardNo_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJobCardNo.Text_KeyDown
        If Trim(txtJobCardNo.TextBox1.Text) = "" Then
            If Len(Trim(txtJobProcess.TextBox1.Text)) > 0 Then
                LoadJobCardRef(txtJobCardNo.Text)
                PenJobRefList.Visible = True
                Application.DoEvents() : PenJobRefList.BringToFront()
                If PenJobRefList.Items.Count > 0 And PenJobRefList.Visible = True Then
                    PenJobRefList.TopItem.Selected = True
                    PenJobRefList.Focus()
                    Application.DoEvents()
                ElseIf PenJobRefList.Items.Count = 0 Then
                    PenJobRefList.Visible = False
                    Me.ListPackMaterial.TextBox1.Text = ""
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "This Process don't have any pending references."
                    frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : txtJobCardNo.Focus()
                Else

                End If
            Else
                ' With no process entered the list is not reloaded, and what it already holds is
                ' used only if it is visible. An empty list brings the warning but is not hidden
                ' and the packing material text is kept; a filled but hidden list gets no action.
                If PenJobRefList.Items.Count > 0 And PenJobRefList.Visible = True Then
                    PenJobRefList.TopItem.Selected = True
                    PenJobRefList.Focus()
                    Application.DoEvents()
                ElseIf PenJobRefList.Items.Count = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "This Process don't have any pending references."
                    frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : txtJobCardNo.Focus()
                Else

                End If
            End If
        Else
        End If
    End Sub

End Class
