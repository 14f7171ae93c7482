' Checks the material centre on an inventory voucher form once it is validated, then fills the
' voucher from pending source documents. Same-centre stock transfers are rejected first. Otherwise
' the record type and the party and centre codes are resolved into vchData, and consumed-grid
' costs are recomputed if the centre changed. If the first item row is still empty, the voucher
' type, txtMode and txtType2 pick one branch. That branch opens a picker dialog, reads the chosen
' keys from it before disposing it, and passes them to a loader chosen by configuration.
#Region "Imports"
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Management.ManagementObject
Imports BarcodeLib.Barcode
#End Region

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


#Region "Control Validations"

    ''' <summary>
    ''' Runs when txtMatCent is validated. Each early Exit Sub skips every step below it, so a
    ''' rejected or cancelled entry never reaches rectype resolution or the pending-data loaders.
    ''' </summary>
    Private Sub txtMatCent_Text_Validate(sender As Object, e As System.EventArgs) Handles txtMatCent.Text_Validate


        ' Fires only when txtType2 is "Stock Transfer", the centre is non-empty, source equals
        ' target, bins are disabled and the voucher type is none of the listed exclusions. VB And
        ' evaluates every operand, so all of these comparisons are always made.
        If txtType2.TextBox1.Text = "Stock Transfer" And txtMatCent.TextBox1.Text <> "" And txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text And
            InventryVchtype <> InventryVchtypes.SampleIssueOrder And InventryVchtype <> InventryVchtypes.StockAdjustment And InventryVchtype <> InventryVchtypes.LooseRGRN And InventryVchtype <> InventryVchtypes.HandlingChargeNote And
           InventryVchtype <> InventryVchtypes.FinishedGoodsReceive And InventryVchtype <> InventryVchtypes.QuotationOrder And InventryVchtype <> InventryVchtypes.LooseSGRN And InventryVchtype <> InventryVchtypes.GoodsReceiptNote And InventryVchtype <> InventryVchtypes.OpenBatchesOrder And InventryVchtype <> InventryVchtypes.ProformaInvoice And InventryVchtype <> InventryVchtypes.GoodsCancelationNote And txtType2.TextBox1.Text <> "Production Order" And txtType2.TextBox1.Text <> "Purchase Requisitions" And Not GlobalConstant.ConfInventoryVij.EnableBin Then
            ' YesNoClick is reset before the dialog so the check below reads only what this dialog
            ' leaves behind.
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Source and target material cetres should be different."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' When the result is 27 or 0, focus returns to the source centre so the user can
            ' correct it; every path still exits here, so nothing is resolved for the rejected
            ' entry.
            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                txtMatCent.Focus()
                Exit Sub
            End If
            Exit Sub
        End If

        Dim temprectype As ModeTypeRectype.udtRectypeID
        ' The rectype depends on voucher type, mode and type2 together. RectypeAdjustID is the
        ' value later passed to the picker dialogs, so it must be set before any branch below
        ' runs.
        temprectype = GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        vchData.Rectype = temprectype.newRectypeID
        vchData.RectypeAdjustID = temprectype.AdjRectypeID
        '====================================finding party code and matcent code===================================='
        If InventryVchtype = InventryVchtypes.GoodsCancelationNote Or InventryVchtype = InventryVchtypes.GoodsReceiptNote Or InventryVchtype = InventryVchtypes.JobOrder Then
            ' For these three types the target centre text is stored as the party code, looked up
            ' in the material-centre master list like the source centre. The pending checks below
            ' rely on vchData.MatCent already holding this code.
            vchData.Party = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterNameListEnum.MatCent, 0)
            vchData.MatCent = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterNameListEnum.MatCent, 0)
        End If

        ' loadChanges runs before MC_Setting, and both run before the job-issue global and the
        ' recosting below read vchData.
        loadChanges(HeaderMatCentre_ChangeIndex)

        MC_Setting()
        If InventryVchtype = InventryVchtypes.JobIssue Then
            ' For job issues the source centre code is also kept in the shared
            ' GlobalVariables.MCValidation2, so other code can read it outside this form.
            GlobalVariables.MCValidation2 = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterNameListEnum.MatCent, 0)
        End If
        ' Lets queued window messages run before the old and new centre text are compared.
        Application.DoEvents()

        ' Recosting happens only when the text differs from its value before the list was used, so
        ' re-validating the same centre leaves prices untouched.
        If txtMatCent.TextListBefore <> txtMatCent.TextBox1.Text Then
            If InventryVchtype = InventryVchtypes.GoodsCancelationNote Then
                ' The loop stops at the first row with an empty item name, so filled rows must be
                ' contiguous. With rows 0 and 1 filled and row 2 blank, only rows 0 and 1 are
                ' recosted. vchData.GridInfoConsumed(i) is read by the same index as the grid row.
                For i As Integer = 0 To KpGridConsumed.Grid.RowCount - 1
                    If Len(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then
                        Exit For
                    Else
                        '=========================Update Cost/MC========================'
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.C_MS.ItemCosting(vchData.GridInfoConsumed(i).ItemCode, vchData.MatCent, vchData.VchDate, KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ' ListPriceMU has just been reset from ItemCosting for the new centre, the
                        ' voucher date and the row quantity, rounded to ItemPriceDecimal places.
                        ' The third argument is a Boolean: inside an expression VB = compares the
                        ' net price cell with the price rounded to 2 places.
                        Update_NetPriceAllUnit_Consumed(i, GrdTag_NetPriceAllUnit, KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2), KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value)
                    End If
                Next
            End If
        End If
IF_1:
        ' Len of an empty or Nothing cell is 0, so this branch and all the ones after it only run
        ' while the first item row has no item. Because every branch tests a different type2 text
        ' or voucher type, at most one of them runs.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = InventryVchtypes.JobIssue And txtMode.TextBox1.Text = "Job Issue" And txtType2.TextBox1.Text = "Against Open Work Order" Then
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            ' frmProcessList is used as a default instance: its inputs are set as fields, and its
            ' outputs are read back from fields after ShowDialog.
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmppartycode = vchData.MatCent
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            ' All four keys are copied out before Dispose below, because the dialog's fields are
            ' gone once it is disposed.
            Dim tmppVchcode = frmProcessList.tmppVchcode
            Dim tmppRefcode = frmProcessList.tmppRefcode
            Dim tmppItemSrno = frmProcessList.tmppItemSrno
            Dim tmpparaSrno = frmProcessList.tmpparaSrno
            ' An empty voucher code means nothing was picked, and the handler stops with the grids
            ' unchanged.
            If tmppVchcode = "" Then Exit Sub
            ' The dialog returns a process code and a consuming-centre code; both are shown as
            ' names through MasterCode2Name.
            txtJobProcess.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessList.consumemc)
            frmProcessList.Dispose()

            ' The form stays disabled while the loader fills the grids and is re-enabled only
            ' after AgainstInfoSetting, so the user cannot edit rows that are half loaded.
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            'Following 2 Lines CR-0008191
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            ' Both amount columns are renamed with the currency name from
            ' GlobalConstant.tmpCurrencyCode, after the load rather than before it.
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            ' AgainstInfoSetting runs after the load, once the grids hold the pending rows.
            AgainstInfoSetting()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False
            Me.Enabled = True
            ' Focus goes to the first visible control among the narration box, the consumed grid
            ' and the item grid, in that order.
            If txtNarration1.Visible = True Then
                txtNarration1.Focus()
            ElseIf KpGridConsumed.Visible = True Then
                KpGridConsumed.Focus()
            ElseIf KpGridW1.Visible = True Then
                KpGridW1.Focus()
            End If
            Application.DoEvents()
        ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = InventryVchtypes.JobIssue And txtMode.TextBox1.Text = "Fixed Mode" And txtType2.TextBox1.Text = "Against Work Order" Then '' This is the fixed mode added 4 Aug '2016
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmppartycode = vchData.MatCent
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
            frmProcessList.ShowDialog(Me)
            Dim tmppVchcode = frmProcessList.tmppVchcode
            Dim tmppRefcode = frmProcessList.tmppRefcode
            Dim tmppItemSrno = frmProcessList.tmppItemSrno
            Dim tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then Exit Sub
            txtJobProcess.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessList.consumemc)
            frmProcessList.Dispose()

            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1

            '---Case:-CR-0004903
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 0 Then
                ' WorkOrderConsolidatedItemWise selects the loader. With 0, all four keys are
                ' passed; with 1, only the reference code is used, consolidated; with 2, the
                ' generic LoadPendingVchData is used. Any other value loads nothing, yet the
                ' headers, AgainstInfoSetting and re-enabling still run.
                LoadPendingVchData_Workorder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 1 Then
                LoadPendingVchData_2feb_Consolidate_Workorder(tmppRefcode)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 2 Then
                LoadPendingVchData(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            End If
            'Following 2 Lines CR-0008191
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            AgainstInfoSetting()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False
            Me.Enabled = True
            If txtNarration1.Visible = True Then
                txtNarration1.Focus()
            ElseIf KpGridConsumed.Visible = True Then
                KpGridConsumed.Focus()
            ElseIf KpGridW1.Visible = True Then
                KpGridW1.Focus()
            End If
            Application.DoEvents()
        ElseIf (InventryVchtype = InventryVchtypes.JobIssue Or InventryVchtype = InventryVchtypes.GoodsReceiptNote) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Indent" And GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = True Then '20-Dec-2016 IndentConsolidatedItemWise added
            If MasterStuctures.CheckPendingIndent(vchData.MatCent, 5, ModVchCode, vchData.RectypeAdjustID, 0) = True Then
                ' vchData.Party is set to the source centre code before the dialog opens. This
                ' dialog is shown without an owner, unlike frmProcessList.
                frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                frmFetchPendingOrderVch.temppartycode = vchData.MatCent
                vchData.Party = vchData.MatCent
                frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                frmFetchPendingOrderVch.FormID = FormID
                frmFetchPendingOrderVch.ShowDialog()
                ' The four keys are read from the dialog's text boxes before it is disposed; an
                ' empty voucher code means the user picked nothing.
                Dim tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                Dim tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                Dim tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                Dim tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                If tmppVchcode = "" Then
                    frmFetchPendingOrderVch.Dispose()
                    Exit Sub
                End If
                ' The target centre is taken from the picked document, so it replaces whatever the
                ' user typed.
                txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                frmFetchPendingOrderVch.Dispose()
                ' IndentConsolidatedItemWise 0 and 1 load by reference code only, item-wise or
                ' consolidated. With 2, all four keys go to LoadPendingVchData_Others.
                If GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 0 Then
                    LoadPendingVchData_2febItemwise(tmppRefcode)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 1 Then
                    LoadPendingVchData_2feb_Consolidate(tmppRefcode)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 2 Then
                    LoadPendingVchData_Others(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
                End If
                AgainstInfoSetting()
                Me.Enabled = True

            Else

                ' With no pending indents, the user is told, and on 27 or 0 the mode is put back
                ' to "Fixed Mode" and focused.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtMode.TextBox1.Text = "Fixed Mode"
                    txtMode.Focus()
                    Exit Sub
                End If
            End If
        ElseIf (InventryVchtype = InventryVchtypes.JobIssue Or InventryVchtype = InventryVchtypes.GoodsReceiptNote) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Indent" And GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False Then '20-Dec-2016 IndentConsolidatedItemWise added
            ' Indent pick when PendingChallanItemWise is False. frmPendingVch returns only a
            ' voucher code, so each loader below gets empty strings for the other three keys.
            If MasterStuctures.CheckPendingIndent(vchData.MatCent, 5, ModVchCode, vchData.RectypeAdjustID, 0) = True Then
                frmPendingVch.tmpPartySaleman = CInt(Acc.SpcSalesman)
                frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                frmPendingVch.openVchType = 3
                frmPendingVch.Vchtype = InventryVchtype
                frmPendingVch.RectypeID = vchData.RectypeAdjustID
                frmPendingVch.PartyCode = vchData.MatCent
                frmPendingVch.PickOrdQuatChallan = 4
                frmPendingVch.tmpDate = vchData.VchDate
                frmPendingVch.ShowDialog(Me)
                Dim tmppVchcode = frmPendingVch.TextBox1.Text
                ' For a String, VB treats = Nothing the same as = "", so both tests catch an empty
                ' pick.
                If tmppVchcode = Nothing Or tmppVchcode = "" Then
                    frmPendingVch.Dispose()
                    Exit Sub
                End If
                frmPendingVch.tmpDate = vchData.VchDate
                frmPendingVch.Dispose()
                If tmppVchcode = Nothing Or tmppVchcode = "" Then
                    Exit Sub
                End If

                ' Example: with IndentConsolidatedItemWise = 1, the picked code goes to
                ' LoadPendingVchData_3Jan_Consolidate; any value other than 0, 1 or 2 loads
                ' nothing but still renames the columns and re-enables the form.
                Me.Enabled = False
                If GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 0 Then
                    LoadPendingVchData_19Dec(tmppVchcode, "", "", "")
                ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 1 Then
                    LoadPendingVchData_3Jan_Consolidate(tmppVchcode, "", "", "")
                ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = 2 Then
                    LoadPendingVchData_2feb(tmppVchcode, "", "", "")
                End If
                'Following 2 Lines CR-0008191
                KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                AgainstInfoSetting()
                Me.Enabled = True
            Else

                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                ' In this branch the reset to "Fixed Mode" targets txtType2, not txtMode.
                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtType2.TextBox1.Text = "Fixed Mode"
                    txtType2.Focus()
                    Exit Sub
                End If
            End If

        ElseIf (InventryVchtype = InventryVchtypes.PurchaseOrder) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Indent" And GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False Then

            ' Purchase orders check pending indents with 40 where the branches above pass 5. The
            ' generic loader is used whatever the indent consolidation setting, and the form is
            ' not disabled around the load. With PendingChallanItemWise True, no branch matches a
            ' purchase order.
            If MasterStuctures.CheckPendingIndent(vchData.MatCent, 40, ModVchCode, vchData.RectypeAdjustID, 0) = True Then
                frmPendingVch.tmpPartySaleman = CInt(Acc.SpcSalesman)
                frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                frmPendingVch.openVchType = 3
                frmPendingVch.Vchtype = InventryVchtype
                frmPendingVch.RectypeID = vchData.RectypeAdjustID
                frmPendingVch.PartyCode = vchData.MatCent
                frmPendingVch.PickOrdQuatChallan = 4
                frmPendingVch.tmpDate = vchData.VchDate
                frmPendingVch.ShowDialog(Me)
                Dim tmppVchcode = frmPendingVch.TextBox1.Text
                If tmppVchcode = Nothing Or tmppVchcode = "" Then
                    frmPendingVch.Dispose()
                    Exit Sub
                End If
                frmPendingVch.tmpDate = vchData.VchDate
                frmPendingVch.Dispose()
                If tmppVchcode = Nothing Or tmppVchcode = "" Then
                    Exit Sub
                End If
                LoadPendingVchData(tmppVchcode, "", "", "")
                KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

                AgainstInfoSetting()
            Else
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtType2.TextBox1.Text = "Fixed Mode"
                    txtType2.Focus()
                    Exit Sub
                End If
            End If


        ElseIf (InventryVchtype = InventryVchtypes.JobIssue) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Production Order" Then
            ' The pending check passes 0 as the rectype here, while the dialog below still
            ' receives RectypeAdjustID.
            If MasterStuctures.CheckPendingIndent(vchData.MatCent, 5, ModVchCode, 0, 0) = True Then
                frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                frmFetchPendingOrderVch.temppartycode = vchData.MatCent
                vchData.Party = vchData.MatCent
                frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                frmFetchPendingOrderVch.FormID = FormID
                frmFetchPendingOrderVch.ShowDialog()
                Dim tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                Dim tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                Dim tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                Dim tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                If tmppVchcode = "" Then
                    frmFetchPendingOrderVch.Dispose()
                    Exit Sub
                End If
                txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                frmFetchPendingOrderVch.Dispose()
                ' The production-order pick always goes to the generic loader with all four keys;
                ' no column renaming or AgainstInfoSetting follows here.
                LoadPendingVchData(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)

            Else

                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtMode.TextBox1.Text = "Fixed Mode"
                    txtMode.Focus()
                    Exit Sub
                End If
            End If
        ElseIf (InventryVchtype = InventryVchtypes.GoodsReceiptNote) And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Production Order" Then
            ' Goods receipt notes against a production order use CheckPendingProductionOrder with
            ' 8, not the indent check.
            If MasterStuctures.CheckPendingProductionOrder(vchData.MatCent, 8, ModVchCode) = True Then
                frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                frmFetchPendingOrderVch.temppartycode = vchData.MatCent
                vchData.Party = vchData.MatCent
                frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                frmFetchPendingOrderVch.FormID = FormID
                frmFetchPendingOrderVch.ShowDialog()
                Dim tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                Dim tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                Dim tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                Dim tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                If tmppVchcode = "" Then
                    frmFetchPendingOrderVch.Dispose()
                    Exit Sub
                End If
                txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                frmFetchPendingOrderVch.Dispose()
                ' Like the job-issue branch, this loads through the generic loader only.
                LoadPendingVchData(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            Else
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                ' No Exit Sub is needed here, since this is the end of the handler.
                If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                    txtParty.StopValidListAfterEnter = True
                    txtMode.TextBox1.Text = "Fixed Mode"
                    txtMode.Focus()
                End If
            End If
        End If
    End Sub

#End Region

End Class
