' Validating the voucher's second type field looks up the record type for the chosen mode and
' type. While the item grid is still empty, it then opens a picker for a pending document such as
' a production order, sale order or work order. The picked references are either copied row by row
' into VchItemRef under this form's FormID, or passed to one of the LoadPendingVchData loaders
' that fill the grids. InventryVchtype and the texts of txtMode and txtType2 select the branch,
' and each picker gets its inputs through public members of its default form instance before
' ShowDialog and is read back after it closes. FormatRefCodeList turns a picker's reference codes
' into the numeric IN list used by the copy branches, while vchData, oneTimeActivate and the
' Enter-key flags are shared state read and changed along the way.
Imports CybeVia.GlobalConstant

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler is one If/ElseIf chain followed by separate If blocks, not a single Select.
    ''' Every branch also requires the first grid row's item name to be empty, so nothing is fetched
    ''' once a line has been entered, and a branch that returns early skips all later blocks.
    ''' </summary>
    Private Sub txtType2_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Text_Validate
        ' "Against Challan" sets oneTimeActivate. Once it is True, whether set here or elsewhere,
        ' the rest runs on every later validation; while it is False, every other type text
        ' returns at the next check.
        If txtType2.TextBox1.Text = "Against Challan" Then oneTimeActivate = True
        If oneTimeActivate = False Then Exit Sub

        ' The record type is fetched from the voucher type, mode text and type text before any
        ' branch runs. Every picker and loader below therefore sees vchData.Rectype and
        ' RectypeAdjustID for the current selection.
        Dim tmRectype As ModeTypeRectype.udtRectypeID = GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        ' Both IDs are stored on vchData, so they outlive this handler even when no branch below
        ' matches.
        vchData.Rectype = tmRectype.newRectypeID
        vchData.RectypeAdjustID = tmRectype.AdjRectypeID

        ' Len of an empty or Nothing cell is 0, so this and every later branch act only on a
        ' voucher with no items yet. This branch is for voucher type 6 with "Against Production
        ' Order" and copies the references of the chosen pending production order into VchItemRef.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 6 And txtType2.TextBox1.Text = "Against Production Order" Then

            ' The two Enter-key flags are set before the picker opens; every process-list branch
            ' below sets the same pair.
            EnterKey_GridList = False
            EnterKey_NotValid = True

            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String
            Dim tmpProcess As String

            ' These defaults are overwritten by the picker's text boxes as soon as it closes.
            tmppVchcode = ""
            tmppRefcode = "-11"

            ' The picker is configured through its default instance before ShowDialog: the date
            ' range starts and ends on the voucher date, the party is the voucher's party, and the
            ' fixed numeric type values are passed as they stand.
            frmPendingOrderWO.tmpItemCodes = 0
            frmPendingOrderWO.tmpStartDate = vchData.VchDate
            frmPendingOrderWO.tmpEndate = vchData.VchDate
            frmPendingOrderWO.MRP_Voucher = True
            frmPendingOrderWO.tmpDate = vchData.VchDate
            frmPendingOrderWO.tmpPartyGrp = 0
            frmPendingOrderWO.openVchType = 39
            frmPendingOrderWO.tempvchtype = 31
            frmPendingOrderWO.Temppartycode = vchData.Party
            frmPendingOrderWO.temprectype = 39
            frmPendingOrderWO.ShowDialog()

            ' All picker results, including the quantity, stock point and BOM list read below, are
            ' taken from its controls before Dispose. A later access to a disposed default
            ' instance would yield a fresh form with empty boxes.
            tmppVchcode = frmPendingOrderWO.txtVchcode.Text
            tmppRefcode = frmPendingOrderWO.txtRefCode.Text
            tmppItemSrno = frmPendingOrderWO.txtItemSrno.Text
            tmpparaSrno = frmPendingOrderWO.txtParaSrno.Text
            tmpProcess = frmPendingOrderWO.txtProcessBOM.Text
            ' An empty voucher code means the picker closed without a choice, so the form is
            ' released and the handler ends with the grid and VchItemRef untouched.
            If tmppVchcode = "" Then frmPendingOrderWO.Dispose() : Exit Sub

            Dim tmpBomQty As String = frmPendingOrderWO.txtQty.Text


            Dim tmpStockPoint As String = frmPendingOrderWO.TextBox1.Text
            Dim tmpBomlst As String
            tmpBomlst = frmPendingOrderWO.txtProcessBomSlashBom.Text
            ' The BOM list and quantity chosen in the picker are shown in the header before the
            ' references are copied.
            txtBomList.TextBox1.Text = tmpBomlst
            txtBomQty.TextBox1.Text = tmpBomQty

            ' The picker is disposed only after every value it returned has been read.
            frmPendingOrderWO.Dispose()

            ' FormatRefCodeList keeps only numeric codes. If the picker returned none, the list
            ' becomes NULL and the query returns no rows, so the loop below inserts nothing.
            Dim tmpRs As New ADODB.Recordset : tmpRs.CursorLocation = 3
            tmpRs = C_EQ.RunSqlQueryReturn("select * from  VchItemRef where refcode in (" & FormatRefCodeList(tmppRefcode) & ")", 1)
            ' Rows already stored under this form's FormID are deleted before the new ones are
            ' inserted, so picking again replaces the earlier references instead of adding to
            ' them.
            C_EQ.RunTmpSqlQueryExecute("Delete from VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "'", 1)
            ' Each source reference row becomes one new VchItemRef row. tmpUdt pairs column names
            ' with values, and its order sets the column order of the INSERT.
            Do While tmpRs.EOF = False
                Dim tmpUdt As New List(Of Galaxy)
                ' The new row is tied to this form and voucher: FormID, the current VchCode, the
                ' number in txtVchNo and VchType come from the form. RecType and AdjRecType both
                ' take RectypeAdjustID, and Method is fixed at 2.
                tmpUdt.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                tmpUdt.Add(New Galaxy("RefCode", tmpRs.Fields("RefCode").Value))
                tmpUdt.Add(New Galaxy("RecType", vchData.RectypeAdjustID))
                tmpUdt.Add(New Galaxy("AdjRecType", vchData.RectypeAdjustID))
                tmpUdt.Add(New Galaxy("Method", 2))
                
                tmpUdt.Add(New Galaxy("VchCode", vchData.VchCode))
                tmpUdt.Add(New Galaxy("Vchno", KP_StringValue(txtVchNo.TextBox1.Text)))
                tmpUdt.Add(New Galaxy("VchType", vchData.VchType))

                ' Party, item, material-centre and bin codes are carried over unchanged from the
                ' source reference.
                tmpUdt.Add(New Galaxy("PartyCode", tmpRs.Fields("PartyCode").Value))
                tmpUdt.Add(New Galaxy("ItemCode", tmpRs.Fields("ItemCode").Value))
                tmpUdt.Add(New Galaxy("MCCode", tmpRs.Fields("MCCode").Value))
                tmpUdt.Add(New Galaxy("BinCode", tmpRs.Fields("BinCode").Value))

                ' Both serial numbers are written as 0 instead of the source row's values.
                tmpUdt.Add(New Galaxy("SrNo", 0))
                tmpUdt.Add(New Galaxy("ItemSrno", 0))
                ' The header material-centre boxes are overwritten on every pass, so after the
                ' loop they show the party and material centre of the last source row.
                txtMatCent2.TextBox1.Text = CStr(C_MS.MasterCode2Name((tmpRs.Fields("PartyCode").Value)))
                txtMatCent.TextBox1.Text = CStr((C_MS.MasterCode2Name(tmpRs.Fields("MCCode").Value)))
                ' Dates are formatted as dd-MMM-yyyy and wrapped in # marks before going into the
                ' VALUES list. The entry date is always the voucher date, while due and
                ' manufacturing dates come from the source row.
                tmpUdt.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                tmpUdt.Add(New Galaxy("DueDate", "#" & Format(tmpRs.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                tmpUdt.Add(New Galaxy("MfgDate", "#" & Format(tmpRs.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))
                ' Text columns pass through KP_StringValue before going into the statement.
                ' Quantities and Amount are added as the field values themselves, and V1 to V6 as
                ' their CStr text.
                tmpUdt.Add(New Galaxy("RefNo", KP_StringValue(CStr(tmpRs.Fields("RefNo").Value))))
                tmpUdt.Add(New Galaxy("MainQty", tmpRs.Fields("MainQty").Value))
                tmpUdt.Add(New Galaxy("AltQty", tmpRs.Fields("AltQty").Value))
                tmpUdt.Add(New Galaxy("SubQty", tmpRs.Fields("SubQty").Value))
                ' Narration is always written as an empty string, whatever the source row holds.
                tmpUdt.Add(New Galaxy("Narration", KP_StringValue("")))
                tmpUdt.Add(New Galaxy("Para1", KP_StringValue(CStr(tmpRs.Fields("Para1").Value))))
                tmpUdt.Add(New Galaxy("Para2", KP_StringValue(CStr(tmpRs.Fields("Para2").Value))))
                tmpUdt.Add(New Galaxy("Para3", KP_StringValue(CStr(tmpRs.Fields("Para3").Value))))
                tmpUdt.Add(New Galaxy("Para4", KP_StringValue(CStr(tmpRs.Fields("Para4").Value))))
                tmpUdt.Add(New Galaxy("Para5", KP_StringValue(CStr(tmpRs.Fields("Para5").Value))))
                tmpUdt.Add(New Galaxy("T1", KP_StringValue(CStr(tmpRs.Fields("T1").Value))))
                tmpUdt.Add(New Galaxy("T2", KP_StringValue(CStr(tmpRs.Fields("T2").Value))))
                tmpUdt.Add(New Galaxy("T3", KP_StringValue(CStr(tmpRs.Fields("T3").Value))))
                tmpUdt.Add(New Galaxy("T4", KP_StringValue(CStr(tmpRs.Fields("T4").Value))))
                tmpUdt.Add(New Galaxy("T5", KP_StringValue(CStr(tmpRs.Fields("T5").Value))))
                tmpUdt.Add(New Galaxy("V1", CStr(tmpRs.Fields("v1").Value)))
                tmpUdt.Add(New Galaxy("V2", CStr(tmpRs.Fields("v2").Value)))
                tmpUdt.Add(New Galaxy("V3", CStr(tmpRs.Fields("v3").Value)))
                tmpUdt.Add(New Galaxy("V4", CStr(tmpRs.Fields("v4").Value)))
                tmpUdt.Add(New Galaxy("V5", CStr(tmpRs.Fields("v5").Value)))
                tmpUdt.Add(New Galaxy("V6", CStr(tmpRs.Fields("v6").Value)))

                tmpUdt.Add(New Galaxy("Amount", (tmpRs.Fields("Amount").Value)))
                tmpUdt.Add(New Galaxy("NepaliDate", KP_StringValue(CStr(tmpRs.Fields("NepaliDate").Value))))
                tmpUdt.Add(New Galaxy("NepaliFY", KP_StringValue(CStr(tmpRs.Fields("NepaliFY").Value))))
                ' tmpQuery is rebuilt from scratch for every source row, so no text from the
                ' previous row's statement carries over.
                Dim tmpQuery As String = ""

                tmpQuery = ""
                tmpQuery = " INSERT INTO VchItemRef ("
                ' The column list follows tmpUdt in order, with a comma before every entry but the
                ' first. For three entries A, B and C the text becomes " INSERT INTO VchItemRef
                ' (A,B,C".
                For G As Integer = 0 To tmpUdt.Count - 1
                    With tmpUdt(G)
                        If G > 0 Then tmpQuery &= ","
                        tmpQuery &= .ColumnName
                    End With
                Next
                tmpQuery &= ") values ( "
                ' The value list walks tmpUdt in the same order, so the n-th value always lines up
                ' with the n-th column name.
                For kc As Integer = 0 To tmpUdt.Count - 1
                    With tmpUdt(kc)
                        If kc > 0 Then tmpQuery &= ","
                        tmpQuery &= .ColumnValue
                    End With
                Next

                tmpQuery &= " )"
                ' One INSERT is executed per source row, then the recordset moves to the next row
                ' until EOF.
                C_EQ.RunTmpSqlQueryExecute(tmpQuery, 1)

                tmpRs.MoveNext()
            Loop
            tmpRs.Close()
            ' After all rows are copied, the form is enabled, the job process box is cleared and
            ' focus moves to the BOM list.
            Me.Enabled = True
            txtJobProcess.TextBox1.Text = ""
            txtBomList.Focus()

        ElseIf (Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 6 And txtType2.TextBox1.Text = "CCCCancel Against Work Order") Then

            ' This branch handles voucher type 6 with the cancel-against-work-order type text. It
            ' picks a process through frmProcessList and then copies the chosen references the
            ' same way as the production-order branch.
            EnterKey_GridList = False
            EnterKey_NotValid = True

            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String

            ' frmProcessList receives the voucher date, voucher type, adjustment record type and
            ' current job process text. It returns its choice through public fields rather than
            ' text boxes.
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            ' With no voucher code chosen, the handler ends before the process name, BOM list and
            ' quantity reach the header.
            If tmppVchcode = "" Then Exit Sub
            ' The returned process code is shown by name, and the BOM list and quantity become the
            ' header values used after the copy.
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtBomList.TextBox1.Text = frmProcessList.ItemWithBom
            txtBomQty.TextBox1.Text = frmProcessList.processQty

            frmProcessList.Dispose()

            Dim tmpRs As New ADODB.Recordset : tmpRs.CursorLocation = 3
            ' The copy below matches the production-order branch: numeric codes only, old rows for
            ' this FormID deleted, and one INSERT per source row with the same columns.
            tmpRs = C_EQ.RunSqlQueryReturn("select * from  VchItemRef where refcode in (" & FormatRefCodeList(tmppRefcode) & ")", 1)
            C_EQ.RunTmpSqlQueryExecute("Delete from VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "'", 1)
            Do While tmpRs.EOF = False
                Dim tmpUdt As New List(Of Galaxy)
                tmpUdt.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                tmpUdt.Add(New Galaxy("RefCode", tmpRs.Fields("RefCode").Value))
                tmpUdt.Add(New Galaxy("RecType", vchData.RectypeAdjustID))
                tmpUdt.Add(New Galaxy("AdjRecType", vchData.RectypeAdjustID))
                tmpUdt.Add(New Galaxy("Method", 2))

                tmpUdt.Add(New Galaxy("VchCode", vchData.VchCode))
                tmpUdt.Add(New Galaxy("Vchno", KP_StringValue(txtVchNo.TextBox1.Text)))
                tmpUdt.Add(New Galaxy("VchType", vchData.VchType))

                tmpUdt.Add(New Galaxy("PartyCode", tmpRs.Fields("PartyCode").Value))
                tmpUdt.Add(New Galaxy("ItemCode", tmpRs.Fields("ItemCode").Value))
                tmpUdt.Add(New Galaxy("MCCode", tmpRs.Fields("MCCode").Value))
                tmpUdt.Add(New Galaxy("BinCode", tmpRs.Fields("BinCode").Value))

                tmpUdt.Add(New Galaxy("SrNo", 0))
                tmpUdt.Add(New Galaxy("ItemSrno", 0))
                ' As above, the header material-centre boxes end up showing the last copied row's
                ' party and material centre.
                txtMatCent2.TextBox1.Text = CStr(C_MS.MasterCode2Name((tmpRs.Fields("PartyCode").Value)))
                txtMatCent.TextBox1.Text = CStr((C_MS.MasterCode2Name(tmpRs.Fields("MCCode").Value)))
                tmpUdt.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                tmpUdt.Add(New Galaxy("DueDate", "#" & Format(tmpRs.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                tmpUdt.Add(New Galaxy("MfgDate", "#" & Format(tmpRs.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))
                tmpUdt.Add(New Galaxy("RefNo", KP_StringValue(CStr(tmpRs.Fields("RefNo").Value))))
                tmpUdt.Add(New Galaxy("MainQty", tmpRs.Fields("MainQty").Value))
                tmpUdt.Add(New Galaxy("AltQty", tmpRs.Fields("AltQty").Value))
                tmpUdt.Add(New Galaxy("SubQty", tmpRs.Fields("SubQty").Value))
                tmpUdt.Add(New Galaxy("Narration", KP_StringValue("")))
                tmpUdt.Add(New Galaxy("Para1", KP_StringValue(CStr(tmpRs.Fields("Para1").Value))))
                tmpUdt.Add(New Galaxy("Para2", KP_StringValue(CStr(tmpRs.Fields("Para2").Value))))
                tmpUdt.Add(New Galaxy("Para3", KP_StringValue(CStr(tmpRs.Fields("Para3").Value))))
                tmpUdt.Add(New Galaxy("Para4", KP_StringValue(CStr(tmpRs.Fields("Para4").Value))))
                tmpUdt.Add(New Galaxy("Para5", KP_StringValue(CStr(tmpRs.Fields("Para5").Value))))
                tmpUdt.Add(New Galaxy("T1", KP_StringValue(CStr(tmpRs.Fields("T1").Value))))
                tmpUdt.Add(New Galaxy("T2", KP_StringValue(CStr(tmpRs.Fields("T2").Value))))
                tmpUdt.Add(New Galaxy("T3", KP_StringValue(CStr(tmpRs.Fields("T3").Value))))
                tmpUdt.Add(New Galaxy("T4", KP_StringValue(CStr(tmpRs.Fields("T4").Value))))
                tmpUdt.Add(New Galaxy("T5", KP_StringValue(CStr(tmpRs.Fields("T5").Value))))
                tmpUdt.Add(New Galaxy("V1", CStr(tmpRs.Fields("v1").Value)))
                tmpUdt.Add(New Galaxy("V2", CStr(tmpRs.Fields("v2").Value)))
                tmpUdt.Add(New Galaxy("V3", CStr(tmpRs.Fields("v3").Value)))
                tmpUdt.Add(New Galaxy("V4", CStr(tmpRs.Fields("v4").Value)))
                tmpUdt.Add(New Galaxy("V5", CStr(tmpRs.Fields("v5").Value)))
                tmpUdt.Add(New Galaxy("V6", CStr(tmpRs.Fields("v6").Value)))

                tmpUdt.Add(New Galaxy("Amount", (tmpRs.Fields("Amount").Value)))
                tmpUdt.Add(New Galaxy("NepaliDate", KP_StringValue(CStr(tmpRs.Fields("NepaliDate").Value))))
                tmpUdt.Add(New Galaxy("NepaliFY", KP_StringValue(CStr(tmpRs.Fields("NepaliFY").Value))))
                Dim tmpQuery As String = ""

                tmpQuery = ""
                tmpQuery = " INSERT INTO VchItemRef ("
                For G As Integer = 0 To tmpUdt.Count - 1
                    With tmpUdt(G)
                        If G > 0 Then tmpQuery &= ","
                        tmpQuery &= .ColumnName
                    End With
                Next
                tmpQuery &= ") values ( "
                For kc As Integer = 0 To tmpUdt.Count - 1
                    With tmpUdt(kc)
                        If kc > 0 Then tmpQuery &= ","
                        tmpQuery &= .ColumnValue
                    End With
                Next

                tmpQuery &= " )"
                C_EQ.RunTmpSqlQueryExecute(tmpQuery, 1)

                tmpRs.MoveNext()
            Loop
            tmpRs.Close()

            ' txtBomQty_Validated is called directly with this handler's sender and arguments, so
            ' the quantity just placed in txtBomQty is processed as if the user had left that box.
            txtBomQty_Validated(sender, e)
            Me.Enabled = True
            txtNarration1.Focus()
        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Order" Then
            ' For type 5 "Against Order" with pending sale orders enabled, this block always ends
            ' the handler, whether an order is picked or not. With the setting off it does
            ' nothing, and the next block takes over.
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Order" Then
                ' CheckPendingOrder_Stk_Indent is asked whether pending references exist for this
                ' voucher type, voucher code, date and record type. The picker opens only when it
                ' returns True.
                Dim validSaleOrder As Boolean = CheckPendingOrder_Stk_Indent(InventryVchtype, ModVchCode, vchData.VchDate, vchData.RectypeAdjustID)
                If validSaleOrder = True Then
                    frmFetchPendingOrderVch.tmpDate = (vchData.VchDate)
                    frmFetchPendingOrderVch.tmpPartyGrp = Acc.UnderGrp
                    frmFetchPendingOrderVch.openVchType = 3

                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.Temppartycode = vchData.Party
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    ' This picker also receives the form's FormID, which frmPendingVch in the next
                    ' block does not get.
                    frmFetchPendingOrderVch.FormID = FormID

                    frmFetchPendingOrderVch.ShowDialog()
                    Dim tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno As String
                    tmppVchcode = (frmFetchPendingOrderVch.txtVchcode.Text)
                    tmppRefcode = (frmFetchPendingOrderVch.txtRefCode.Text)
                    tmppItemSrno = (frmFetchPendingOrderVch.txtItemSrno.Text)
                    tmpparaSrno = (frmFetchPendingOrderVch.txtParaSrno.Text)
                    ' An empty voucher code ends the handler here, before anything is loaded into
                    ' the grids.
                    If tmppVchcode = "" Then Exit Sub
                    frmFetchPendingOrderVch.Dispose()

                    ' The form is disabled and the progress bar shown while
                    ' LoadPendingVchData_Others fills the grids from the picked voucher,
                    ' reference, item serial and parameter serial.
                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
                    LoadPendingVchData_Others(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
                    ' The amount column names get the currency name appended, giving "Net Amt ("
                    ' plus that name plus ")". AgainstInfoSetting then runs before the form is
                    ' enabled again.
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    AgainstInfoSetting()
                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False

                    ' The flag is set before focus moves to the sale type, or to the material
                    ' centre when the sale type is hidden. DoEvents lets queued UI messages run
                    ' before the handler returns.
                    CompInfo.EnterKey_NotValid = True
                    If txtSaleType.Visible = True Then txtSaleType.Focus() Else txtMatCent.Focus()
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub

                Else
                    ' YesNoClick is reset before the message box, so closing it without a button
                    ' leaves 0. A value of 0 or 27 reverts the type to "Fixed Mode" and refocuses
                    ' it, and any other value also ends the handler.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If
                    Exit Sub
                End If
            End If
        End If

        ' This block handles types 31 and 5 with pending sale orders disabled. It uses
        ' frmPendingVch, which returns one string in its TextBox1 instead of four separate codes.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And (InventryVchtype = 31 Or InventryVchtype = 5) And txtType2.TextBox1.Text = "Against Order" Then
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And (InventryVchtype = 31 Or InventryVchtype = 5) And txtType2.TextBox1.Text = "Against Order" Then
                Dim validSaleOrder As Boolean = CheckPendingOrder_Stk_Indent(InventryVchtype, ModVchCode, vchData.VchDate, vchData.RectypeAdjustID)
                If validSaleOrder = True Then
                    ' openVchType and PickOrdQuatChallan are fixed values. The picker also gets
                    ' the adjustment record type, party group, voucher type, party and voucher
                    ' date.
                    frmPendingVch.RectypeID = vchData.RectypeAdjustID
                    frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                    frmPendingVch.openVchType = 3

                    frmPendingVch.vchtype = InventryVchtype
                    frmPendingVch.Partycode = vchData.Party
                    frmPendingVch.PickOrdQuatChallan = 4
                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.ShowDialog(Me)
                    ' The result is read from the picker's TextBox1 before Dispose for the same
                    ' default-instance reason as above.
                    Dim tmpReutrn As String = frmPendingVch.TextBox1.Text

                    ' For strings, VB treats Nothing and "" as equal, so one test covers both. An
                    ' empty result disposes the picker and returns.
                    If tmpReutrn = Nothing Or tmpReutrn = "" Then frmPendingVch.Dispose() : Exit Sub
                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.Dispose()

                    If tmpReutrn = Nothing Or tmpReutrn = "" Then Exit Sub

                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
                    ' The returned string is passed as the voucher argument, with the reference,
                    ' item serial and parameter serial left empty.
                    LoadPendingVchData_Others(tmpReutrn, "", "", "")
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    AgainstInfoSetting()
                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False

                    ' This path focuses txtMatCent2 when the sale type is hidden, whereas the
                    ' FetchPendingOrder paths focus txtMatCent.
                    If txtSaleType.Visible = True Then txtSaleType.Focus() Else txtMatCent2.Focus()
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub

                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' For any other message result, this block ends without Exit Sub. The checks
                    ' below then do nothing further, because the setting is off and the type text
                    ' is "Against Order".
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If
                End If

            End If
        End If

        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 31 And txtType2.TextBox1.Text = "Against Order" Then
            ' Type 31 with pending sale orders enabled follows the same steps as the type 5 path
            ' in the first chain. It always ends the handler: by loading the picked order, or by
            ' showing the message when no references are pending.
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And InventryVchtype = 31 And txtType2.TextBox1.Text = "Against Order" Then
                Dim validSaleOrder As Boolean = CheckPendingOrder_Stk_Indent(InventryVchtype, ModVchCode, vchData.VchDate, vchData.RectypeAdjustID)
                If validSaleOrder = True Then
                    frmFetchPendingOrderVch.tmpDate = (vchData.VchDate)
                    frmFetchPendingOrderVch.tmpPartyGrp = Acc.UnderGrp
                    frmFetchPendingOrderVch.openVchType = 3

                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.Temppartycode = vchData.Party
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID

                    frmFetchPendingOrderVch.ShowDialog()
                    Dim tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno As String
                    tmppVchcode = (frmFetchPendingOrderVch.txtVchcode.Text)
                    tmppRefcode = (frmFetchPendingOrderVch.txtRefCode.Text)
                    tmppItemSrno = (frmFetchPendingOrderVch.txtItemSrno.Text)
                    tmpparaSrno = (frmFetchPendingOrderVch.txtParaSrno.Text)
                    If tmppVchcode = "" Then Exit Sub
                    frmFetchPendingOrderVch.Dispose()

                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
                    LoadPendingVchData_Others(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    AgainstInfoSetting()
                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False

                    If txtSaleType.Visible = True Then txtSaleType.Focus() Else txtMatCent.Focus()
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub

                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If

                    Exit Sub
                End If

            End If
        End If

        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 11 And txtType2.TextBox1.Text = "Against Open Work Order" Then

            ' Type 11 with "Against Open Work Order" picks an open work order through
            ' frmProcessList and loads its lines with LoadPendingVchData_OpenJobOrder.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String

            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then Exit Sub
            ' The chosen process and generating material centre are shown by name. loadChanges is
            ' called with the header material-centre index before the lines are loaded, so the new
            ' material centre is applied first.
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            loadChanges(HeaderMatCentre_ChangeIndex)
            frmProcessList.Dispose()
            ' The form stays disabled, with the progress bar running, until the loader, the column
            ' renaming and AgainstInfoSetting have finished.
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
            LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()

            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            ' The flags are set both before and after focusing txtParty. Whatever the focus change
            ' triggers, they hold these values when the handler ends.
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            txtParty.Focus()
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True

            System.Windows.Forms.Application.DoEvents()



        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 8 And txtMode.TextBox1.Text = "Fixed Mode" And txtType2.TextBox1.Text = "Against Open Work Order" Then

            ' Type 8 in "Fixed Mode" with "Against Open Work Order" repeats the type 11 steps. It
            ' differs at the end, where it sets EnterKey_ValidateSendKey and focuses the job ID,
            ' or the second material centre when the job ID is hidden.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String

            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            ' If no voucher code is chosen, the handler ends before the header fields or the grids
            ' change.
            If tmppVchcode = "" Then Exit Sub
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            loadChanges(HeaderMatCentre_ChangeIndex)
            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
            LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()

            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            ' Among these branches, only this one sets EnterKey_ValidateSendKey.
            CompInfo.EnterKey_ValidateSendKey = True
            If txtJobID.Visible = True Then txtJobID.Focus() Else txtMatCent2.Focus()

            System.Windows.Forms.Application.DoEvents()
        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 40 And txtType2.TextBox1.Text = "Against Open Work Order" Then

            ' Type 40 with "Against Open Work Order" loads an open work order like the type 11
            ' path, but under a fixed adjustment record type.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String

            ' RectypeAdjustID is replaced by 50 before the picker opens. The value stays in
            ' vchData after the handler, overriding the one looked up at the top.
            vchData.RectypeAdjustID = 50
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = 50
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then Exit Sub
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            loadChanges(HeaderMatCentre_ChangeIndex)
            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
            ' The open-work-order loader runs under the record type set above, not the one from
            ' GetVchRectypeID.
            LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()

            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            If txtJobID.Visible = True Then txtJobID.Focus() Else txtMatCent2.Focus()

            System.Windows.Forms.Application.DoEvents()

        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 8 And txtMode.TextBox1.Text = "Fixed Mode" And txtType2.TextBox1.Text = "Against Work Order" Then

            ' Type 8 in "Fixed Mode" with "Against Work Order" also fills the consuming material
            ' centre, resets the voucher party from it, and chooses a loader from the work-order
            ' setting.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String

            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then Exit Sub
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            ' The consuming material centre from the list goes into the second header box before
            ' loadChanges, so both header centres are set when the change is applied.
            txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)
            loadChanges(HeaderMatCentre_ChangeIndex)
            ' The party code is looked up from the consuming material centre's name, with the
            ' arguments 11 and 0, and replaces vchData.Party before the lines load.
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
            ' WorkOrderConsolidatedItemWise selects the loader. A value of 0 uses
            ' LoadPendingVchData_Workorder with all four codes, 1 loads the consolidated consumed
            ' items and then the consolidated work order from the reference code alone, and 2 uses
            ' LoadPendingVchData. Any other value loads nothing, yet the headers are still renamed
            ' and AgainstInfoSetting still runs.
            If ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 0 Then
                LoadPendingVchData_Workorder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 1 Then
                ' The consumed items are loaded before the consolidated work order; both calls
                ' take only the reference code.
                LoadPendingVchData_2feb_Consolidate_Workorder_Consumed(tmppRefcode)
                LoadPendingVchData_2feb_Consolidate_Workorder(tmppRefcode)
            ElseIf ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 2 Then
                LoadPendingVchData(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            End If
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()

            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            If txtJobID.Visible = True Then txtJobID.Focus() Else txtMatCent2.Focus()

            System.Windows.Forms.Application.DoEvents()
        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 40 And txtType2.TextBox1.Text = "Against Work Order" Then

            ' Type 40 with "Against Work Order" sets the same header fields and party as the type
            ' 8 path. It always uses LoadPendingVchData_Workorder, whatever
            ' WorkOrderConsolidatedItemWise holds.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String

            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then Exit Sub
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)
            loadChanges(HeaderMatCentre_ChangeIndex)
            ' As in the type 8 path, the voucher party is replaced by the code of the consuming
            ' material centre.
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
            LoadPendingVchData_Workorder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            If txtJobID.Visible = True Then txtJobID.Focus() Else txtMatCent2.Focus()

            System.Windows.Forms.Application.DoEvents()

        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 31 And txtMode.TextBox1.Text = "In-House Requisitions" And txtType2.TextBox1.Text = "Against Open Work Order" Then

            ' Type 31 in "In-House Requisitions" mode with "Against Open Work Order" repeats the
            ' type 11 open-work-order steps, but ends by focusing the job ID or the second
            ' material centre.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            Dim tmppRefcode, tmppVchcode, tmppItemSrno, tmpparaSrno As String
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text

            frmProcessList.ShowDialog(Me)
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then Exit Sub
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            loadChanges(HeaderMatCentre_ChangeIndex)
            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True : KpBackScreen1.ProgBar.Value = 1
            ' The lines come from the open work order, under the adjustment record type looked up
            ' at the top.
            LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            If txtJobID.Visible = True Then txtJobID.Focus() Else txtMatCent2.Focus()

            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' Turns a comma-separated reference-code string into a list that can sit inside an SQL IN
    ''' clause, keeping only the parts that parse as whole numbers.
    ''' </summary>
    Private Function FormatRefCodeList(ByVal refCodes As String) As String
        Dim codes As New List(Of String)
        ' If(refCodes, "") turns Nothing into an empty string before Split runs. An empty input
        ' gives one empty part, which fails to parse.
        For Each part As String In If(refCodes, "").Split(","c)
            Dim code As Long
            ' Each part is trimmed and parsed as a Long, and parts that fail are dropped. Kept
            ' codes are written back with the invariant culture, so " 15, x,-3,,42" becomes
            ' "15,-3,42".
            If Long.TryParse(part.Trim(), code) Then codes.Add(code.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        ' With no valid code, the text NULL is returned so the IN clause is never empty. A refcode
        ' IN (NULL) test matches no row.
        If codes.Count = 0 Then Return "NULL"
        Return String.Join(",", codes)
    End Function


End Class
