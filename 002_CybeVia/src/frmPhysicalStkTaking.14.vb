' Copies one grid row's additional-field values from the master structures into the voucher data,
' and turns shortcut-bar clicks into actions by matching the clicked caption text. Many captions
' have no action here. Others open report filters, start a new sale or purchase voucher, print,
' copy, delete, cancel or reactivate the current voucher. Modal dialogs pass results back through
' shared variables such as YesNoClick, SelectVchItemGrp and SelectVchSeriesCode. The code resets
' these before a dialog opens and reads them after it closes.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.CompAccUDT
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the additional-field list of grid row GridRowIndex from the master entry with the
    ''' same index. Only four fields are copied per entry: the three numbers and CopyToResult.
    ''' </summary>
    Private Sub loadGridAddField(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)
        ' Cleared first, so a row whose master has no entries ends empty instead of keeping values
        ' from an earlier load.
        vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info = Nothing
        ' Copying happens only when both the master list and that row's Info are arrays.
        If IsArray(MasterStuctures.udtAddFieldMultiple_Details) And IsArray(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info) Then
            For J = 0 To MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1
                ' The array grows by one slot per pass. After three master entries, indices 0 to 2
                ' exist and the length matches the master.
                ReDim Preserve vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J)

                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J).AddfldNumber1 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(J).AddfldNumber1
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J).AddfldNumber2 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(J).AddfldNumber2
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J).AddfldNumber3 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(J).AddfldNumber3
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J).CopyToResult = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(J).CopyToResult
            Next
        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the sender's Text. The first matching caption wins, and a branch with no body
    ''' does nothing on this form.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        If sender.text = "F1 - Help" Then
        ElseIf sender.text = "Esc. - Quit" Then
        ElseIf sender.text = "F2 - Save" Then
        ElseIf sender.text = "F3 - Add Master" Then
        ElseIf sender.text = "F4 - Std. Narration" Then
        ElseIf sender.text = "List" Then

            ' These voucher types open the filter with the sales list report. The report id must
            ' be set before ShowDialog so the filter form knows which list to build.
            If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Then
                frmRepFilter.ReportID = "SalesList"
                frmRepFilter.ShowDialog(Me)
                frmRepFilter.Dispose()
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Then
                frmRepFilter.ReportID = "PurcList"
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
        ElseIf sender.text = "F6 - Change Inv. Vch." Then
        ElseIf sender.text = "GST Info" Then
        ElseIf sender.text = "Alt. F8 - Sales" Then
            Dim rstA As ADODB.Recordset

            ' Counts the series masters (Mastertype 21) for sales. The count decides whether a
            ' series picker is needed.
            WaitQryResponse(Me, rstA, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & GlobalConstant.SALE & "    ")
            ' With exactly one series, the sale voucher opens directly with that series' name and
            ' code. SelectVchSeriesCode is also set because it is shared state.
            If rstA.RecordCount = 1 Then

                Dim frmSales As New frmInventryVch

                frmSales.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & rstA.Fields("Name").Value
                frmSales.tmpSeriesName = rstA.Fields("Name").Value
                frmSales.KpBackScreen1.lblTitle.Text = "Add Sale Voucher"
                frmSales.InventryVchtype = VchType.SaleInvoice
                SelectVchSeriesCode = rstA.Fields("Code").Value
                frmSales.tmpSeriescode = SelectVchSeriesCode

                frmSales.ShowDialog(Me)
                frmSales.Dispose()

                Exit Sub
            End If

            rstA.Close()
            ' With zero or several series, the series menu lets the user choose. The node text
            ' tells it to open an add-sale voucher.
            YesNoClick = 1
            frmSeriesMenu.MasterVchType = GlobalConstant.SALE
            frmSeriesMenu.SelectedNodeText = "SalesAddTest"
            frmSeriesMenu.ShowDialog(Me)
            frmSeriesMenu.Dispose()

        ElseIf sender.text = "Alt. F9 - Purchase" Then
            Dim rstA As ADODB.Recordset

            ' Same flow as the sales shortcut, using purchase series and the add-purchase node.
            WaitQryResponse(Me, rstA, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & GlobalConstant.PURCHASE & "    ")
            ' A single purchase series skips the picker and opens the purchase voucher form
            ' directly.
            If rstA.RecordCount = 1 Then

                Dim frmPurchase As New frmInventryVch

                frmPurchase.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & rstA.Fields("Name").Value
                frmPurchase.tmpSeriesName = rstA.Fields("Name").Value
                frmPurchase.KpBackScreen1.lblTitle.Text = "Add Purchase Voucher"
                frmPurchase.InventryVchtype = VchType.PurchaseInvoice
                SelectVchSeriesCode = rstA.Fields("Code").Value
                frmPurchase.tmpSeriescode = SelectVchSeriesCode


                frmPurchase.ShowDialog(Me)
                frmPurchase.Dispose()

                Exit Sub
            End If

            rstA.Close()
            ' Any other purchase series count falls back to the series menu.
            YesNoClick = 1
            frmSeriesMenu.MasterVchType = GlobalConstant.PURCHASE
            frmSeriesMenu.SelectedNodeText = "PurchaseAddTest"
            frmSeriesMenu.ShowDialog(Me)
            frmSeriesMenu.Dispose()

        ElseIf sender.text = "F5 - Change Series" Then

        ElseIf sender.text = "F12 - Copy Voucher" Then
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Voucher Copied !"
            frmMsgOk.lblMsg.Text = "Voucher copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Only the voucher code is kept as the copy. The message shown before this is purely
            ' informational.
            CopiedVchCode = ModVchCode
        ElseIf sender.text = "Alt. F12 - Paste Vch." Then

        ElseIf sender.text = "Alt. G - Item Grp" Then


            ' Both are zeroed so that closing the group dialog without a choice leaves group 0.
            ' The dialog's selection is then read from SelectVchItemGrp to set the label and
            ' tmpItemGrp.
            tmpItemGrp = 0
            SelectVchItemGrp = 0
            Call frmItmGrpHeader.ShowDialog(Me)
            Application.DoEvents()
            Me.KpBackScreen1.lblTitleItmGrp.Text = "Item Grp : " & C_MS.MasterCode2Name(SelectVchItemGrp)
            tmpItemGrp = SelectVchItemGrp
            Application.DoEvents()
            Call frmItmGrpHeader.Dispose()

        ElseIf sender.text = "Alt. F5 - Contra" Then
        ElseIf sender.text = "Alt. F6 - Receipt" Then
        ElseIf sender.text = "Alt. F7 - Journal" Then
        ElseIf sender.text = "Alt. F8 - Sales" Then
            Dim rstA As ADODB.Recordset

            ' Same single-series check as the earlier sales branch.
            WaitQryResponse(Me, rstA, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & GlobalConstant.SALE & "    ")
            If rstA.RecordCount = 1 Then

                Dim frmSales As New frmInventryVch

                frmSales.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & rstA.Fields("Name").Value
                frmSales.tmpSeriesName = rstA.Fields("Name").Value
                frmSales.KpBackScreen1.lblTitle.Text = "Add Sale Voucher"
                frmSales.InventryVchtype = VchType.SaleInvoice
                SelectVchSeriesCode = rstA.Fields("Code").Value
                frmSales.tmpSeriescode = SelectVchSeriesCode

                frmSales.ShowDialog(Me)
                frmSales.Dispose()

                Exit Sub
            End If

            rstA.Close()
        ElseIf sender.text = "Alt. F9 - Purchase" Then
        ElseIf sender.text = "Accounts - Print" Then

        ElseIf sender.text = "Alt. R - Repeat" Then
        ElseIf sender.text = "Alt.F - Configuration" Then
            ' Opens the shortcut form captioned for choosing a configuration type.
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt. P - Print" Then

            ' Print options come from the voucher series saved in tmpSeriescode.
            Dim tmpSeries As udtMasterVchSeries = LoadVchSeries(tmpSeriescode)

            Dim ctr As Integer
            ' Shows one print dialog per configured format. For example, NoOfFormat = 2 shows a
            ' dialog with FormatName1, then another with FormatName2. A count of 0 shows none.
            For ctr = 0 To tmpSeries.udtConfigPrintOpt.NoOfFormat - 1

                frmVchPrint.FormatNumber_Pos = ctr
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"

                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3 ' an inventory voucher's print, as frmInventryVch passes it
                frmVchPrint.VchType = InventryVchtype
                ' The series code for printing is looked up from tmpSeriesName under the sale
                ' master type.
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, GlobalConstant.SALE)
                frmVchPrint.VchCode = ModVchCode

                ' Loop positions 0 to 4 map to FormatName1 through FormatName5.
                If ctr = 0 Then frmVchPrint.FormatCode = tmpSeries.udtConfigPrintOpt.FormatName1
                If ctr = 1 Then frmVchPrint.FormatCode = tmpSeries.udtConfigPrintOpt.FormatName2
                If ctr = 2 Then frmVchPrint.FormatCode = tmpSeries.udtConfigPrintOpt.FormatName3
                If ctr = 3 Then frmVchPrint.FormatCode = tmpSeries.udtConfigPrintOpt.FormatName4
                If ctr = 4 Then frmVchPrint.FormatCode = tmpSeries.udtConfigPrintOpt.FormatName5

                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next


        ElseIf sender.text = "Alt. E - Email" Then
        ElseIf sender.text = "Alt. S - RALBETO" Then
        ElseIf sender.text = "Alt. D - Delete" And cmdSave.Enabled = True Then
            ' Reset to 0 so that leaving the dialog without confirming counts as "no". Only a
            ' changed value lets the delete go ahead.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub

            ' After deletion the form closes, since the voucher it shows no longer exists.
            DeleteInvTransaction(ModVchCode, False)

            Me.Close()

        ElseIf sender.text = "Alt. D - Delete" And (cmdSave.Enabled = False Or Len(Trim(C_MS.RistrictRefModify(ModVchCode, False))) > 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Voucher ?"
            frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt. X - Activate" Then
            ' Reactivating turns editing back on.
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' A YesNoClick of 0 or 27 leaves the voucher unchanged.
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            ' Flips the shortcut caption to "Alt. X - Cancel", so the next press of the same key
            ' takes the cancel branch.
            Me.lblCancel.Visible = False
            Me.cmdSave.Enabled = True
            Me.KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            Me.KpGridW1.Enabled = True
        ElseIf sender.text = "Alt. X - Cancel" Then
            ' Same confirm pattern as delete, with focus set on the "No" button.
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            ' The voucher is marked cancelled rather than deleted, and the form closes afterwards.
            CancelInvTransaction(ModVchCode)
            Application.DoEvents()
            Me.Close()

        ElseIf sender.text = "Alt.B - Select BOM" Then


        End If

    End Sub
End Class
