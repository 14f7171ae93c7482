' Validates the source material centre when the user leaves the field, and may then pull pending
' reference vouchers into the grids. It first rejects a stock transfer whose source and target
' centres are the same. Otherwise it recomputes the record-type IDs and refreshes the settings
' that depend on the centre. For production orders whose centre text changed, it also re-costs the
' consumed items. An ElseIf chain then runs at most one fetch flow: a modal picker returns
' voucher, reference, item and para serial codes, and a loader chosen by voucher type, mode,
' second type and configuration fills the grids. Each fetch flow starts only while the first row
' of KpGridW1 has no item name, so a voucher that already has items is not reloaded.
Imports GALRAZO.TemplateGlobals
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
#Region "Material Centre"

    Private Sub txtMatCent_Text_Validate(sender As Object, e As System.EventArgs) Handles txtMatCent.Text_Validate

        ' The duplicate-centre error fires only when every test holds: the second type is "Stock
        ' Transfer", the source is non-empty and equals the target, the voucher type is none of
        ' the listed kinds, the second type is neither "Production Order" nor "Purchase
        ' Requisitions", and bins are off. Example: a Stock Transfer from centre A to centre A
        ' shows the error with EnableBin False, but passes to the Else branch with EnableBin True.
        If txtType2.TextBox1.Text = "Stock Transfer" And txtMatCent.TextBox1.Text <> "" And txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text And InventryVchtype <> VchSearchSetting.Inventory.Purchase_Order And InventryVchtype <> VchSearchSetting.Inventory.Purchase_Requisition And InventryVchtype <> VchSearchSetting.Inventory.Material_Indent And InventryVchtype <> VchSearchSetting.Inventory.GoodsRcpt_Purchase And InventryVchtype <> VchSearchSetting.Inventory.DeliveryNote_Sales And InventryVchtype <> VchSearchSetting.ProductionDepartment.GatePass And InventryVchtype <> VchSearchSetting.Inventory.Sales_Order And InventryVchtype <> VchSearchSetting.Inventory.GoodsRcpt_Challan And InventryVchtype <> VchSearchSetting.Inventory.Sales_Return And InventryVchtype <> VchSearchSetting.Inventory.Stock_Journal And InventryVchtype <> VchSearchSetting.Inventory.Production_Order And txtType2.TextBox1.Text <> "Production Order" And txtType2.TextBox1.Text <> "Purchase Requisitions" And ConfInventoryVij.EnableBin = False Then
            ' YesNoClick is cleared before the dialog so a value left by an earlier dialog is not
            ' read; focus goes back to the field when the dialog leaves it at 0 or 27.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Source and target material cetres should be different."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                txtMatCent.Focus()
            Else
            End If
        Else
            ' The record types are derived from voucher type, mode and second type, and are stored
            ' before any fetch because the pickers below receive RectypeAdjustID.
            Dim VchRectype = GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
            vchData.Rectype = VchRectype.newRectypeID
            vchData.RectypeAdjustID = VchRectype.AdjRectypeID
            ' For these three voucher types, the party code comes from the target field
            ' txtMatCent2 and MatCent from the source field, both converted from names to codes.
            If InventryVchtype = VchSearchSetting.Inventory.Production_Order Or InventryVchtype = VchSearchSetting.Inventory.GoodsRcpt_Challan Or InventryVchtype = VchSearchSetting.Inventory.GatePass_Inwards Then
                vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            End If
            ' These run after vchData has been updated, so they see the new record types and
            ' codes.
            loadChanges(HeaderMatCentre_ChangeIndex)
            MC_Setting()
            ' For Material Issue, MCValidation2 keeps the source centre code taken from the field
            ' text.
            If InventryVchtype = VchSearchSetting.Inventory.Material_Issue Then MCValidation2 = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            ' Processes pending window messages before the longer work below.
            Application.DoEvents()

            ' Costs are recalculated only when the text differs from TextListBefore, so validating
            ' the same centre again keeps the current prices.
            If txtMatCent.TextListBefore <> txtMatCent.TextBox1.Text Then
                If InventryVchtype = VchSearchSetting.Inventory.Production_Order Then
                    ' The loop stops at the first row with an empty item name. Each row's list
                    ' price is ItemCosting for that item at the new MatCent, on the voucher date,
                    ' for the row quantity, formatted to ItemPriceDecimal places.
                    ' GridInfoConsumed(i) is read with the grid row index, so it must line up with
                    ' the grid rows.
                    For i = 0 To KpGridConsumed.Grid.RowCount - 1
                        If Len(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(i).ItemCode, vchData.MatCent, vchData.VchDate, KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                        ' Passes the row index and the newly set list price on so the row's net
                        ' price follows the new cost.
                        Update_NetPriceAllUnit_Consumed(i, GrdTag_NetPriceAllUnit, KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2), KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value)
                    Next
                End If
            End If
            ' Job Issue against an open work order: the picker receives the voucher date, voucher
            ' type, centre code, adjustment record type and current process text.
            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = VchSearchSetting.Inventory.Material_Issue And txtMode.TextBox1.Text = "Job Issue" And txtType2.TextBox1.Text = "Against Open Work Order" Then
                EnterKey_GridList = True
                EnterKey_NotValid = True
                frmProcessList.tempdate = vchData.VchDate
                frmProcessList.tmpvchtype = InventryVchtype
                frmProcessList.tmppartycode = vchData.MatCent
                frmProcessList.tmprectype = vchData.RectypeAdjustID
                frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
                frmProcessList.ShowDialog(Me)
                ' The picker's choice is read from its fields after ShowDialog returns. An empty
                ' voucher code means nothing was chosen, and the handler exits without loading.
                Dim tmpVchcode As String = frmProcessList.tmppVchcode
                Dim tmpRefCode As String = frmProcessList.tmppRefcode
                Dim tmpItemSrno As String = frmProcessList.tmppItemSrno
                Dim Paraitemsrno = frmProcessList.tmpparaSrno
                If tmpVchcode = "" Then Exit Sub
                ' The process and consume-centre codes returned by the picker are turned back into
                ' names for display.
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)
                frmProcessList.Dispose()
                ' The form is disabled and the progress bar shown while loading; both are restored
                ' once AgainstInfoSetting has finished.
                Enabled = False
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = 1

                LoadPendingVchData_OpenJobOrder(tmpVchcode, tmpRefCode, tmpItemSrno, Paraitemsrno)
                ' After loading, the amount columns are renamed to carry the name for
                ' tmpCurrencyCode.
                KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" + MasterCode2Name(tmpCurrencyCode) + ")"
                KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" + MasterCode2Name(tmpCurrencyCode) + ")"
                ' AgainstInfoSetting is started as a Task and waited on at once. It runs on a
                ' thread-pool thread while the handler blocks until it ends. Other branches call
                ' it directly.
                Dim AgainstTask = New Task(AddressOf AgainstInfoSetting)
                AgainstTask.Start()
                AgainstTask.Wait()

                KpBackScreen1.ProgBar.Value = 100
                KpBackScreen1.ProgBar.Visible = False
                Enabled = True

                ' Focus goes to the first visible control in this order: narration, consumed grid,
                ' main grid.
                If txtNarration1.Visible Then
                    txtNarration1.Focus()
                ElseIf KpGridConsumed.Visible Then
                    KpGridConsumed.Focus()
                ElseIf KpGridW1.Visible Then
                    KpGridW1.Focus()
                End If
                Application.DoEvents()
            ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = VchSearchSetting.Inventory.Material_Issue And txtMode.TextBox1.Text = "Fixed Mode" And txtType2.TextBox1.Text = "Against Work Order" Then
                EnterKey_GridList = True
                EnterKey_NotValid = True
                frmProcessList.tempdate = vchData.VchDate
                frmProcessList.tmpvchtype = InventryVchtype
                frmProcessList.tmppartycode = vchData.MatCent
                frmProcessList.tmprectype = vchData.RectypeAdjustID
                frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
                frmProcessList.ShowDialog(Me)
                Dim tmpVchcode As String = frmProcessList.tmppVchcode
                Dim tmpRefCode As String = frmProcessList.tmppRefcode
                Dim tmpItemSrno As String = frmProcessList.tmppItemSrno
                Dim Paraitemsrno = frmProcessList.tmpparaSrno
                If tmpVchcode = "" Then Exit Sub
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)
                frmProcessList.Dispose()
                Enabled = False
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = 1

                ' The loader is chosen by WorkOrderConsolidatedItemWise. A value of 0 passes all
                ' four codes, 1 consolidates by reference code only, and 2 uses the generic
                ' loader. Any other value loads nothing, but the columns are still renamed and
                ' AgainstInfoSetting still runs.
                If ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 0 Then
                    LoadPendingVchData_Workorder(tmpVchcode, tmpRefCode, tmpItemSrno, Paraitemsrno)
                ElseIf ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 1 Then
                    LoadPendingVchData_2feb_Consolidate_Workorder(tmpRefCode)
                ElseIf ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 2 Then
                    LoadPendingVchData(tmpVchcode, tmpRefCode, tmpItemSrno, Paraitemsrno)
                End If
                KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" + MasterCode2Name(tmpCurrencyCode) + ")"
                KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" + MasterCode2Name(tmpCurrencyCode) + ")"
                Dim AgainstTask = New Task(AddressOf AgainstInfoSetting)
                AgainstTask.Start()
                AgainstTask.Wait()

                KpBackScreen1.ProgBar.Value = 100
                KpBackScreen1.ProgBar.Visible = False
                Enabled = True

                If txtNarration1.Visible Then
                    txtNarration1.Focus()
                ElseIf KpGridConsumed.Visible Then
                    KpGridConsumed.Focus()
                ElseIf KpGridW1.Visible Then
                    KpGridW1.Focus()
                End If
                Application.DoEvents()
            ElseIf (InventryVchtype = VchSearchSetting.Inventory.Material_Issue Or InventryVchtype = VchSearchSetting.Inventory.GoodsRcpt_Challan) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Indent" And ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = True Then
                ' Material_Issue is passed as the type to check even when the voucher is
                ' GoodsRcpt_Challan. The picker opens only if this reports pending indents for the
                ' centre.
                If CheckPendingIndent(vchData.MatCent, VchSearchSetting.Inventory.Material_Issue, ModVchCode, vchData.RectypeAdjustID, 0) = True Then
                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.MatCent
                    ' The party is set to the source centre before the picker opens.
                    vchData.Party = vchData.MatCent
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    frmFetchPendingOrderVch.ShowDialog()

                    Dim tmpVchcode As String = frmFetchPendingOrderVch.txtVchcode.Text
                    Dim tmpRefCode As String = frmFetchPendingOrderVch.txtRefCode.Text
                    Dim tmpItemSrno As String = frmFetchPendingOrderVch.txtItemSrno.Text
                    Dim tmpParaSrno As String = frmFetchPendingOrderVch.txtParaSrno.Text

                    ' An empty voucher code closes the picker and leaves the grids untouched.
                    If tmpVchcode = "" Then
                        frmFetchPendingOrderVch.Dispose()
                        Exit Sub
                    End If
                    ' The target centre is filled from the centre the picker shows for the chosen
                    ' reference.
                    txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                    frmFetchPendingOrderVch.Dispose()
                    ' IndentConsolidatedItemWise selects the loader. A value of 0 loads item-wise
                    ' and 1 consolidated, both from the reference code alone; 2 passes all four
                    ' codes.
                    If ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 0 Then
                        LoadPendingVchData_2febItemwise(tmpRefCode)
                    ElseIf ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 1 Then
                        LoadPendingVchData_2feb_Consolidate(tmpRefCode)
                    ElseIf ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 2 Then
                        LoadPendingVchData_Others(tmpVchcode, tmpRefCode, tmpItemSrno, tmpParaSrno)
                    End If
                    ' Here AgainstInfoSetting runs directly on the UI thread. Enabled is set True
                    ' although this branch never disabled the form.
                    AgainstInfoSetting()
                    Enabled = True
                Else
                    ' With no pending indents, the error is shown. For results 0 or 27, the mode
                    ' is reset to "Fixed Mode" and focused, and txtParty.StopValidListAfterEnter
                    ' is set.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtMode.TextBox1.Text = "Fixed Mode"
                        txtMode.Focus()
                        Exit Sub
                    End If
                End If
            ElseIf (InventryVchtype = VchSearchSetting.Inventory.Material_Issue Or InventryVchtype = VchSearchSetting.Inventory.GoodsRcpt_Challan) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Indent" And ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False Then
                ' With PendingChallanItemWise False, the voucher-level picker frmPendingVch is
                ' used, opened over Material_Indent vouchers for this centre as delivery-challan
                ' orders.
                If CheckPendingIndent(vchData.MatCent, VchSearchSetting.Inventory.Material_Issue, ModVchCode, vchData.RectypeAdjustID, 0) = True Then
                    frmPendingVch.tmpPartySaleman = Acc.SpcSalesman
                    frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                    frmPendingVch.openVchType = VchSearchSetting.Inventory.Material_Indent
                    frmPendingVch.Vchtype = InventryVchtype
                    frmPendingVch.RectypeID = vchData.RectypeAdjustID
                    frmPendingVch.PartyCode = vchData.MatCent
                    frmPendingVch.PickOrdQuatChallan = VchSearchSetting.OrderQuotChallan.DeliveryChallanOrder
                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.ShowDialog(Me)
                    ' The chosen voucher code is read from the picker's TextBox1. The handler
                    ' exits on Nothing or an empty string, both before and after the picker is
                    ' disposed.
                    Dim vchcode = frmPendingVch.TextBox1.Text
                    If vchcode = Nothing Or vchcode = "" Then
                        frmPendingVch.Dispose()
                        Exit Sub
                    Else
                    End If
                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.Dispose()
                    If vchcode = Nothing Or vchcode = "" Then
                        Exit Sub
                    Else
                    End If
                    Enabled = False
                    ' Each loader gets only the voucher code, with empty reference, item and para
                    ' serials; IndentConsolidatedItemWise picks which one.
                    If ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 0 Then
                        LoadPendingVchData_19Dec(vchcode, "", "", "")
                    ElseIf ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 1 Then
                        LoadPendingVchData_3Jan_Consolidate(vchcode, "", "", "")
                    ElseIf ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 2 Then
                        LoadPendingVchData_2feb(vchcode, "", "", "")
                    End If

                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" + MasterCode2Name(tmpCurrencyCode) + ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" + MasterCode2Name(tmpCurrencyCode) + ")"
                    AgainstInfoSetting()
                    Enabled = True
                Else
                    ' Same no-pending handling as the item-wise branch, with a message that speaks
                    ' of the party.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' In this branch the mode field is reset to "Fixed Mode" and focused.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtMode.TextBox1.Text = "Fixed Mode"
                        txtMode.Focus()
                        Exit Sub
                    End If
                End If
            ElseIf InventryVchtype = 40 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Indent" And ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False Then
                If CheckPendingIndent(vchData.MatCent, 40, ModVchCode, vchData.RectypeAdjustID, 0) = True Then
                    frmPendingVch.tmpPartySaleman = Acc.SpcSalesman
                    frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                    frmPendingVch.openVchType = VchSearchSetting.Inventory.Material_Indent
                    frmPendingVch.Vchtype = InventryVchtype
                    frmPendingVch.RectypeID = vchData.RectypeAdjustID
                    frmPendingVch.PartyCode = vchData.MatCent
                    frmPendingVch.PickOrdQuatChallan = VchSearchSetting.OrderQuotChallan.DeliveryChallanOrder
                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.ShowDialog(Me)
                    Dim vchcode = frmPendingVch.TextBox1.Text
                    If vchcode = Nothing Or vchcode = "" Then
                        frmPendingVch.Dispose()
                        Exit Sub
                    Else
                    End If
                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.Dispose()
                    If vchcode = Nothing Or vchcode = "" Then
                        Exit Sub
                    Else
                    End If
                    LoadPendingVchData(vchcode, "", "", "")
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" + MasterCode2Name(tmpCurrencyCode) + ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" + MasterCode2Name(tmpCurrencyCode) + ")"
                    AgainstInfoSetting()
                Else
                    ' No pending references: the error is shown, and for results 0 or 27 the mode
                    ' is reset to "Fixed Mode" and focused.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtMode.TextBox1.Text = "Fixed Mode"
                        txtMode.Focus()
                        Exit Sub
                    End If
                End If
            ElseIf InventryVchtype = VchSearchSetting.Inventory.Material_Issue And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Production Order" Then
                If CheckPendingIndent(vchData.MatCent, VchSearchSetting.Inventory.Material_Issue, ModVchCode, 0, 0) = True Then
                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.MatCent
                    ' The source centre becomes the party before the picker opens, as in the
                    ' indent flow.
                    vchData.Party = vchData.MatCent
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    frmFetchPendingOrderVch.ShowDialog()

                    Dim tmpVchcode As String = frmFetchPendingOrderVch.txtVchcode.Text
                    Dim tmpRefCode As String = frmFetchPendingOrderVch.txtRefCode.Text
                    Dim tmpItemSrno As String = frmFetchPendingOrderVch.txtItemSrno.Text
                    Dim tmpParaSrno As String = frmFetchPendingOrderVch.txtParaSrno.Text

                    ' An empty voucher code closes the picker and leaves without loading.
                    If tmpVchcode = "" Then
                        frmFetchPendingOrderVch.Dispose()
                        Exit Sub
                    End If
                    txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                    frmFetchPendingOrderVch.Dispose()
                    ' All four picker codes go to the generic loader.
                    LoadPendingVchData(tmpVchcode, tmpRefCode, tmpItemSrno, tmpParaSrno)
                Else
                    ' With no pending production orders, the error is shown. For results 0 or 27,
                    ' the mode is reset to "Fixed Mode" and focused.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtMode.TextBox1.Text = "Fixed Mode"
                        txtMode.Focus()
                        Exit Sub
                    End If
                End If
            ElseIf InventryVchtype = VchSearchSetting.Inventory.GoodsRcpt_Challan And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Production Order" Then
                If CheckPendingProductionOrder(vchData.MatCent, VchSearchSetting.Inventory.GoodsRcpt_Challan, ModVchCode) = True Then
                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.MatCent
                    ' The party is set to the source centre before the picker opens.
                    vchData.Party = vchData.MatCent
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    frmFetchPendingOrderVch.ShowDialog()

                    Dim tmpVchcode As String = frmFetchPendingOrderVch.txtVchcode.Text
                    Dim tmpRefCode As String = frmFetchPendingOrderVch.txtRefCode.Text
                    Dim tmpItemSrno As String = frmFetchPendingOrderVch.txtItemSrno.Text
                    Dim tmpParaSrno As String = frmFetchPendingOrderVch.txtParaSrno.Text

                    ' An empty voucher code closes the picker and leaves without loading.
                    If tmpVchcode = "" Then
                        frmFetchPendingOrderVch.Dispose()
                        Exit Sub
                    End If
                    ' The target centre is copied from the picker before it is disposed, because
                    ' its fields are read from the live form.
                    txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                    frmFetchPendingOrderVch.Dispose()
                    LoadPendingVchData(tmpVchcode, tmpRefCode, tmpItemSrno, tmpParaSrno)


                Else
                    ' If the dialog returns any value other than 0 or 27, the handler simply ends
                    ' and the mode stays as it was.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtMode.TextBox1.Text = "Fixed Mode"
                        txtMode.Focus()
                        Exit Sub
                    Else


                    End If
                End If
            Else

            End If

        End If
    End Sub

#End Region
End Class
