' Handles Enter in the second type box of the inventory voucher form. It first resolves the record
' type and the adjustment record type for the chosen mode and type into vchData, then branches on
' the voucher type and the exact type text. For voucher type 8 with "Against Production Order", it
' checks for pending references, lets the user pick one, and loads that voucher through
' LoadPendingVchData_Others and AgainstInfoSetting. For voucher type 6, a process or work-order
' picker supplies a reference code. Every VchItemRef row with that code is then re-inserted under
' this form's FormID, after the form's old rows are deleted, and txtBomQty_Validated runs on the
' result. Each picker hands back its choice through its own fields or text boxes, which are read
' before the picker is disposed.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.NewMasterService


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any key other than Enter falls straight through, so nothing changes until the user confirms
    ''' the type.
    ''' </summary>
    Private Sub txtType2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType2.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            Dim Rectype As ModeTypeRectype.udtRectypeID
            ' The lookup key is the voucher type plus the current mode and type texts, and one
            ' call returns both the new and the adjustment record type IDs.
            Rectype = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
            status_Watch("")

            ' Both IDs are stored before any branch runs, even when no branch below matches. The
            ' branches rely on vchData.RectypeAdjustID as a picker filter and as the record type
            ' stamped on the copied rows.
            vchData.Rectype = Rectype.newRectypeID
            vchData.RectypeAdjustID = Rectype.AdjRectypeID

            ' The branch is chosen by an exact text match on the type box together with the
            ' numeric voucher type. Any other combination only updates the record types above.
            If InventryVchtype = 8 And txtType2.TextBox1.Text = "Against Production Order" Then
                ' A True result means the party has pending references for this voucher type, date
                ' and adjustment record type; False leads to the message in the Else part.
                If CheckPendingQuation(vchData.Party, InventryVchtype, ModVchCode, 0, vchData.VchDate, vchData.RectypeAdjustID) = True Then

                    ' The picker's filters are set on its shared instance before ShowDialog, so it
                    ' opens already limited to this party, date, voucher type and record type.
                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tmpPartyGrp = Acc.UnderGrp
                    frmFetchPendingOrderVch.openVchType = 1
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.Party
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    frmFetchPendingOrderVch.ShowDialog()
                    Dim pVchcode, pRefcode As String, pItemSrno As String, pParaSrno As String
                    ' The chosen codes are copied out of the picker's text boxes before Dispose on
                    ' the next lines, because the controls cannot be read once it is disposed.
                    pVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    pRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    pItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    pParaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    frmFetchPendingOrderVch.Dispose()
                    ' An empty voucher code means nothing was picked. The handler ends here,
                    ' before the form is disabled, so no re-enable is needed on this path.
                    If pVchcode = "" Then Exit Sub
                    ' The form is disabled for the load so the user cannot edit fields while the
                    ' pending voucher is copied in; the progress bar starts at 1 and is set to 100
                    ' when done.
                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
                    LoadPendingVchData_Others(pVchcode, pRefcode, pItemSrno, pParaSrno)
                    ' The grid column names carry the currency name for tmpCurrencyCode as it
                    ' stands after the load. For example, a name of INR gives "Net Amt (INR)" and
                    ' "Amount (INR)".
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(tmpCurrencyCode) & ")"
                    ' The task is started and waited on at once, so the UI thread blocks until
                    ' AgainstInfoSetting finishes. The focus and re-enable steps after it see its
                    ' results.
                    Dim tskAgSettings As New Task(AddressOf AgainstInfoSetting)
                    tskAgSettings.Start() : tskAgSettings.Wait()
                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100 : KpBackScreen1.ProgBar.Visible = False
                    ' Focus goes to the sale type box when it is shown, otherwise to the first
                    ' narration line.
                    If txtSaleType.Visible Then
                        txtSaleType.Focus()
                    Else
                        txtNarration1.Focus()
                    End If
                    ' This lets queued paint and focus messages run after the form is re-enabled.
                    Application.DoEvents()
                Else
                    ' YesNoClick is reset to 0 so a value left over from an earlier dialog cannot
                    ' steer the check after the message box closes.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = " don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Only a result of 27 or 0 resets the type to "Fixed Mode" and returns focus
                    ' to this box. Any other value ends the handler with the type text left as it
                    ' was.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If
                End If
            ElseIf InventryVchtype = 6 And txtType2.TextBox1.Text = "2Against Production Order" Then
                CompInfo.EnterKey_GridList = False : CompInfo.EnterKey_NotValid = True
                ' The process list is filtered by voucher date, voucher type, adjustment record
                ' type and the current job process text.
                frmProcessList.tempdate = vchData.VchDate
                frmProcessList.tmpvchtype = InventryVchtype
                frmProcessList.tmprectype = vchData.RectypeAdjustID
                frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
                frmProcessList.ShowDialog(Me)

                Dim pVchcode, pRefCode, pItemSrno, pParaSrno As String
                pVchcode = frmProcessList.tmppVchcode 'Process Voc Code.
                pRefCode = frmProcessList.tmppRefcode 'Process FinishItem RefCode.
                pItemSrno = frmProcessList.tmppItemSrno  'Process Voc ItemSrNo
                pParaSrno = frmProcessList.tmpparaSrno 'Process Voc ParaSrNo
                ' An empty code means no process was picked, and the handler ends before the job
                ' process, BOM list or quantity boxes change.
                If pVchcode = "" Then Exit Sub

                ' The job process, BOM list and quantity boxes are filled from the picker's fields
                ' before it is disposed. The process code is shown as its master name.
                txtJobProcess.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessList.tmpProcess)
                txtBomList.TextBox1.Text = frmProcessList.ItemWithBom
                txtBomQty.TextBox1.Text = frmProcessList.processQty

                frmProcessList.Dispose()

                Dim rsForCopy As New ADODB.Recordset
                rsForCopy.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' RefCodeList turns the picked reference code into the contents of an IN list. The
                ' source rows are fetched before the delete that follows, so the copy source is
                ' already in hand when this form's old rows are removed.
                rsForCopy = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from  VchItemRef where refcode in (" & RefCodeList(pRefCode) & ")", 1)
                ' Copy Details.

                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from VchItemRef where FormID = '" & FormID & "'", 1)
                ' Delete all Item Details.

                While rsForCopy.EOF = False
                    ' A fresh column/value list is built for each source row. Text columns go
                    ' through KP_StringValue, while numeric fields pass the recordset value as it
                    ' is.
                    Dim VchItemRPegGlx As New List(Of Galaxy)
                    VchItemRPegGlx.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                    ' RefCode, party, item, material centre and bin are kept from the source row,
                    ' so the new rows stay tied to the picked reference.
                    VchItemRPegGlx.Add(New Galaxy("RefCode", rsForCopy.Fields("RefCode").Value))

                    ' Both RecType and AdjRecType take this voucher's adjustment record type, not
                    ' the source row's.
                    VchItemRPegGlx.Add(New Galaxy("RecType", vchData.RectypeAdjustID))
                    VchItemRPegGlx.Add(New Galaxy("AdjRecType", vchData.RectypeAdjustID))

                    VchItemRPegGlx.Add(New Galaxy("Method", 2))
                    ' VchCode, Vchno and VchType come from the voucher being entered, so the
                    ' copied rows belong to it.
                    VchItemRPegGlx.Add(New Galaxy("VchCode", vchData.VchCode))
                    VchItemRPegGlx.Add(New Galaxy("Vchno", KP_StringValue(txtVchNo.TextBox1.Text)))
                    VchItemRPegGlx.Add(New Galaxy("VchType", vchData.VchType))
                    VchItemRPegGlx.Add(New Galaxy("PartyCode", rsForCopy.Fields("PartyCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("ItemCode", rsForCopy.Fields("ItemCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("MCCode", rsForCopy.Fields("MCCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("BinCode", rsForCopy.Fields("BinCode").Value))
                    ' SrNo and ItemSrno are written as 0 rather than copied.
                    VchItemRPegGlx.Add(New Galaxy("SrNo", 0))
                    VchItemRPegGlx.Add(New Galaxy("ItemSrno", 0))

                    ' These boxes are overwritten on every row, so after the loop they show the
                    ' last row's party and material centre names. An empty recordset leaves them
                    ' unchanged.
                    txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(rsForCopy.Fields("PartyCode").Value)
                    txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(rsForCopy.Fields("MCCode").Value)
                    ' Dates are formatted as dd-MMM-yyyy and wrapped in # marks. Dated takes the
                    ' voucher date, while DueDate and MfgDate keep the source row's dates.
                    VchItemRPegGlx.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    VchItemRPegGlx.Add(New Galaxy("DueDate", "#" & Format(rsForCopy.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                    VchItemRPegGlx.Add(New Galaxy("MfgDate", "#" & Format(rsForCopy.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))

                    VchItemRPegGlx.Add(New Galaxy("RefNo", KP_StringValue(rsForCopy.Fields("RefNo").Value)))

                    VchItemRPegGlx.Add(New Galaxy("MainQty", rsForCopy.Fields("MainQty").Value))
                    VchItemRPegGlx.Add(New Galaxy("AltQty", rsForCopy.Fields("AltQty").Value))
                    VchItemRPegGlx.Add(New Galaxy("SubQty", rsForCopy.Fields("SubQty").Value))
                    ' Narration is written blank; the Para, T and V fields, quantities and amount
                    ' are carried over from the source row.
                    VchItemRPegGlx.Add(New Galaxy("Narration", KP_StringValue("")))
                    VchItemRPegGlx.Add(New Galaxy("Para1", KP_StringValue(rsForCopy.Fields("Para1").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para2", KP_StringValue(rsForCopy.Fields("Para2").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para3", KP_StringValue(rsForCopy.Fields("Para3").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para4", KP_StringValue(rsForCopy.Fields("Para4").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para5", KP_StringValue(rsForCopy.Fields("Para5").Value)))

                    VchItemRPegGlx.Add(New Galaxy("T1", KP_StringValue(rsForCopy.Fields("T1").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T2", KP_StringValue(rsForCopy.Fields("T2").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T3", KP_StringValue(rsForCopy.Fields("T3").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T4", KP_StringValue(rsForCopy.Fields("T4").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T5", KP_StringValue(rsForCopy.Fields("T5").Value)))

                    VchItemRPegGlx.Add(New Galaxy("V1", rsForCopy.Fields("v1").Value))
                    VchItemRPegGlx.Add(New Galaxy("V2", rsForCopy.Fields("v2").Value))
                    VchItemRPegGlx.Add(New Galaxy("V3", rsForCopy.Fields("v3").Value))
                    VchItemRPegGlx.Add(New Galaxy("V4", rsForCopy.Fields("v4").Value))
                    VchItemRPegGlx.Add(New Galaxy("V5", rsForCopy.Fields("v5").Value))
                    VchItemRPegGlx.Add(New Galaxy("V6", rsForCopy.Fields("v6").Value))

                    VchItemRPegGlx.Add(New Galaxy("Amount", rsForCopy.Fields("Amount").Value))
                    VchItemRPegGlx.Add(New Galaxy("NepaliDate", KP_StringValue(rsForCopy.Fields("NepaliDate").Value)))
                    VchItemRPegGlx.Add(New Galaxy("NepaliFY", KP_StringValue(rsForCopy.Fields("NepaliFY").Value)))

                    Dim cmdStr As String = "" : cmdStr = ""


                    ' Names and values are appended in the same list order, so the i-th value
                    ' lands in the i-th column. For example, pairs A=a, B=b, C=c give " INSERT
                    ' INTO VchItemRef (A,B,C) values ( a,b,c )", with a comma before every item
                    ' except the first.
                    cmdStr = " INSERT INTO VchItemRef ("
                    For i = 0 To VchItemRPegGlx.Count - 1
                        With VchItemRPegGlx(i)
                            If i > 0 Then cmdStr = cmdStr & ","
                            cmdStr &= .ColumnName
                        End With
                    Next
                    cmdStr = cmdStr & ") values ( "
                    For i = 0 To VchItemRPegGlx.Count - 1
                        With VchItemRPegGlx(i)
                            If i > 0 Then cmdStr = cmdStr & ","
                            cmdStr &= .ColumnValue
                        End With
                    Next
                    cmdStr = cmdStr & " )"
                    ' The row is written with the same helper that ran the delete above.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(cmdStr, 1)

                    ' Without MoveNext the loop would never reach EOF.
                    rsForCopy.MoveNext()
                End While
                ' txtBomQty_Validated runs once, after all rows are written, so it sees the new
                ' BOM quantity and the freshly copied rows. The key event's sender and arguments
                ' are passed through.
                txtBomQty_Validated(sender, e)
                Me.Enabled = True
                ' Focus moves on to the narration once the copy is done.
                txtNarration1.Focus()
            ElseIf InventryVchtype = 6 And txtType2.TextBox1.Text = "2Against Work Order" Then
                Dim pBomList As String = "", pProcess As String, pVchcode As String
                Dim pRefCode As String = "-11", pItemSrno, pParaSrno As String
                Dim BomList, BomQty As String

                ' The work-order picker gets the voucher date as its single-day date range, with
                ' tempvchtype fixed at 31 and the adjustment record type as both openVchType and
                ' temprectype.
                FrmPendingOrderWO.tmpItemCodes = 0
                FrmPendingOrderWO.tmpStartDate = vchData.VchDate
                FrmPendingOrderWO.tmpEndate = vchData.VchDate
                FrmPendingOrderWO.MRP_Voucher = True
                FrmPendingOrderWO.tmpDate = vchData.VchDate
                FrmPendingOrderWO.tmpPartyGrp = 0
                FrmPendingOrderWO.openVchType = vchData.RectypeAdjustID
                FrmPendingOrderWO.tempvchtype = 31
                FrmPendingOrderWO.temppartycode = vchData.Party
                FrmPendingOrderWO.temprectype = vchData.RectypeAdjustID
                FrmPendingOrderWO.ShowDialog() 'for Select Process BOM.
                ' All results are read from the picker's text boxes while it is still alive; it is
                ' disposed on both the empty-pick path and the normal path.
                pVchcode = FrmPendingOrderWO.txtVchcode.Text
                pRefCode = FrmPendingOrderWO.txtRefCode.Text
                pItemSrno = FrmPendingOrderWO.txtItemSrno.Text
                pParaSrno = FrmPendingOrderWO.txtParaSrno.Text
                BomList = FrmPendingOrderWO.txtProcessBOM.Text
                BomQty = FrmPendingOrderWO.txtQty.Text
                pProcess = FrmPendingOrderWO.TextBox1.Text
                pBomList = FrmPendingOrderWO.txtProcessBomSlashBom.Text
                ' Nothing picked: the BOM boxes and the working rows are left untouched.
                If pVchcode = "" Then FrmPendingOrderWO.Dispose() : Exit Sub
                ' The BOM list box takes the picker's process-BOM-and-BOM text, and the quantity
                ' box takes its quantity text.
                txtBomList.TextBox1.Text = pBomList : txtBomQty.TextBox1.Text = BomQty
                FrmPendingOrderWO.Dispose()


                Dim rsForCopy As New ADODB.Recordset
                rsForCopy.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' From here the copy of VchItemRef rows matches the production-order branch step
                ' for step, so a change to one copy must be made to the other as well.
                rsForCopy = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from  VchItemRef where refcode in (" & RefCodeList(pRefCode) & ")", 1)
                ' Copy Details.

                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from VchItemRef where FormID = '" & FormID & "'", 1)
                ' Delete all Item Details.

                While rsForCopy.EOF = False
                    Dim VchItemRPegGlx As New List(Of Galaxy)
                    VchItemRPegGlx.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                    VchItemRPegGlx.Add(New Galaxy("RefCode", rsForCopy.Fields("RefCode").Value))

                    VchItemRPegGlx.Add(New Galaxy("RecType", vchData.RectypeAdjustID))
                    VchItemRPegGlx.Add(New Galaxy("AdjRecType", vchData.RectypeAdjustID))

                    VchItemRPegGlx.Add(New Galaxy("Method", 2))
                    VchItemRPegGlx.Add(New Galaxy("VchCode", vchData.VchCode))
                    VchItemRPegGlx.Add(New Galaxy("Vchno", KP_StringValue(txtVchNo.TextBox1.Text)))
                    VchItemRPegGlx.Add(New Galaxy("VchType", vchData.VchType))
                    VchItemRPegGlx.Add(New Galaxy("PartyCode", rsForCopy.Fields("PartyCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("ItemCode", rsForCopy.Fields("ItemCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("MCCode", rsForCopy.Fields("MCCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("BinCode", rsForCopy.Fields("BinCode").Value))
                    VchItemRPegGlx.Add(New Galaxy("SrNo", 0))
                    VchItemRPegGlx.Add(New Galaxy("ItemSrno", 0))

                    txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(rsForCopy.Fields("PartyCode").Value)
                    txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(rsForCopy.Fields("MCCode").Value)
                    ' As above, Dated uses the voucher date while the other two dates come from
                    ' the source row.
                    VchItemRPegGlx.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    VchItemRPegGlx.Add(New Galaxy("DueDate", "#" & Format(rsForCopy.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                    VchItemRPegGlx.Add(New Galaxy("MfgDate", "#" & Format(rsForCopy.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))

                    VchItemRPegGlx.Add(New Galaxy("RefNo", KP_StringValue(rsForCopy.Fields("RefNo").Value)))

                    VchItemRPegGlx.Add(New Galaxy("MainQty", rsForCopy.Fields("MainQty").Value))
                    VchItemRPegGlx.Add(New Galaxy("AltQty", rsForCopy.Fields("AltQty").Value))
                    VchItemRPegGlx.Add(New Galaxy("SubQty", rsForCopy.Fields("SubQty").Value))
                    VchItemRPegGlx.Add(New Galaxy("Narration", KP_StringValue("")))
                    VchItemRPegGlx.Add(New Galaxy("Para1", KP_StringValue(rsForCopy.Fields("Para1").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para2", KP_StringValue(rsForCopy.Fields("Para2").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para3", KP_StringValue(rsForCopy.Fields("Para3").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para4", KP_StringValue(rsForCopy.Fields("Para4").Value)))
                    VchItemRPegGlx.Add(New Galaxy("Para5", KP_StringValue(rsForCopy.Fields("Para5").Value)))

                    VchItemRPegGlx.Add(New Galaxy("T1", KP_StringValue(rsForCopy.Fields("T1").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T2", KP_StringValue(rsForCopy.Fields("T2").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T3", KP_StringValue(rsForCopy.Fields("T3").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T4", KP_StringValue(rsForCopy.Fields("T4").Value)))
                    VchItemRPegGlx.Add(New Galaxy("T5", KP_StringValue(rsForCopy.Fields("T5").Value)))

                    VchItemRPegGlx.Add(New Galaxy("V1", rsForCopy.Fields("v1").Value))
                    VchItemRPegGlx.Add(New Galaxy("V2", rsForCopy.Fields("v2").Value))
                    VchItemRPegGlx.Add(New Galaxy("V3", rsForCopy.Fields("v3").Value))
                    VchItemRPegGlx.Add(New Galaxy("V4", rsForCopy.Fields("v4").Value))
                    VchItemRPegGlx.Add(New Galaxy("V5", rsForCopy.Fields("v5").Value))
                    VchItemRPegGlx.Add(New Galaxy("V6", rsForCopy.Fields("v6").Value))

                    VchItemRPegGlx.Add(New Galaxy("Amount", rsForCopy.Fields("Amount").Value))
                    VchItemRPegGlx.Add(New Galaxy("NepaliDate", KP_StringValue(rsForCopy.Fields("NepaliDate").Value)))
                    VchItemRPegGlx.Add(New Galaxy("NepaliFY", KP_StringValue(rsForCopy.Fields("NepaliFY").Value)))

                    Dim cmdStr As String = "" : cmdStr = ""


                    cmdStr = " INSERT INTO VchItemRef ("
                    For i = 0 To VchItemRPegGlx.Count - 1
                        With VchItemRPegGlx(i)
                            If i > 0 Then cmdStr = cmdStr & ","
                            cmdStr &= .ColumnName
                        End With
                    Next
                    cmdStr = cmdStr & ") values ( "
                    For i = 0 To VchItemRPegGlx.Count - 1
                        With VchItemRPegGlx(i)
                            If i > 0 Then cmdStr = cmdStr & ","
                            cmdStr &= .ColumnValue
                        End With
                    Next
                    cmdStr = cmdStr & " )"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(cmdStr, 1)

                    rsForCopy.MoveNext()
                End While
                ' txtBomQty_Validated runs on the BOM quantity just set from the work-order picker
                ' and on the newly copied rows.
                txtBomQty_Validated(sender, e)
                Me.Enabled = True
                txtNarration1.Focus()
            End If
        End If
    End Sub


End Class
