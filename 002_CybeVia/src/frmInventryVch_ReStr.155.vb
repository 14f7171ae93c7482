' Handles Enter on the second type field of an inventory voucher form. It first resolves the
' record type IDs from the voucher type, the mode text and the type text. For three specific
' voucher type and text combinations it opens a picker dialog for pending orders and reads the
' chosen references back from that dialog's public fields. The dialog is disposed only after those
' values are read. Voucher type 8 hands the selection to LoadPendingVchData_Others. The two
' voucher type 6 paths copy the matching VchItemRef rows into new rows tagged with this form's
' FormID, then run txtBomQty_Validated so the form reacts to the filled BOM quantity.
Imports ConstrConnection
Imports System.Math
Imports GALRAZO.InventryVoucherUDT
Imports CybeVia.query1
Imports GALRAZO.DenFor
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.MasterServiceUDT
Imports GALRAZO.NewMasterService
Imports GALRAZO.VoucherServiceUDT
Imports GALRAZO.TransactionSaleServiceUDT
Imports NewGlobalConstant

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the key is Enter. The three branches are matched on the exact text in
    ''' txtType2, so any other text only updates the record type fields on vchData and leaves the
    ''' rest of the form as it is.
    ''' </summary>
    Private Sub txtType2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim ModeType As ModeTypeRectype.udtRectypeID
            ' Record type IDs depend on all three inputs, so the lookup runs before any branch and
            ' on every Enter press. The branches below then read vchData.RectypeAdjustID from this
            ' result.
            ModeType = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
            vchData.Rectype = ModeType.newRectypeID
            vchData.RectypeAdjustID = ModeType.AdjRectypeID
            ' Uses And rather than AndAlso, so both comparisons are always evaluated. Either way,
            ' the branch runs only when the type is 8 and the text matches exactly.
            If InventryVchtype = 8 And txtType2.TextBox1.Text = "Against Production Order" Then
                ' The picker is opened only when this check returns True. Otherwise the user gets
                ' a message and the type text is reset to "Fixed Mode".
                If MasterStuctures.CheckPendingQuation(vchData.Party, InventryVchtype, ModVchCode, 0, vchData.VchDate, vchData.RectypeAdjustID) = True Then
                    ' The dialog is configured through its public fields before ShowDialog,
                    ' because it reads them when it loads. They carry the voucher date, the party
                    ' group, the voucher type, the party code, the adjusting record type and this
                    ' form's FormID.
                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tmpPartyGrp = Acc.UnderGrp
                    frmFetchPendingOrderVch.openVchType = 1
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.Party
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    ' Modal call: execution continues only after the picker closes. The chosen
                    ' references are then read from the dialog's text boxes, which is why Dispose
                    ' must come after these reads.
                    frmFetchPendingOrderVch.ShowDialog()

                    Dim tmpVchCode As String = ""
                    Dim tmpRefCode As String = ""
                    Dim tmpItemSrNo As String = ""
                    Dim tmpParaSrNo As String = ""

                    tmpVchCode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmpRefCode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmpItemSrNo = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpParaSrNo = frmFetchPendingOrderVch.txtParaSrno.Text
                    ' An empty voucher code means nothing was picked. The dialog is still disposed
                    ' before leaving, so no loading or UI change happens.
                    If tmpVchCode = "" Then
                        frmFetchPendingOrderVch.Dispose()
                        Exit Sub
                    End If
                    frmFetchPendingOrderVch.Dispose()

                    ' Disables the form and shows the progress bar while the pending data loads.
                    ' Both are restored after AgainstInfoSetting, so an exception inside the load
                    ' would leave the form disabled.
                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = 1
                    ' Passes all four picked values to LoadPendingVchData_Others. The voucher
                    ' code, reference code, item serial and parameter serial are all taken as text
                    ' exactly as the dialog held them.
                    LoadPendingVchData_Others(tmpVchCode, tmpRefCode, tmpItemSrNo, tmpParaSrNo)

                    ' Both grid column names are rebuilt from tmpCurrencyCode as it stands after
                    ' the load. For example, if MasterCode2Name returns "USD", the columns read
                    ' "Net Amt (USD)" and "Amount (USD)".
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & Module_Variables.MasterCode2Name(tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & Module_Variables.MasterCode2Name(tmpCurrencyCode) & ")"
                    ' Runs after the load and the column renaming, so it sees the freshly loaded
                    ' voucher data.
                    AgainstInfoSetting()
                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False
                    ' Focus goes to the sale type field when it is visible, otherwise to the first
                    ' narration field. This keeps the user moving forward after the load.
                    If txtSaleType.Visible = True Then
                        txtSaleType.Focus()
                    Else
                        txtNarration1.Focus()
                    End If
                    ' Lets queued window messages run so the hidden progress bar and the focus
                    ' change are painted before the handler returns.
                    System.Windows.Forms.Application.DoEvents()
                Else

                    ' YesNoClick is reset before the message is shown. If the message dialog
                    ' leaves it untouched, the value is still 0 and the revert below runs.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = " don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    ' Reverts when the message dialog closes with 27 or leaves 0. The type text
                    ' becomes "Fixed Mode" and focus returns to txtType2 so the user can choose
                    ' again. Any other result falls through without a revert.
                    If (YesNoClick = 27) Or (YesNoClick = 0) Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If
                End If
            ElseIf InventryVchtype = 6 And txtType2.TextBox1.Text = "2Against Production Order" Then
                EnterKey_GridList = False
                EnterKey_NotValid = True
                ' The voucher date, voucher type, adjusting record type and current job process
                ' text are handed to the process list dialog before it is shown modally over this
                ' form.
                frmProcessList.tempdate = vchData.VchDate
                frmProcessList.tmpvchtype = InventryVchtype
                frmProcessList.tmprectype = vchData.RectypeAdjustID
                frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
                frmProcessList.ShowDialog(Me)
                Dim tmpVchCode As String = ""
                Dim tmpRefCode As String = ""
                Dim tmpItemSrNo As String = ""
                Dim tmpParaSrNo As String = ""

                ' The picked references come from the dialog's public fields rather than its text
                ' boxes. They must be read before Dispose.
                tmpVchCode = frmProcessList.tmppVchcode
                tmpRefCode = frmProcessList.tmppRefcode
                tmpItemSrNo = frmProcessList.tmppItemSrno
                tmpParaSrNo = frmProcessList.tmpparaSrno

                ' No voucher code means the list was closed without a choice, so the handler exits
                ' without touching the job process or BOM fields.
                If tmpVchCode = "" Then
                    frmProcessList.Dispose()
                    Exit Sub
                End If
                ' The job process, BOM list and BOM quantity fields are filled from the dialog's
                ' selection. The process is stored as a code and turned into a name with
                ' C_MS.MasterCode2Name. txtBomQty_Validated later reads these values.
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
                txtBomList.TextBox1.Text = frmProcessList.ItemWithBom
                txtBomQty.TextBox1.Text = frmProcessList.processQty


                frmProcessList.Dispose()

                Dim cnLoadPendingVchData As ADODB.Recordset
                Dim strSQL As String
                cnLoadPendingVchData = New ADODB.Recordset
                cnLoadPendingVchData.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' tmpRefCode is spliced straight into the IN list. It must therefore already be a
                ' comma-separated list valid inside the brackets: for example "12,15" gives "where
                ' refcode in (12,15)". An empty list would produce invalid SQL.
                strSQL = "select * from  VchItemRef where refcode in (" & tmpRefCode & ")"
                ' The recordset from RunSqlQueryReturn replaces the one created just above, so the
                ' client cursor setting applies only to the discarded object.
                cnLoadPendingVchData = C_EQ.RunSqlQueryReturn(strSQL, 1)

                ' Old VchItemRef rows for this FormID are deleted only after the source rows have
                ' been read. Without the delete, each Enter would stack another copy of the
                ' references under the same FormID.
                strSQL = "Delete from VchItemRef where FormID = '" & FormID & "'"
                C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

                ' One new VchItemRef row is inserted per source row, so the number of inserted
                ' rows equals the number of rows matched by the reference codes. Zero matches
                ' leaves this FormID with no rows.
                Do While Not (cnLoadPendingVchData.EOF = True)
                    ' Each entry pairs a column name with a value that is already in SQL literal
                    ' form. The order of entries decides the order of both the column list and the
                    ' values list below.
                    Dim TmpVchItemRefCol As New List(Of NewGlobalConstant.Galaxy)
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("RefCode", cnLoadPendingVchData.Fields("RefCode").Value))
                    ' RecType and AdjRecType both take this voucher's adjusting record type, not
                    ' the source row's values. Method is always written as 2.
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("RecType", vchData.RectypeAdjustID))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("AdjRecType", vchData.RectypeAdjustID))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Method", 2))
                    ' The voucher code, voucher number and voucher type come from the current
                    ' voucher. The party, item, material centre and bin codes are copied from the
                    ' source row.
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("VchCode", vchData.VchCode))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Vchno", NewGlobalConstant.KP_StringValue(txtVchNo.TextBox1.Text)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("VchType", vchData.VchType))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("PartyCode", cnLoadPendingVchData.Fields("PartyCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("ItemCode", cnLoadPendingVchData.Fields("ItemCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("MCCode", cnLoadPendingVchData.Fields("MCCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("BinCode", cnLoadPendingVchData.Fields("BinCode").Value))
                    ' Serial numbers are written as 0 rather than copied from the source row.
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("SrNo", 0))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("ItemSrno", 0))
                    ' The material centre text boxes are overwritten on every row, so with several
                    ' source rows the last row's party and MCCode are what stay displayed.
                    txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(cnLoadPendingVchData.Fields("PartyCode").Value)
                    txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(cnLoadPendingVchData.Fields("MCCode").Value)
                    ' Dates are formatted as a two-digit day, a three-letter month and a
                    ' four-digit year, then wrapped in # characters. Dated uses the voucher date;
                    ' DueDate and MfgDate keep the source row's dates.
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(cnLoadPendingVchData.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(cnLoadPendingVchData.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))
                    ' Text columns go through KP_StringValue, while numeric columns such as the
                    ' quantities and V1 to V6 are passed raw as field values.
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("RefNo").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("MainQty", cnLoadPendingVchData.Fields("MainQty").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("AltQty", cnLoadPendingVchData.Fields("AltQty").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("SubQty", cnLoadPendingVchData.Fields("SubQty").Value))
                    ' Narration is always written as an empty string, not copied from the source
                    ' row.
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))

                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para1").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para2").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para3").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para4").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para5").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T1", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T1").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T2", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T2").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T3", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T3").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T4", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T4").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T5").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V1", cnLoadPendingVchData.Fields("v1").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V2", cnLoadPendingVchData.Fields("v2").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V3", cnLoadPendingVchData.Fields("v3").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V4", cnLoadPendingVchData.Fields("v4").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V5", cnLoadPendingVchData.Fields("v5").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V6", cnLoadPendingVchData.Fields("v6").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Amount", cnLoadPendingVchData.Fields("Amount").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("NepaliDate", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("NepaliDate").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("NepaliFY", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("NepaliFY").Value)))

                    Dim sSqlVchItemRef As String = ""
                    sSqlVchItemRef = ""

                    ' Builds "INSERT INTO VchItemRef (names) values ( values )" by joining the
                    ' entries, adding a comma before every entry except the first. For example,
                    ' entries FormID=x, RefCode=5 and Method=2 give "(FormID,RefCode,Method)
                    ' values ( x,5,2 )".
                    sSqlVchItemRef = " INSERT INTO VchItemRef ("
                    For i As Integer = 0 To TmpVchItemRefCol.Count - 1
                        If i > 0 Then
                            sSqlVchItemRef = sSqlVchItemRef & ","
                        End If
                        sSqlVchItemRef = sSqlVchItemRef & TmpVchItemRefCol(i).ColumnName
                    Next
                    sSqlVchItemRef = sSqlVchItemRef & ") values ( "

                    For i As Integer = 0 To TmpVchItemRefCol.Count - 1
                        If i > 0 Then
                            sSqlVchItemRef = sSqlVchItemRef & ","
                        End If
                        sSqlVchItemRef = sSqlVchItemRef & TmpVchItemRefCol(i).ColumnValue
                    Next
                    sSqlVchItemRef = sSqlVchItemRef & " )"
                    ' Each row is executed as its own statement, so a failure part-way through
                    ' leaves the rows inserted so far in place.
                    C_EQ.RunTmpSqlQueryExecute(sSqlVchItemRef, 1)

                    ' Advances to the next source row. Without this call the loop would never
                    ' reach EOF.
                    cnLoadPendingVchData.MoveNext()
                Loop


                ' Calls the BOM quantity validation handler directly, after txtBomList and
                ' txtBomQty have been filled, so the same processing as a normal validation runs
                ' on the new values.
                txtBomQty_Validated(sender, e)

                ' Ends with the form enabled and focus in the first narration field. This branch
                ' never shows the progress bar.
                Me.Enabled = True
                txtNarration1.Focus()
            ElseIf InventryVchtype = 6 And txtType2.TextBox1.Text = "2Against Work Order" Then
                Dim tmpProcessBom As String = ""
                Dim tmpRefCode As String = "-11"
                Dim tmpVchCode As String
                Dim tmpItemSrno As String
                Dim tmpParaSrno As String
                Dim tmpProcess As String
                Dim tmpQty As String
                Dim ItemCode As String
                ' The work order picker is configured with an item code of 0, a party group of 0,
                ' and start, end and current dates all equal to the voucher date. MRP_Voucher is
                ' set to True.
                FrmPendingOrderWO.tmpItemCodes = 0
                FrmPendingOrderWO.tmpStartDate = vchData.VchDate
                FrmPendingOrderWO.tmpEndate = vchData.VchDate
                FrmPendingOrderWO.MRP_Voucher = True
                FrmPendingOrderWO.tmpDate = vchData.VchDate
                FrmPendingOrderWO.tmpPartyGrp = 0

                ' openVchType takes the adjusting record type here, and the voucher type passed to
                ' the dialog is the fixed value 31 rather than InventryVchtype.
                FrmPendingOrderWO.openVchType = vchData.RectypeAdjustID
                FrmPendingOrderWO.tempvchtype = 31
                FrmPendingOrderWO.temppartycode = vchData.Party
                FrmPendingOrderWO.temprectype = vchData.RectypeAdjustID
                ' Shown modally without an owner. The selection is read from the dialog's text
                ' boxes after it closes.
                FrmPendingOrderWO.ShowDialog()
                tmpVchCode = FrmPendingOrderWO.txtVchcode.Text
                tmpRefCode = FrmPendingOrderWO.txtRefCode.Text
                ' This branch tests the reference code for emptiness, not the voucher code. An
                ' empty reference code means the dialog was closed without a pick, and the handler
                ' exits after disposing it.
                If tmpRefCode = "" Then
                    FrmPendingOrderWO.Dispose()
                    Exit Sub
                End If
                tmpItemSrno = FrmPendingOrderWO.txtItemSrno.Text
                tmpParaSrno = FrmPendingOrderWO.txtParaSrno.Text
                tmpProcess = FrmPendingOrderWO.txtProcessBOM.Text
                tmpQty = FrmPendingOrderWO.txtQty.Text
                ItemCode = FrmPendingOrderWO.TextBox1.Text
                tmpProcessBom = FrmPendingOrderWO.txtProcessBomSlashBom.Text
                ' The BOM list and BOM quantity come from the dialog. Dispose follows these reads.
                txtBomList.TextBox1.Text = tmpProcessBom
                txtBomQty.TextBox1.Text = tmpQty
                FrmPendingOrderWO.Dispose()

                Dim cnLoadPendingVchData As ADODB.Recordset
                Dim strSQL As String
                cnLoadPendingVchData = New ADODB.Recordset
                cnLoadPendingVchData.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' As in the process list branch, the reference codes are placed directly in the IN
                ' list, read before the delete, and then re-inserted under this form's FormID.
                strSQL = "select * from  VchItemRef where refcode in (" & tmpRefCode & ")"
                cnLoadPendingVchData = C_EQ.RunSqlQueryReturn(strSQL, 1)

                strSQL = "Delete from VchItemRef where FormID = '" & FormID & "'"
                C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

                Do While Not (cnLoadPendingVchData.EOF = True)
                    Dim TmpVchItemRefCol As New List(Of NewGlobalConstant.Galaxy)
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("RefCode", cnLoadPendingVchData.Fields("RefCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("RecType", vchData.RectypeAdjustID))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("AdjRecType", vchData.RectypeAdjustID))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Method", 2))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("VchCode", vchData.VchCode))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Vchno", NewGlobalConstant.KP_StringValue(txtVchNo.TextBox1.Text)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("VchType", vchData.VchType))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("PartyCode", cnLoadPendingVchData.Fields("PartyCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("ItemCode", cnLoadPendingVchData.Fields("ItemCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("MCCode", cnLoadPendingVchData.Fields("MCCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("BinCode", cnLoadPendingVchData.Fields("BinCode").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("SrNo", 0))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("ItemSrno", 0))
                    ' The material centre text boxes are again overwritten per row, so the last
                    ' source row's party and material centre remain on screen.
                    txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(cnLoadPendingVchData.Fields("PartyCode").Value)
                    txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(cnLoadPendingVchData.Fields("MCCode").Value)
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(cnLoadPendingVchData.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(cnLoadPendingVchData.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("RefNo").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("MainQty", cnLoadPendingVchData.Fields("MainQty").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("AltQty", cnLoadPendingVchData.Fields("AltQty").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("SubQty", cnLoadPendingVchData.Fields("SubQty").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))

                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para1").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para2").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para3").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para4").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("Para5").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T1", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T1").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T2", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T2").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T3", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T3").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T4", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T4").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("T5").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V1", cnLoadPendingVchData.Fields("v1").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V2", cnLoadPendingVchData.Fields("v2").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V3", cnLoadPendingVchData.Fields("v3").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V4", cnLoadPendingVchData.Fields("v4").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V5", cnLoadPendingVchData.Fields("v5").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("V6", cnLoadPendingVchData.Fields("v6").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("Amount", cnLoadPendingVchData.Fields("Amount").Value))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("NepaliDate", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("NepaliDate").Value)))
                    TmpVchItemRefCol.Add(New NewGlobalConstant.Galaxy("NepaliFY", NewGlobalConstant.KP_StringValue(cnLoadPendingVchData.Fields("NepaliFY").Value)))

                    Dim sSqlVchItemRef As String = ""
                    sSqlVchItemRef = ""

                    sSqlVchItemRef = " INSERT INTO VchItemRef ("
                    For i As Integer = 0 To TmpVchItemRefCol.Count - 1
                        If i > 0 Then
                            sSqlVchItemRef = sSqlVchItemRef & ","
                        End If
                        sSqlVchItemRef = sSqlVchItemRef & TmpVchItemRefCol(i).ColumnName
                    Next
                    sSqlVchItemRef = sSqlVchItemRef & ") values ( "

                    For i As Integer = 0 To TmpVchItemRefCol.Count - 1
                        If i > 0 Then
                            sSqlVchItemRef = sSqlVchItemRef & ","
                        End If
                        sSqlVchItemRef = sSqlVchItemRef & TmpVchItemRefCol(i).ColumnValue
                    Next
                    sSqlVchItemRef = sSqlVchItemRef & " )"
                    ' Each copied row is inserted with a separate statement built in the same
                    ' column order as the entry list.
                    C_EQ.RunTmpSqlQueryExecute(sSqlVchItemRef, 1)

                    cnLoadPendingVchData.MoveNext()
                Loop
                ' Same order as the other type 6 branch: all rows are copied first, then the BOM
                ' quantity validation runs with the quantity chosen in the work order picker.
                txtBomQty_Validated(sender, e)

                ' The form is enabled and focus moves to the first narration field so data entry
                ' can continue.
                Me.Enabled = True
                txtNarration1.Focus()

            End If
        End If
    End Sub

End Class
