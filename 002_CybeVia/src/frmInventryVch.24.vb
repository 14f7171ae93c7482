' Routes each shortcut caption on an inventory voucher entry form to its action: quitting, saving,
' opening master, list, series, print and email dialogs, copying and pasting a voucher, deleting,
' cancelling or reactivating it, picking an item group or a bill of materials. The handler matches
' the sender's Text against fixed captions, so a caption change elsewhere silently disconnects its
' action. Most branches talk to shared default form instances (message boxes, filters, print) by
' setting their properties, calling ShowDialog and then Dispose, and read the user's answer back
' from shared variables such as YesNoClick. Form state that the branches share includes
' InventryVchtype, ModVchCode, tmpSeriescode, tmpSeriesName and vchData.
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caption is read through late binding on sender As Object, so the sender must expose a
    ''' Text property. The ElseIf chain means only the first matching caption acts, and a caption
    ''' that matches nothing, or an empty branch such as F4, leaves the form unchanged.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(sender As Object, e As EventArgs) Handles KpBackScreen1.ShortCutId
        ' Declared but never created here; the Alt. F8 and Alt. F9 branches rely on
        ' WaitQryResponse to fill it, and read RecordCount straight after, so the recordset it
        ' leaves behind must still be open.
        Dim RsTemp As ADODB.Recordset

        ' Help is recognised only so that it ends the handler without action.
        If sender.text = "F1 - Help" Then
            Exit Sub
        ElseIf sender.text = "Esc. - Quit" Then
            ' YesNoClick is shared state that the confirmation dialog writes; resetting it first
            ' means closing the dialog without an answer keeps 0 and counts as a refusal.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.MsgImg.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Both 0 and 27 are treated as "stay"; any other value lets the form close.
            If YesNoClick = 27 Or YesNoClick = 0 Then Exit Sub

            Me.Close()
        ElseIf sender.text = "F2 - Save" Then
            ' Save is disabled before calling the click handler, so a second F2 pressed while the
            ' save is still running fails this check and does nothing.
            If cmdSave.Enabled = True Then
                cmdSave.Enabled = False
                cmdSave_Click(sender, e)
                Exit Sub
            End If
        ElseIf sender.text = "F3 - Add Master" Then
            ' The title is set before ShowDialog so the account master opens in its add caption;
            ' disposing the default instance afterwards makes the next F3 build a fresh form.
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master" & " - " & "Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            Exit Sub
        ElseIf sender.text = "F4 - Std. Narration" Then
        ElseIf sender.text = "List" Then
            ' Each voucher type code selects the report ID that frmRepFilter opens with; a type
            ' with no entry here makes "List" do nothing.
            If InventryVchtype = 9 Then
                frmRepFilter.ReportID = "SalesList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 40 Then
                frmRepFilter.ReportID = "IntChallanOutList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 41 Then
                frmRepFilter.ReportID = "IntChallanInList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 5 Then
                frmRepFilter.ReportID = "StkTransList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 31 Then
                frmRepFilter.ReportID = "IndentList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 11 Then
                frmRepFilter.ReportID = "MatIssueList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 12 Then
                frmRepFilter.ReportID = "SaleOrderList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 8 Then
                frmRepFilter.ReportID = "StkJournalList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 26 Then
                frmRepFilter.ReportID = "SaleQuotationList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 2 Then
                frmRepFilter.ReportID = "PurcList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 32 Then
                ' Type 32 shares the same report ID as type 9.
                frmRepFilter.ReportID = "SalesList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 4 Then
                frmRepFilter.ReportID = "MatRetList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 39 Then
                frmRepFilter.ReportID = "JobWrkTranList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 13 Then
                frmRepFilter.ReportID = "PurchOrderList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 27 Then
                frmRepFilter.ReportID = "PurchQuotationList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 10 Then
                frmRepFilter.ReportID = "PurchReturnList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 3 Then
                frmRepFilter.ReportID = "SalesRetList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            End If
        ElseIf sender.text = "Accounting  Info" Then
            ' Only the boolean result is used; on False the handler stops, and on True there is
            ' nothing more to do here either, so the work lies inside vchAcconting_check itself.
            If vchAcconting_check(True) = False Then
                Exit Sub
            End If
        ElseIf sender.text = "F6 - Change Inv. Vch." Then
            ' Delegates the voucher type change entirely to ChangeVch_Setting; nothing else in
            ' this branch touches form state.
            ChangeVch_Setting()
        ElseIf sender.text = "GST Info" Or sender.text = "VAT Info" Then
            ' Same pattern as the accounting check, for the GST or VAT details; both captions lead
            ' to the same call.
            If vchGST_check(True) = False Then
                Exit Sub
            End If

            'Add Sales Voucher 
        ElseIf sender.text = "Alt. F8 - Sales" Then
            ' Asks for every series record tied to the Sales voucher type, so the count decides
            ' whether the user must choose a series.
            WaitQryResponse(Me, RsTemp, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & VchType.Sales & "    ")
            ' With exactly one series there is nothing to choose, so a new instance of this same
            ' form opens straight in add mode for that series. For example, one Sales series goes
            ' here, while zero or two go to the series menu.
            If RsTemp.RecordCount = 1 Then
                Dim FrmInsight As New frmInventryVch

                FrmInsight.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & RsTemp.Fields("Name").Value
                FrmInsight.tmpSeriesName = RsTemp.Fields("Name").Value
                FrmInsight.KpBackScreen1.lblTitle.Text = "Add Sale" & " " & "Voucher"

                FrmInsight.InventryVchtype = VchType.Sales
                ' SelectVchSeriesCode is a shared variable and is set before the child form is
                ' shown, along with the child's own tmpSeriescode copy.
                SelectVchSeriesCode = RsTemp.Fields("Code").Value
                FrmInsight.tmpSeriescode = SelectVchSeriesCode
                ' The child is modal, so this handler waits until the new sale voucher form is
                ' closed before disposing it.
                FrmInsight.ShowDialog(Me)
                FrmInsight.Dispose()
            Else
                ' Zero or several series: the recordset is closed here and frmSeriesMenu lets the
                ' user pick one.
                RsTemp.Close()

                YesNoClick = 1
                ' MasterVchType and SelectedNodeText are set before ShowDialog so the menu opens
                ' filtered to sales series.
                frmSeriesMenu.MasterVchType = VchType.Sales
                frmSeriesMenu.SelectedNodeText = "SalesAddTest"

                frmSeriesMenu.ShowDialog(Me)
                frmSeriesMenu.Dispose()
            End If
            'Add Purchase Voucher 
        ElseIf sender.text = "Alt. F9 - Purchase" Then
            ' Mirrors the Alt. F8 branch for the Purchase voucher type, with its own title and
            ' menu node.
            WaitQryResponse(Me, RsTemp, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & VchType.Purchase & "    ")
            If RsTemp.RecordCount = 1 Then
                Dim FrmInsight As New frmInventryVch

                FrmInsight.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & RsTemp.Fields("Name").Value
                FrmInsight.tmpSeriesName = RsTemp.Fields("Name").Value
                FrmInsight.KpBackScreen1.lblTitle.Text = "Add Purchase" & " " & "Voucher"

                FrmInsight.InventryVchtype = VchType.Purchase
                SelectVchSeriesCode = RsTemp.Fields("Code").Value
                FrmInsight.tmpSeriescode = SelectVchSeriesCode
                FrmInsight.ShowDialog(Me)
                FrmInsight.Dispose()
            Else
                RsTemp.Close()

                YesNoClick = 1
                frmSeriesMenu.MasterVchType = VchType.Purchase
                frmSeriesMenu.SelectedNodeText = "PurchaseAddTest"

                frmSeriesMenu.ShowDialog(Me)
                frmSeriesMenu.Dispose()
            End If
        ElseIf sender.text = "F5 - Change Series" Then
            ' Series switching is handled entirely by settingF5_changeSeries.
            settingF5_changeSeries()
        ElseIf sender.text = "F12 - Copy Voucher" Then
            ' The confirmation appears before the code is stored; the copy lives in shared
            ' variables, not on the system clipboard.
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Voucher Copied !"
            frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' Stock journal, stock transfer and production vouchers use the separate _1000 slot,
            ' which also records the voucher type; all other types use CopiedVchCode. Pasting
            ' reads the slot that matches the target form's type.
            If InventryVchtype = VchType.StockJournal Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.ProductionEntry Then
                ' ModVchCode is copied as is, so copying from a voucher not yet saved stores its
                ' current value, for example 0, which the paste branch then reports as nothing to
                ' paste.
                CopiedVchCode_1000 = ModVchCode
                CopiedVchType_1000 = InventryVchtype
            Else
                CopiedVchCode = ModVchCode
            End If
            Exit Sub
        ElseIf sender.text = "Alt. F12 - Paste Vch." Then

            If InventryVchtype = VchType.StockJournal Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.ProductionEntry Then
                ' A stored code of 0 means nothing has been copied into this slot yet.
                If CopiedVchCode_1000 = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Voucher Available !"
                    frmMsgOk.lblMsg.Text = "No voucher is available in Clip Board for copying."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                ElseIf Not C_MS.CheckVchExist(CopiedVchCode_1000) Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Voucher Available !"
                    frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board no longer exist."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                ElseIf CopiedVchCode_1000 > 0 Then

                    ' The prompt text comes from GetCopiedVchInfo, so the user confirms against a
                    ' description of the stored voucher rather than the bare code.
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Voucher ?"
                    frmMsgYesNo.lblMsg.Text = C_MS.GetCopiedVchInfo(CopiedVchCode_1000)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                    ' The number already shown on this form is kept so the paste does not replace
                    ' it with the copied voucher's number.
                    Dim tmpTouchVch As String = txtVchNo.TextBox1.Text
                    Dim tmpCopiedVchtype As Long = InventryVchtype
                    ' The form temporarily takes on the copied voucher's type and code so that
                    ' LoadModify_InvData reads that voucher into the grids and fields.
                    InventryVchtype = CopiedVchType_1000
                    ModVchCode = CopiedVchCode_1000

                    ' The sale type box is cleared first so the load sets it from the copied
                    ' voucher and does not compare against a stale earlier entry.
                    txtSaleType.TextListBefore = ""
                    txtSaleType.TextBox1.Text = ""
                    txtSaleType.ListBox1.Text = ""
                    LoadModify_InvData()
                    ' Lets pending UI updates from the load finish before the form state is reset.
                    Application.DoEvents()

                    ' Zeroing both the form's code and vchData.VchCode turns the loaded data into
                    ' a new, unsaved voucher, so a later save adds a record instead of overwriting
                    ' the source.
                    ModVchCode = 0
                    vchData.VchCode = 0
                    txtVchNo.TextBox1.Text = tmpTouchVch
                    ' The original type is restored after loading, so a voucher copied from one
                    ' type can be pasted into a form of a related type.
                    InventryVchtype = tmpCopiedVchtype
                    PasteFromClipBoardSetting()

                    ' The caption is rebuilt from the restored type so the screen reads as an add;
                    ' a type not listed keeps whatever title it had.
                    If InventryVchtype = VchType.Sales Then
                        KpBackScreen1.lblTitle.Text = "Add Sale " & "Voucher"
                    ElseIf InventryVchtype = VchType.Purchase Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase " & "Voucher"
                    ElseIf InventryVchtype = VchType.GatePassIn Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass In " & "Voucher"
                    ElseIf InventryVchtype = VchType.GatePassOut Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass Out " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseReturn Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Return " & "Voucher"
                    ElseIf InventryVchtype = VchType.SalesReturn Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Return " & "Voucher"
                    ElseIf InventryVchtype = VchType.DeliveryNote Then
                        KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                    ElseIf InventryVchtype = VchType.ReceiptNote Then
                        KpBackScreen1.lblTitle.Text = "Add Material Receipt Note"
                    ElseIf InventryVchtype = VchType.JobWorkTransfer Then
                        KpBackScreen1.lblTitle.Text = "Add Jobwork Transfer " & "Voucher"
                    ElseIf InventryVchtype = VchType.SaleOrder Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Order " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseOrder Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Order " & "Voucher"
                    ElseIf InventryVchtype = VchType.InternalChallanOut Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan Out " & "Voucher"
                    ElseIf InventryVchtype = VchType.InternalChallanIn Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan In " & "Voucher"
                    ElseIf InventryVchtype = VchType.SaleQuotation Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Quotation " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseQuotation Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Quotation " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseRequisition Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Requisition " & "Voucher"
                    ElseIf InventryVchtype = VchType.StockTransfer Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Transfer " & "Voucher"
                    ElseIf InventryVchtype = VchType.Indent Then
                        KpBackScreen1.lblTitle.Text = "Add Indent " & "Voucher"
                    ElseIf InventryVchtype = VchType.StockJournal Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Journal " & "Voucher"
                    ElseIf InventryVchtype = VchType.ProductionEntry Then
                        KpBackScreen1.lblTitle.Text = "Add Production " & "Voucher"
                    End If
                End If
            Else
                ' Same guard sequence as above, on the general slot used by the other voucher
                ' types.
                If CopiedVchCode = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Voucher Available !"
                    frmMsgOk.lblMsg.Text = "No voucher is available in Clip Board for copying."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                ElseIf Not C_MS.CheckVchExist(CopiedVchCode) Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Voucher Available !"
                    frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board no longer exist."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub

                ElseIf CopiedVchCode > 0 Then

                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Voucher ?"
                    ' Describes the voucher held in the general slot, so the prompt matches the
                    ' code that will be loaded.
                    frmMsgYesNo.lblMsg.Text = C_MS.GetCopiedVchInfo(CopiedVchCode)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub


                    ' From here on the steps match the _1000 branch: keep the number, load the
                    ' stored voucher, then zero the codes so the save creates a new record.
                    Dim tmpTouchVch As String = txtVchNo.TextBox1.Text
                    Dim tmpCopiedVchtype As Long = InventryVchtype
                    InventryVchtype = CopiedVchType_1000
                    ModVchCode = CopiedVchCode

                    txtSaleType.TextListBefore = ""
                    txtSaleType.TextBox1.Text = ""
                    txtSaleType.ListBox1.Text = ""
                    LoadModify_InvData()
                    Application.DoEvents()


                    ModVchCode = 0
                    vchData.VchCode = 0
                    txtVchNo.TextBox1.Text = tmpTouchVch
                    InventryVchtype = tmpCopiedVchtype
                    PasteFromClipBoardSetting()

                    ' Identical caption mapping to the one above, driven by the restored type.
                    If InventryVchtype = VchType.Sales Then
                        KpBackScreen1.lblTitle.Text = "Add Sale " & "Voucher"
                    ElseIf InventryVchtype = VchType.Purchase Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase " & "Voucher"
                    ElseIf InventryVchtype = VchType.GatePassIn Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass In " & "Voucher"
                    ElseIf InventryVchtype = VchType.GatePassOut Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass Out " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseReturn Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Return " & "Voucher"
                    ElseIf InventryVchtype = VchType.SalesReturn Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Return " & "Voucher"
                    ElseIf InventryVchtype = VchType.DeliveryNote Then
                        KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                    ElseIf InventryVchtype = VchType.ReceiptNote Then
                        KpBackScreen1.lblTitle.Text = "Add Material Receipt Note"
                    ElseIf InventryVchtype = VchType.JobWorkTransfer Then
                        KpBackScreen1.lblTitle.Text = "Add Jobwork Transfer " & "Voucher"
                    ElseIf InventryVchtype = VchType.SaleOrder Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Order " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseOrder Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Order " & "Voucher"
                    ElseIf InventryVchtype = VchType.InternalChallanOut Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan Out " & "Voucher"
                    ElseIf InventryVchtype = VchType.InternalChallanIn Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan In " & "Voucher"
                    ElseIf InventryVchtype = VchType.SaleQuotation Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Quotation " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseQuotation Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Quotation " & "Voucher"
                    ElseIf InventryVchtype = VchType.PurchaseRequisition Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Requisition " & "Voucher"
                    ElseIf InventryVchtype = VchType.StockTransfer Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Transfer " & "Voucher"
                    ElseIf InventryVchtype = VchType.Indent Then
                        KpBackScreen1.lblTitle.Text = "Add Indent " & "Voucher"
                    ElseIf InventryVchtype = VchType.StockJournal Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Journal " & "Voucher"
                    ElseIf InventryVchtype = VchType.ProductionEntry Then
                        KpBackScreen1.lblTitle.Text = "Add Production " & "Voucher"
                    End If
                End If
            End If
        ElseIf sender.text = "Alt. G - Item Grp" Then
            ' Both values are reset before the dialog, so if it closes without a choice the group
            ' ends up as 0.
            tmpItemGrp = 0
            SelectVchItemGrp = 0
            frmItmGrpHeader.ShowDialog(Me)
            System.Windows.Forms.Application.DoEvents()
            ' The header shows the name of the chosen group, looked up from its master code, and
            ' tmpItemGrp keeps that selection for this form.
            KpBackScreen1.lblTitleItmGrp.Text = "Item Grp : " & C_MS.MasterCode2Name(SelectVchItemGrp)
            tmpItemGrp = SelectVchItemGrp
            System.Windows.Forms.Application.DoEvents()
            ' The dialog is disposed only after SelectVchItemGrp has been read.
            frmItmGrpHeader.Dispose()
        ElseIf sender.text = "Alt. F5 - Contra" Then
        ElseIf sender.text = "Alt. F6 - Receipt" Then
        ElseIf sender.text = "Alt. F7 - Journal" Then
        ElseIf sender.text = "Alt. F8 - Sales" Then
            ' Same single-series shortcut as the first Alt. F8 branch, but with several series it
            ' only closes the recordset and opens no menu.
            WaitQryResponse(Me, RsTemp, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & VchType.Sales & "    ")
            If RsTemp.RecordCount = 1 Then
                Dim FrmInsight As New frmInventryVch

                FrmInsight.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & RsTemp.Fields("Name").Value
                FrmInsight.tmpSeriesName = RsTemp.Fields("Name").Value
                FrmInsight.KpBackScreen1.lblTitle.Text = "Add Sale" & " " & "Voucher"

                FrmInsight.InventryVchtype = VchType.Sales
                SelectVchSeriesCode = RsTemp.Fields("Code").Value
                FrmInsight.tmpSeriescode = SelectVchSeriesCode
                FrmInsight.ShowDialog(Me)
                FrmInsight.Dispose()
            Else
                RsTemp.Close()
            End If
        ElseIf sender.text = "Alt. F9 - Purchase" Then
        ElseIf sender.text = "Accounts - Print" Then
        ElseIf sender.text = "Alt. R - Repeat" Then
        ElseIf sender.text = "Alt.F - Configuration" Then
            ' Opens the shortcut configuration dialog under a fixed title; nothing is read back
            ' from it here.
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()

        ElseIf sender.text = "Alt. P - Print" Then
            ' Print settings come from the series stored on this form, tmpSeriescode.
            Dim udtSeries As MasterStuctures.udtMasterVchSeries = LoadVchSeries(tmpSeriescode)
            ' One print dialog opens per configured format. For example, NoOfFormat = 2 gives K =
            ' 0 then 1, using FormatName1 then FormatName2; with 0 the loop body never runs and
            ' nothing is shown.
            For K As Integer = 0 To udtSeries.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = K
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                ' The series code passed to the print form is looked up again from the series name
                ' and voucher type, not taken from tmpSeriescode.
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(Me.tmpSeriesName, CInt(InventryVchtype))
                frmVchPrint.VchCode = ModVchCode
                ' Only positions 0 to 4 are mapped, to FormatName1 to FormatName5.
                If K = 0 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName1
                If K = 1 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName2
                If K = 2 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName3
                If K = 3 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName4
                If K = 4 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName5
                ' Each pass disposes the default instance, and the next pass gets a new one on
                ' first access, which is why every property is set again inside the loop.
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next
        ElseIf sender.text = "Alt. E - Email" Then
            Dim udtSeries As MasterStuctures.udtMasterVchSeries = LoadVchSeries(tmpSeriescode)
            For K As Integer = 0 To udtSeries.udtConfigPrintOpt.NoOfFormat - 1
                ' Same loop as printing, with SendMailOnly set so each format is offered for
                ' email.
                frmVchPrint.SendMailOnly = True
                frmVchPrint.FormatNumber_Pos = K
                frmVchPrint.lblTitle.Text = "Select Voucher to Email"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(Me.tmpSeriesName, CInt(InventryVchtype))
                frmVchPrint.VchCode = ModVchCode
                If K = 0 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName1
                If K = 1 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName2
                If K = 2 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName3
                If K = 3 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName4
                If K = 4 Then frmVchPrint.FormatCode = udtSeries.udtConfigPrintOpt.FormatName5
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next
        ElseIf sender.text = "Alt. S - RALBETO" Then

        ElseIf sender.text = "Alt. D - Delete" And cmdSave.Enabled = True Then

            ' A user blocked from deleting this voucher type gets a message and the branch ends
            ' with the form and save button left enabled.
            If UserVchDeleteBlock(InventryVchtype) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "You are not allowed to Delete this Voucher."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                cmdSave.Enabled = True
                Me.Enabled = True
                Exit Sub
            End If

            Dim RefAdjusted As String = ""
            ' RistrictRefModify returns text that is not empty when this voucher's references are
            ' adjusted against other vouchers; that text is shown as the reason and no delete
            ' happens.
            RefAdjusted = Trim(C_MS.RistrictRefModify(ModVchCode, False))
            If Len(RefAdjusted) > 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = RefAdjusted
                ' This message is owned by frmMain rather than this form.
                frmMsgOk.ShowDialog(frmMain)
                frmMsgOk.Dispose()

            Else
                YesNoClick = 0
                ' The confirmation is built with tmpfocusNo set; deletion still needs an answer
                ' other than 0 or 27.
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' The voucher is deleted by ModVchCode, then the form closes because nothing is
                ' left to edit.
                DeleteInvTransaction(ModVchCode, False)
                Me.Close()

            End If

        ElseIf sender.text = "Alt. D - Delete" And (cmdSave.Enabled = False Or Len(Trim(C_MS.RistrictRefModify(ModVchCode, False))) > 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Voucher ?"
            frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher"

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf sender.text = "Alt. X - Activate" Then
            ' Activate unlocks the screen: the grids, tabs and save button, and the voucher is no
            ' longer flagged cancelled, so the next save stores it active. It also swaps the
            ' caption so the same shortcut offers Cancel next time. Nothing is written here.
            YesNoClick = 0
            ' Confirmation uses the shared YesNoClick like the other prompts; 0 or 27 leaves the
            ' voucher cancelled.
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            End If
            lblCancel.Visible = False
            vchData.CancelVch = False
            KpGridW1.Enabled = True
            KpGridW2.Enabled = True
            TabControl1.Enabled = True
            cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

        ElseIf sender.text = "Alt. X - Cancel" Then

            ' The cancel block is checked only for a voucher that already has a code (ModVchCode >
            ' 0).
            If UserVchCancelBlock(InventryVchtype) And ModVchCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "You are not allowed to Cancel this Voucher."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Save and the form are re-enabled before leaving, so the user can keep working
                ' after the refusal.
                cmdSave.Enabled = True
                Me.Enabled = True
                Exit Sub
            End If

            Dim RefAdjusted As String = ""
            ' As with Delete, adjusted references stop the cancel with a message owned by frmMain.
            RefAdjusted = Trim(C_MS.RistrictRefModify(ModVchCode, False))
            If Len(RefAdjusted) > 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Cancel Voucher ?"
                frmMsgOk.lblMsg.Text = "This voucher cannot be Canceled as its Reference are adjusted with other voucher"

                frmMsgOk.ShowDialog(frmMain)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' When configured, an existing voucher asks for a remark: VchRemark passes the
                ' current remark into frmRemarkModifyCancel and brings the edited text back into
                ' vchData, then is cleared so the next use starts empty.
                If ConfGeneralVij.AskRemarkModCancel And ModVchCode > 0 Then
                    VchRemark = vchData.CancelModifyRemark
                    frmRemarkModifyCancel.ShowDialog()
                    frmRemarkModifyCancel.Dispose()
                    vchData.CancelModifyRemark = VchRemark
                    VchRemark = ""
                End If

                ' After the cancel is stored, loadProg and DoEvents run before the form closes.
                CancelInvTransaction(ModVchCode)
                loadProg()
                Application.DoEvents()
                Me.Close()

            End If

        ElseIf sender.text = "Alt.B - Select BOM" Then
            ' The F4 list opens in the mode given by F4Id with MainQty 1; its quantity box is read
            ' before Dispose, while the control still exists.
            frmF4List.F4Id = 30
            frmF4List.MainQty = 1
            frmF4List.ShowDialog(Me)
            ' The box text is converted implicitly to Double.
            Dim F4QtyBomReturn As Double = frmF4List.txtBomQty.TextBox1.Text
            frmF4List.Dispose()
            ' Master_AltM stays empty when no bill of materials was picked, and then nothing
            ' changes.
            If Master_AltM = "" Then Exit Sub
            ' The chosen BOM and quantity are applied at the index of the grid's current row, and
            ' focus then returns to the grid for further entry.
            F4BomSetting(Master_AltM, KpGridW1.Grid.CurrentRow.Index, F4QtyBomReturn)
            KpGridW1.Focus()
        End If
    End Sub
End Class
