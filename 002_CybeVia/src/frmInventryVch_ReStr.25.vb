' Routes the commands of the inventory voucher form's shortcut bar to their actions. These include
' saving, opening the report list for the current voucher type, starting a new sale or purchase
' voucher, copying and pasting vouchers, and printing or emailing in each configured format. They
' also include deleting, cancelling or reactivating the voucher on screen. One handler compares
' the clicked shortcut's caption with fixed strings, so a caption and its branch must match
' exactly. State passes through shared variables: YesNoClick is reset before each confirmation
' dialog and read after it returns, CopiedVchCode and CopiedVchCode_1000 hold copied vouchers
' between uses, and ModVchCode names the voucher that copy, print, delete and cancel act on.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Dispatches on sender.text alone, so the same action runs whichever control raised the event,
    ''' as long as its caption matches. A caption that matches no branch, or matches a branch with
    ''' no statements, does nothing. Branches are tested top to bottom, which matters for the two
    ''' Alt. D branches further down.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        ' Receives the query result from WaitQryResponse, but only in the Alt. F8 and Alt. F9
        ' branches; every other branch leaves it unset.
        Dim RsUserId As ADODB.Recordset
        Dim SqlStr As String
        If sender.text = "F1 - Help" Then
        ElseIf sender.text = "Esc. - Quit" Then
            ' YesNoClick is set to 0 before the dialog opens, so the dialog has to change it
            ' before the next line lets the form close; the values 0 and 27 are both treated as
            ' declining.
            YesNoClick = 0 : frmMsgYesNo.MsgImg.Image = My.Resources.save : frmMsgYesNo.tmpYesNo = True : frmMsgYesNo.lblTitle.Text = "Quit ?" : frmMsgYesNo.MsgImg.Text = "Quit ?" : frmMsgYesNo.lblMsg.Text = "Do you want to quit ?" : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then Exit Sub
            Me.Close()
        ElseIf sender.text = "F2 - Save" Then
            ' Every statement after Then on this line belongs to the If. The button is disabled
            ' before cmdSave_Click runs, so a second F2 pressed while saving finds it disabled and
            ' does nothing.
            If cmdSave.Enabled = True Then cmdSave.Enabled = False : cmdSave_Click(sender, e)
        ElseIf sender.text = "F3 - Add Master" Then
            ' Opens the account master dialog modally, with its title set for adding, and disposes
            ' it once it closes; this form's own data is not touched.
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add" : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
        ElseIf sender.text = "F4 - Std. Narration" Then

        ElseIf sender.text = "List" Then
            ' Selects the report list from the current voucher type and passes it to frmRepFilter
            ' through ReportID. For example, type 13 opens "PurchOrderList". Types 32 and
            ' VchTypeSales both map to "SalesList", and a type that appears in no branch opens
            ' nothing.
            If InventryVchtype = VchTypeSales Then
                frmRepFilter.ReportID = "SalesList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 40 Then
                frmRepFilter.ReportID = "IntChallanOutList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 41 Then
                frmRepFilter.ReportID = "IntChallanInList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 5 Then
                frmRepFilter.ReportID = "StkTransList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 31 Then
                frmRepFilter.ReportID = "IndentList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 11 Then
                frmRepFilter.ReportID = "MatIssueList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 12 Then
                frmRepFilter.ReportID = "SaleOrderList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 8 Then
                frmRepFilter.ReportID = "StkJournalList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 26 Then
                frmRepFilter.ReportID = "SaleQuotationList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = VchTypePurchase Then
                frmRepFilter.ReportID = "PurcList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 32 Then
                frmRepFilter.ReportID = "SalesList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 4 Then
                frmRepFilter.ReportID = "MatRetList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 39 Then
                frmRepFilter.ReportID = "JobWrkTranList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 13 Then
                frmRepFilter.ReportID = "PurchOrderList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 27 Then
                frmRepFilter.ReportID = "PurchQuotationList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 10 Then
                frmRepFilter.ReportID = "PurchReturnList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            ElseIf InventryVchtype = 3 Then
                frmRepFilter.ReportID = "SalesRetList" : frmRepFilter.ShowDialog(Me) : frmRepFilter.Dispose()

            End If

        ElseIf sender.text = "Accounting  Info" Then
            ' The check is called with True, and its result only decides an early exit; no further
            ' work follows in this branch either way.
            If vchAcconting_check(True) = False Then Exit Sub
        ElseIf sender.text = "F6 - Change Inv. Vch." Then
            ' Calls ChangeVch_Setting with no arguments; it gets no value from this branch or from
            ' this handler's state.
            ChangeVch_Setting()

        ElseIf sender.text = "GST Info" Or sender.text = "VAT Info" Then
            ' The GST and VAT captions share one branch and the same check, so either caption
            ' behaves the same.
            If vchGST_check(True) = False Then Exit Sub
        ElseIf sender.text = "Alt. F8 - Sales" Then
            ' Reads Name and Code from the Master1 rows whose Mastertype is 21 and whose v1 equals
            ' the sales voucher type. The number of rows returned decides which path the next line
            ' takes.
            SqlStr = " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & VchTypeSales & "    " : WaitQryResponse(Me, RsUserId, SqlStr)
            ' Exactly one matching row skips the series choice and opens a new voucher form for
            ' that row directly. With zero rows or several, the series menu opens instead so the
            ' user picks one.
            If RsUserId.RecordCount = 1 Then
                ' A fresh frmInventryVch instance is created for each use, so the voucher on this
                ' form is left as it is and the new one is disposed when its dialog closes.
                Dim InvVchForm As New frmInventryVch
                InvVchForm.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & RsUserId.Fields("Name").Value
                InvVchForm.tmpSeriesName = RsUserId.Fields("Name").Value
                InvVchForm.KpBackScreen1.lblTitle.Text = "Add Sale Voucher"
                ' The shared SelectVchSeriesCode is also set here, so code that reads it
                ' afterwards sees the series opened last.
                InvVchForm.InventryVchtype = VchTypeSales : SelectVchSeriesCode = RsUserId.Fields("Code").Value : InvVchForm.tmpSeriescode = SelectVchSeriesCode : InvVchForm.ShowDialog(Me) : InvVchForm.Dispose()
            Else
                ' YesNoClick is set to 1 and the menu gets the sales type and the node text
                ' "SalesAddTest" before it opens, giving it its starting state.
                RsUserId.Close() : YesNoClick = 1 : frmSeriesMenu.MasterVchType = VchTypeSales : frmSeriesMenu.SelectedNodeText = "SalesAddTest" : frmSeriesMenu.ShowDialog(Me) : frmSeriesMenu.Dispose()
            End If
        ElseIf sender.text = "Alt. F9 - Purchase" Then
            ' Same as the Alt. F8 branch but for the purchase type: one matching row opens an "Add
            ' Purchase Voucher" form directly, and any other count opens the series menu with
            ' "PurchaseAddTest".
            SqlStr = " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & VchTypePurchase & "    " : WaitQryResponse(Me, RsUserId, SqlStr)
            If RsUserId.RecordCount = 1 Then
                Dim InvVchForm As New frmInventryVch
                InvVchForm.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & RsUserId.Fields("Name").Value
                InvVchForm.tmpSeriesName = RsUserId.Fields("Name").Value
                InvVchForm.KpBackScreen1.lblTitle.Text = "Add Purchase Voucher"
                InvVchForm.InventryVchtype = VchTypePurchase : SelectVchSeriesCode = RsUserId.Fields("Code").Value : InvVchForm.tmpSeriescode = SelectVchSeriesCode : InvVchForm.ShowDialog(Me) : InvVchForm.Dispose()
            Else
                RsUserId.Close() : YesNoClick = 1 : frmSeriesMenu.MasterVchType = VchTypePurchase : frmSeriesMenu.SelectedNodeText = "PurchaseAddTest" : frmSeriesMenu.ShowDialog(Me) : frmSeriesMenu.Dispose()
            End If

        ElseIf sender.text = "F5 - Change Series" Then
            ' Calls settingF5_changeSeries with no arguments; this branch passes nothing to it.
            settingF5_changeSeries()

        ElseIf sender.text = "F12 - Copy Voucher" Then
            ' The confirmation appears before the code is stored, and ModVchCode is copied
            ' whatever its value. For example, copying from an unsaved voucher with ModVchCode 0
            ' leaves the slot at 0, and a later paste reports that no voucher is available.
            frmMsgOk.MsgImg.Image = My.Resources.smile : frmMsgOk.lblTitle.Text = "Voucher Copied !" : frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            ' Types 8, 5 and 6 use their own slot, which stores the type along with the code.
            ' Every other type stores only the code in CopiedVchCode, so the two groups never
            ' overwrite each other.
            If InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6 Then
                CopiedVchCode_1000 = ModVchCode : CopiedVchType_1000 = InventryVchtype
            Else
                CopiedVchCode = ModVchCode
            End If

        ElseIf sender.text = "Alt. F12 - Paste Vch." Then
            ' The checks run in order: a zero code reports an empty clipboard, a code whose
            ' voucher no longer exists reports that, and only a positive code reaches the
            ' confirmation. A negative code matches none of them and nothing happens.
            If InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6 Then
                If CopiedVchCode_1000 = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry : frmMsgOk.lblTitle.Text = "No Voucher Available !" : frmMsgOk.lblMsg.Text = "No voucher is available in Clip Board for copying." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                ElseIf C_MS.CheckVchExist(CopiedVchCode_1000) = False Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry : frmMsgOk.lblTitle.Text = "No Voucher Available !" : frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board no longer exist." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                ElseIf CopiedVchCode_1000 > 0 Then
                    ' The confirmation text comes from C_MS.GetCopiedVchInfo for the copied code,
                    ' so the user sees what will be pasted before agreeing.
                    YesNoClick = 0 : frmMsgYesNo.MsgImg.Image = My.Resources.Question : frmMsgYesNo.lblTitle.Text = "Paste Voucher ?" : frmMsgYesNo.lblMsg.Text = C_MS.GetCopiedVchInfo(CopiedVchCode_1000) : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ' The voucher number on screen and the current type are saved first, because
                    ' loading the copied voucher replaces both.
                    Dim tmpStr As String = txtVchNo.TextBox1.Text : Dim tmpInt As Long = InventryVchtype
                    ' The form temporarily becomes the copied voucher. The type and ModVchCode are
                    ' switched to the copy's, the sale-type box is emptied, and LoadModify_InvData
                    ' fills the form from it. For example, pasting a copied type 5 voucher with
                    ' code 345 into a type 8 form loads voucher 345 as type 5.
                    InventryVchtype = CopiedVchType_1000 : ModVchCode = CopiedVchCode_1000 : txtSaleType.TextListBefore = "" : txtSaleType.TextBox1.Text = "" : txtSaleType.ListBox1.Text = "" : LoadModify_InvData() : Application.DoEvents()
                    ' ModVchCode and vchData.VchCode are reset to 0 so the loaded data is not tied
                    ' to the copied voucher. The saved number and type come back, so in the
                    ' example above the form returns to type 8 with its original number and keeps
                    ' the copied lines.
                    ModVchCode = 0 : vchData.VchCode = 0 : txtVchNo.TextBox1.Text = tmpStr : InventryVchtype = tmpInt
                    PasteFromClipBoardSetting()
                    ' The title is reset to the Add wording for the restored type, matching the
                    ' now new, unsaved voucher. A type with no branch keeps whatever title it
                    ' already had.
                    If InventryVchtype = VchTypeSales Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Voucher"
                    ElseIf InventryVchtype = VchTypePurchase Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Voucher"
                    ElseIf InventryVchtype = 28 Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass In Voucher"
                    ElseIf InventryVchtype = 29 Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass Out Voucher"
                    ElseIf InventryVchtype = 10 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Return Voucher"
                    ElseIf InventryVchtype = 3 Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Return Voucher"
                    ElseIf InventryVchtype = 11 Then
                        KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                    ElseIf InventryVchtype = 4 Then
                        KpBackScreen1.lblTitle.Text = "Add Material Receipt Note"
                    ElseIf InventryVchtype = 39 Then
                        KpBackScreen1.lblTitle.Text = "Add Jobwork Transfer Voucher"
                    ElseIf InventryVchtype = 12 Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Order Voucher"
                    ElseIf InventryVchtype = 13 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Order Voucher"
                    ElseIf InventryVchtype = 40 Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan Out Voucher"
                    ElseIf InventryVchtype = 41 Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan In Voucher"
                    ElseIf InventryVchtype = 26 Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Quotation Voucher"
                    ElseIf InventryVchtype = 27 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Quotation Voucher"
                    ElseIf InventryVchtype = 32 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Requisition Voucher"
                    ElseIf InventryVchtype = 5 Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                    ElseIf InventryVchtype = 31 Then
                        KpBackScreen1.lblTitle.Text = "Add Indent Voucher"
                    ElseIf InventryVchtype = 8 Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Journal Voucher"
                    ElseIf InventryVchtype = 6 Then
                        KpBackScreen1.lblTitle.Text = "Add Production Voucher"
                    End If

                End If
            Else
                ' Same order of checks as above, but for CopiedVchCode, the slot used by every
                ' type other than 8, 5 and 6.
                If CopiedVchCode = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry : frmMsgOk.lblTitle.Text = "No Voucher Available !" : frmMsgOk.lblMsg.Text = "No voucher is available in Clip Board for copying." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                ElseIf C_MS.CheckVchExist(CopiedVchCode) = False Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry : frmMsgOk.lblTitle.Text = "No Voucher Available !" : frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board no longer exist." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                ElseIf CopiedVchCode > 0 Then
                    YesNoClick = 0 : frmMsgYesNo.MsgImg.Image = My.Resources.Question : frmMsgYesNo.lblTitle.Text = "Paste Voucher ?" : frmMsgYesNo.lblMsg.Text = C_MS.GetCopiedVchInfo(CopiedVchCode) : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    Dim tmpStr As String = txtVchNo.TextBox1.Text : Dim tmpInt As Long = InventryVchtype
                    ' Sets InventryVchtype from CopiedVchType_1000 and ModVchCode from
                    ' CopiedVchCode, then loads the form from that code in the same way as the
                    ' stock path above.
                    InventryVchtype = CopiedVchType_1000 : ModVchCode = CopiedVchCode : txtSaleType.TextListBefore = "" : txtSaleType.TextBox1.Text = "" : txtSaleType.ListBox1.Text = "" : LoadModify_InvData() : Application.DoEvents()
                    ' Resets the codes and restores the saved number and type, as in the stock
                    ' path, so the pasted data becomes a new voucher.
                    ModVchCode = 0 : vchData.VchCode = 0 : txtVchNo.TextBox1.Text = tmpStr : InventryVchtype = tmpInt
                    PasteFromClipBoardSetting()
                    If InventryVchtype = VchTypeSales Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Voucher"
                    ElseIf InventryVchtype = VchTypePurchase Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Voucher"
                    ElseIf InventryVchtype = 28 Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass In Voucher"
                    ElseIf InventryVchtype = 29 Then
                        KpBackScreen1.lblTitle.Text = "Add Gate Pass Out Voucher"
                    ElseIf InventryVchtype = 10 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Return Voucher"
                    ElseIf InventryVchtype = 3 Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Return Voucher"
                    ElseIf InventryVchtype = 11 Then
                        KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                    ElseIf InventryVchtype = 4 Then
                        KpBackScreen1.lblTitle.Text = "Add Material Receipt Note"
                    ElseIf InventryVchtype = 39 Then
                        KpBackScreen1.lblTitle.Text = "Add Jobwork Transfer Voucher"
                    ElseIf InventryVchtype = 12 Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Order Voucher"
                    ElseIf InventryVchtype = 13 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Order Voucher"
                    ElseIf InventryVchtype = 40 Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan Out Voucher"
                    ElseIf InventryVchtype = 41 Then
                        KpBackScreen1.lblTitle.Text = "Add Internal Challan In Voucher"
                    ElseIf InventryVchtype = 26 Then
                        KpBackScreen1.lblTitle.Text = "Add Sale Quotation Voucher"
                    ElseIf InventryVchtype = 27 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Quotation Voucher"
                    ElseIf InventryVchtype = 32 Then
                        KpBackScreen1.lblTitle.Text = "Add Purchase Requisition Voucher"
                    ElseIf InventryVchtype = 5 Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                    ElseIf InventryVchtype = 31 Then
                        KpBackScreen1.lblTitle.Text = "Add Indent Voucher"
                    ElseIf InventryVchtype = 8 Then
                        KpBackScreen1.lblTitle.Text = "Add Stock Journal Voucher"
                    ElseIf InventryVchtype = 6 Then
                        KpBackScreen1.lblTitle.Text = "Add Production Voucher"
                    End If
                End If

            End If


        ElseIf sender.text = "Alt. G - Item Grp" Then
            ' Both item-group values are cleared before the dialog, so closing it without a choice
            ' leaves them at 0.
            tmpItemGrp = 0 : SelectVchItemGrp = 0
            ' SelectVchItemGrp is read after the dialog closes. Its code is turned into a name
            ' through C_MS.MasterCode2Name for the item-group label.
            frmItmGrpHeader.ShowDialog(Me) : Application.DoEvents() : KpBackScreen1.lblTitleItmGrp.Text = "Item Grp : " & C_MS.MasterCode2Name(SelectVchItemGrp)
            ' tmpItemGrp takes the chosen group, and only then is the dialog disposed.
            tmpItemGrp = SelectVchItemGrp : Application.DoEvents() : frmItmGrpHeader.Dispose()

        ElseIf sender.text = "Alt. F5 - Contra" Then


        ElseIf sender.text = "Alt. F6 - Receipt" Then


        ElseIf sender.text = "Alt. F7 - Journal" Then


        ElseIf sender.text = "Accounts - Print" Then


        ElseIf sender.text = "Alt. R - Repeat" Then

        ElseIf sender.text = "Alt.F - Configuration" Then
            ' Sets the caption of frmShortCut before showing it modally, then disposes it.
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me) : frmShortCut.Dispose()
        ElseIf sender.text = "Alt. P - Print" Then
            ' Loads the series settings from tmpSeriescode; they set how many formats are printed
            ' and which ones.
            Dim vsSeries As MasterStuctures.udtMasterVchSeries = LoadVchSeries(Me.tmpSeriescode)

            ' Opens one print dialog per configured format, in order. A series with NoOfFormat 0
            ' opens none. Indexes 0 to 4 pick FormatName1 to FormatName5; for example, NoOfFormat
            ' 2 prints FormatName1 and then FormatName2.
            For I As Integer = 0 To vsSeries.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = I : frmVchPrint.lblTitle.Text = "Select Voucher to Print" : frmVchPrint.lblInvAcc.Visible = True : frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                ' The series code is worked out again from tmpSeriesName and the current type
                ' through C_MS.MasterSeriesName2Code, instead of reusing tmpSeriescode.
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(Me.tmpSeriesName, InventryVchtype)
                ' ModVchCode is passed, so the dialog gets the voucher on screen, which is 0 when
                ' it has not been saved.
                frmVchPrint.VchCode = ModVchCode
                If I = 0 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName1
                If I = 1 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName2
                If I = 2 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName3
                If I = 3 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName4
                If I = 4 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName5
                frmVchPrint.ShowDialog(Me) : frmVchPrint.Dispose()
            Next
        ElseIf sender.text = "Alt. E - Email" Then
            ' Uses the same loop as printing, with one dialog per configured format, but each
            ' dialog opens in email mode.
            Dim vsSeries As MasterStuctures.udtMasterVchSeries = LoadVchSeries(Me.tmpSeriescode)
            For I As Integer = 0 To vsSeries.udtConfigPrintOpt.NoOfFormat - 1
                ' SendMailOnly is set again on every pass, before the other properties, so each
                ' dialog opened in this loop starts in email mode.
                frmVchPrint.SendMailOnly = True
                frmVchPrint.FormatNumber_Pos = I : frmVchPrint.lblTitle.Text = "Select Voucher to Email" : frmVchPrint.lblInvAcc.Visible = True : frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(Me.tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                If I = 0 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName1
                If I = 1 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName2
                If I = 2 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName3
                If I = 3 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName4
                If I = 4 Then frmVchPrint.FormatCode = vsSeries.udtConfigPrintOpt.FormatName5
                frmVchPrint.ShowDialog(Me) : frmVchPrint.Dispose()
            Next
        ElseIf sender.text = "Alt. S - RALBETO" Then

        ElseIf sender.text = "Alt. D - Delete" And cmdSave.Enabled = True Then
            ' All the statements after Then belong to the If. When the user's delete block
            ' applies, the message is shown, cmdSave and the form are left enabled, and the
            ' handler exits.
            If UserVchDeleteBlock(InventryVchtype) = True Then frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "You are not allowed to Delete this Voucher." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : cmdSave.Enabled = True : Me.Enabled = True : Exit Sub
            ' A non-empty result from C_MS.RistrictRefModify means the voucher cannot be deleted.
            ' That text is then shown as the message, and nothing is deleted.
            Dim tmpstr As String = "" : tmpstr = Trim(C_MS.RistrictRefModify(ModVchCode, False))
            If Len(tmpstr) > 0 Then
                YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.delete : frmMsgOk.lblTitle.Text = "Delete Voucher ?" : frmMsgOk.lblMsg.Text = tmpstr : frmMsgOk.ShowDialog(frmMain) : frmMsgOk.Dispose()
            Else
                ' The dialog opens with its focus on No. Only an answer other than 0 or 27 goes on
                ' to delete the voucher and close the form.
                YesNoClick = 0 : frmMsgYesNo.tmpfocusNo = True : frmMsgYesNo.MsgImg.Image = My.Resources.delete : frmMsgYesNo.lblTitle.Text = "Delete Voucher ?" : frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?" : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                DeleteInvTransaction(ModVchCode, False)
                Me.Close()
            End If

        ElseIf sender.text = "Alt. D - Delete" And (cmdSave.Enabled = False Or Len(Trim(C_MS.RistrictRefModify(ModVchCode, False))) > 0) Then
            ' This branch is reached when the save button is disabled, or when the first Alt. D
            ' branch was skipped for another reason and references block the change. It only shows
            ' the refusal message.
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.delete : frmMsgOk.lblTitle.Text = "Delete Voucher ?" : frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher" : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        ElseIf sender.text = "Alt. X - Activate" Then
            ' The dialog asks whether to Activate the voucher; declining it (0 or 27) leaves the
            ' form as it is.
            YesNoClick = 0 : frmMsgYesNo.MsgImg.Image = My.Resources.delete : frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?" : frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?" : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            ' Re-enables the grids, the tab control and the save button, and renames the shortcut
            ' to "Alt. X - Cancel". The next press of that shortcut then goes to the cancel branch
            ' below.
            lblCancel.Visible = False : KpGridW1.Enabled = True : KpGridW2.Enabled = True : TabControl1.Enabled = True : cmdSave.Enabled = True : KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

        ElseIf sender.text = "Alt. X - Cancel" Then
            ' The cancel block only applies to a saved voucher (ModVchCode > 0); an unsaved one
            ' skips this check.
            If UserVchCancelBlock(InventryVchtype) = True And ModVchCode > 0 Then frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "You are not allowed to Cancel this Voucher." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : cmdSave.Enabled = True : Me.Enabled = True : Exit Sub
            ' Any text returned by C_MS.RistrictRefModify blocks the cancel, in the same way as
            ' for delete.
            Dim tmpstr As String = "" : tmpstr = Trim(C_MS.RistrictRefModify(ModVchCode, False))
            If Len(tmpstr) > 0 Then
                YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.delete : frmMsgOk.lblTitle.Text = "Cancel Voucher ?" : frmMsgOk.lblMsg.Text = "This voucher cannot be Canceled as its Reference are adjusted with other voucher" : frmMsgOk.ShowDialog(frmMain) : frmMsgOk.Dispose()
            Else
                YesNoClick = 0 : frmMsgYesNo.tmpfocusNo = True : frmMsgYesNo.MsgImg.Image = My.Resources.delete : frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?" : frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?" : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' A remark is asked for only when the AskRemarkModCancel setting is on and the
                ' voucher has been saved.
                If GlobalConstant.ConfGeneralVij.AskRemarkModCancel And ModVchCode > 0 Then
                    ' The shared VchRemark starts with the existing remark so the dialog can edit
                    ' it. The result is copied back into vchData, and VchRemark is then cleared so
                    ' later uses start empty.
                    VchRemark = vchData.CancelModifyRemark : frmRemarkModifyCancel.ShowDialog() : frmRemarkModifyCancel.Dispose() : vchData.CancelModifyRemark = VchRemark : VchRemark = ""
                End If
                ' The cancel is applied first, then loadProg runs, and the form closes last.
                CancelInvTransaction(ModVchCode) : loadProg() : Application.DoEvents()
                Me.Close()
            End If

        ElseIf sender.text = "Alt.B - Select BOM" Then

            ' BOM quantity is read from the list's own text box before Dispose, because the list
            ' can no longer be read once it is disposed.
            frmF4List.F4Id = 30 : frmF4List.MainQty = 1 : frmF4List.ShowDialog(Me) : Dim bomQty As Double = frmF4List.txtBomQty.TextBox1.Text : frmF4List.Dispose()
            ' An empty Master_AltM means no BOM was chosen, so nothing is applied.
            If Master_AltM = "" Then Exit Sub
            ' The chosen BOM and quantity go into the grid's current row; focus then returns to
            ' the grid so entry can continue.
            F4BomSetting(Master_AltM, CInt(KpGridW1.Grid.CurrentRow.Index), bomQty) : KpGridW1.Focus()

        End If
    End Sub

End Class
