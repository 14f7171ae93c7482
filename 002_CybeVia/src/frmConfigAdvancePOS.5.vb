' Handles the Save button of the advanced POS configuration form. It first checks that no visible
' required field on the first tab is blank, stopping at the first blank one with a message. It
' then copies every setting from the form's controls into two structures, udtConfigPOSDataEntry
' and ConfVoucherSeries.udtPOSSetting. Text choices become numeric codes through fixed
' string-to-number ladders, master names become codes through C_MS.MasterName2Code, and Yes/No
' fields go through MasterYesNo2TrueFalse. The bill-sundry grid rows are copied into each
' structure's udtBSundry array, and only then is SaveVchPosBSundry_fld called with ModSeriesCode
' before the form closes.
#Region "Imports"
Imports CybeVia.CompInfo

#End Region


Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs in three phases. First comes a chain of blank-field checks that each exit early, then
    ''' the fill of udtConfigPOSDataEntry, then the fill of ConfVoucherSeries.udtPOSSetting followed
    ''' by the save and close. No structure field is assigned before the last check passes, so a
    ''' failed check leaves both structures as they were.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' In WinForms, Control.Visible reports False for a control whose tab page is not shown.
        ' Selecting the first tab makes the Visible tests below reflect each field's own setting,
        ' not whether its page happens to be on screen.
        TabControl1.SelectTab(0)
        ' A field fails only when its trimmed text is empty and the control is visible, so hidden
        ' fields are never required. A value of only spaces counts as blank. The checks run in
        ' this fixed order, and the first failing field is the one reported and focused.
        If Len(Trim(txtDateFld.TextBox1.Text)) = 0 And txtDateFld.Visible = True Then
            ' Resets the shared YesNoClick flag before the message is shown.
            YesNoClick = 0
            ' The message form's image, title and text are set before ShowDialog, so the dialog
            ' opens already filled in.
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            ' ShowDialog with Me as owner blocks here until the user closes the message.
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default form instance means the next access to frmMsgOk gets a new
            ' instance, so each check starts from a fresh dialog.
            frmMsgOk.Dispose()
            ' Focus is moved only after the modal dialog has closed, so the cursor lands in the
            ' blank field.
            txtDateFld.Focus()
            ' Leaves the Save button enabled so the user can correct the field and save again.
            cmdSave.Enabled = True
            ' Leaving here skips all assignments and the save call, and the form stays open.
            Exit Sub
        End If

        ' The remaining checks repeat the same pattern, and only the tested control changes.
        ' Moving a block changes which blank field the user is sent to first.
        If Len(Trim(txtDateDef.TextBox1.Text)) = 0 And txtDateDef.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDateDef.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtMCFld.TextBox1.Text)) = 0 And txtMCFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtMCFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        If Len(Trim(txtMCDef.TextBox1.Text)) = 0 And txtMCDef.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtMCDef.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtPartyFld.TextBox1.Text)) = 0 And txtPartyFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPartyFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        If Len(Trim(txtPartyDef.TextBox1.Text)) = 0 And txtPartyDef.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPartyDef.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtSaleTypeFld.TextBox1.Text)) = 0 And txtSaleTypeFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSaleTypeFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        If Len(Trim(txtSaleTypeFld.TextBox1.Text)) = 0 And txtSaleTypeFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSaleTypeFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtSaleTypeDef.TextBox1.Text)) = 0 And txtSaleTypeDef.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSaleTypeDef.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' The voucher-mode and transaction-type defaults are checked here because their text later
        ' drives the string ladders. Text that matches no entry there quietly becomes 0.
        If Len(Trim(txtVchModeDefVal.TextBox1.Text)) = 0 And txtVchModeDefVal.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtVchModeDefVal.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtTranTypeDefVal.TextBox1.Text)) = 0 And txtTranTypeDefVal.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtTranTypeDefVal.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtProcessFld.TextBox1.Text)) = 0 And txtProcessFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtProcessFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtProcessDef.TextBox1.Text)) = 0 And txtProcessDef.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtProcessDef.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        If Len(Trim(txtCashCreditFld.TextBox1.Text)) = 0 And txtCashCreditFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtCashCreditFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        If Len(Trim(txtCashCreditDef.TextBox1.Text)) = 0 And txtCashCreditDef.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtCashCreditDef.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Salesman fields are checked one by one. txtSaleManFld2 and txtSaleManFld3 are not tested
        ' for blank, although their selections are still read below.
        If Len(Trim(txtSaleManFld1.TextBox1.Text)) = 0 And txtSaleManFld1.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSaleManFld1.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtSaleManDef1.TextBox1.Text)) = 0 And txtSaleManDef1.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Reselects the first tab before focusing the salesman default field. The dialog has
            ' just closed, and this makes sure the field's page is the one on screen.
            TabControl1.SelectTab(0)
            txtSaleManDef1.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtSaleManDef2.TextBox1.Text)) = 0 And txtSaleManDef2.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            TabControl1.SelectTab(0)
            txtSaleManDef2.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(Trim(txtSaleManDef3.TextBox1.Text)) = 0 And txtSaleManDef3.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            TabControl1.SelectTab(0)
            txtSaleManDef3.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' The two narration checks are the last. Once they pass, every visible field tested above
        ' holds non-blank text.
        If Len(Trim(txtNarrFld.TextBox1.Text)) = 0 And txtNarrFld.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtNarrFld.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        If Len(Trim(txtNarrFld2.TextBox1.Text)) = 0 And txtNarrFld2.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank feild not Valid ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtNarrFld2.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Fields ending in FldType take ListBox1.SelectedIndex, which is -1 when nothing is
        ' selected. Fields ending in DefType take a code looked up from the displayed name.
        With udtConfigPOSDataEntry
            .CashDefType = txtDateDef.ListBox1.SelectedIndex
            .CashFldType = txtCashCreditFld.ListBox1.SelectedIndex
            .DateDefType = txtDateDef.ListBox1.SelectedIndex
            .DateFldType = txtDateFld.ListBox1.SelectedIndex
            ' MasterName2Code gets the text as typed, without Trim. Its second argument selects
            ' the kind of master looked up, and each kind of default keeps its own fixed argument
            ' throughout this method.
            .MCDefType = C_MS.MasterName2Code(txtMCDef.TextBox1.Text, 11)
            .MCFldType = txtMCFld.ListBox1.SelectedIndex
            .NarrationFldType = txtNarrFld.ListBox1.SelectedIndex
            .NarrationFldType2 = txtNarrFld2.ListBox1.SelectedIndex
            .PartyDefType = C_MS.MasterName2Code(txtPartyDef.TextBox1.Text, 2)
            .PartyFldType = txtPartyFld.ListBox1.SelectedIndex

            ' The parent voucher type chooses the lookup argument for the sale/purchase type
            ' default. Sales-side parents use 13 and purchase-side parents use 14, so "Purchase
            ' Return" looks up with 14. For any other parent SaleDefType is not assigned and keeps
            ' its earlier value.
            If TempParentText = "Delivery Note" Or TempParentText = "Sales Orders" Or TempParentText = "Sales Quotations" Or TempParentText = "Sales Return" Or TempParentText = "Sales" Then
                .SaleDefType = C_MS.MasterName2Code(txtSaleTypeDef.TextBox1.Text, 13)
            ElseIf TempParentText = "Material Receipt Note" Or TempParentText = "Purchase Orders" Or TempParentText = "Purchase Quotations" Or TempParentText = "Purchase Return" Or TempParentText = "Purchase" Then
                .SaleDefType = C_MS.MasterName2Code(txtSaleTypeDef.TextBox1.Text, 14)

            End If

            .SaleFldType = txtSaleTypeFld.ListBox1.SelectedIndex
            ' All three salesman defaults are looked up with the same argument, 19. Each slot is
            ' looked up from its own text box.
            .SalesManDefType1 = C_MS.MasterName2Code(txtSaleManDef1.TextBox1.Text, 19)
            .SalesManDefType2 = C_MS.MasterName2Code(txtSaleManDef2.TextBox1.Text, 19)
            .SalesManDefType3 = C_MS.MasterName2Code(txtSaleManDef3.TextBox1.Text, 19)
            .SalesManFldType1 = txtSaleManFld1.ListBox1.SelectedIndex
            .SalesManFldType2 = txtSaleManFld2.ListBox1.SelectedIndex
            .SalesManFldType3 = txtSaleManFld3.ListBox1.SelectedIndex
            ' The Yes/No text of each narration option is turned into a Boolean by
            ' MasterYesNo2TrueFalse.
            .NarrationRequire = MasterYesNo2TrueFalse(txtNarrYesNo.TextBox1.Text)
            .NarrationRequire2 = MasterYesNo2TrueFalse(txtNarrYesNo2.TextBox1.Text)

            ' Switches to the second tab before its pick and priority settings are read. Unless a
            ' later step changes the tab, the form shows this tab when the save finishes.
            TabControl1.SelectTab(1)

            .PickBarcode = MasterYesNo2TrueFalse(txtPickBarcode.TextBox1.Text)
            .PickBatch = MasterYesNo2TrueFalse(txtPickBatch.TextBox1.Text)
            .PickSerial = MasterYesNo2TrueFalse(txtPickSerialNo.TextBox1.Text)
            .PickParameter = MasterYesNo2TrueFalse(txtPickParameter.TextBox1.Text)
            .PickSalesMan = MasterYesNo2TrueFalse(txtPickSalesMan.TextBox1.Text)
            .ConsolidateItem = MasterYesNo2TrueFalse(txtConsolidateItem.TextBox1.Text)
            ' Val reads the leading numeric part of the text. "12abc" gives 12, and empty or
            ' non-numeric text gives 0.
            .DefaultQty = Val(txtDefaultQty.TextBox1.Text)

            ' Each priority slot maps one of seven exact labels to 0 through 6, for example
            ' "Salesman" gives 4. Each If is tested on its own. Text that matches none of the
            ' labels leaves the slot's earlier value unchanged.
            If txtPriority1.TextBox1.Text = "Item" Then .Priority1 = 0
            If txtPriority1.TextBox1.Text = "Batch" Then .Priority1 = 1
            If txtPriority1.TextBox1.Text = "Serial" Then .Priority1 = 2
            If txtPriority1.TextBox1.Text = "Parameter/BCN" Then .Priority1 = 3
            If txtPriority1.TextBox1.Text = "Salesman" Then .Priority1 = 4
            If txtPriority1.TextBox1.Text = "Parameter/Batch" Then .Priority1 = 5
            If txtPriority1.TextBox1.Text = "Parameter/LotNo" Then .Priority1 = 6

            ' Priority2 through Priority5 use the same seven-label mapping, each reading its own
            ' text box. Adding a label means updating all five ladders here and again in the
            ' second structure.
            If txtPriority2.TextBox1.Text = "Item" Then .Priority2 = 0
            If txtPriority2.TextBox1.Text = "Batch" Then .Priority2 = 1
            If txtPriority2.TextBox1.Text = "Serial" Then .Priority2 = 2
            If txtPriority2.TextBox1.Text = "Parameter/BCN" Then .Priority2 = 3
            If txtPriority2.TextBox1.Text = "Salesman" Then .Priority2 = 4
            If txtPriority2.TextBox1.Text = "Parameter/Batch" Then .Priority2 = 5
            If txtPriority2.TextBox1.Text = "Parameter/LotNo" Then .Priority2 = 6

            If txtPriority3.TextBox1.Text = "Item" Then .Priority3 = 0
            If txtPriority3.TextBox1.Text = "Batch" Then .Priority3 = 1
            If txtPriority3.TextBox1.Text = "Serial" Then .Priority3 = 2
            If txtPriority3.TextBox1.Text = "Parameter/BCN" Then .Priority3 = 3
            If txtPriority3.TextBox1.Text = "Salesman" Then .Priority3 = 4
            If txtPriority3.TextBox1.Text = "Parameter/Batch" Then .Priority3 = 5
            If txtPriority3.TextBox1.Text = "Parameter/LotNo" Then .Priority3 = 6

            If txtPriority4.TextBox1.Text = "Item" Then .Priority4 = 0
            If txtPriority4.TextBox1.Text = "Batch" Then .Priority4 = 1
            If txtPriority4.TextBox1.Text = "Serial" Then .Priority4 = 2
            If txtPriority4.TextBox1.Text = "Parameter/BCN" Then .Priority4 = 3
            If txtPriority4.TextBox1.Text = "Salesman" Then .Priority4 = 4
            If txtPriority4.TextBox1.Text = "Parameter/Batch" Then .Priority4 = 5
            If txtPriority4.TextBox1.Text = "Parameter/LotNo" Then .Priority4 = 6

            If txtPriority5.TextBox1.Text = "Item" Then .Priority5 = 0
            If txtPriority5.TextBox1.Text = "Batch" Then .Priority5 = 1
            If txtPriority5.TextBox1.Text = "Serial" Then .Priority5 = 2
            If txtPriority5.TextBox1.Text = "Parameter/BCN" Then .Priority5 = 3
            If txtPriority5.TextBox1.Text = "Salesman" Then .Priority5 = 4
            If txtPriority5.TextBox1.Text = "Parameter/Batch" Then .Priority5 = 5
            If txtPriority5.TextBox1.Text = "Parameter/LotNo" Then .Priority5 = 6

            ' Two Yes/No options govern bill sundries for this entry configuration.
            .AutoInsertBSun = MasterYesNo2TrueFalse(txtAutoInsertBS.TextBox1.Text)
            .DisableBillSundry = MasterYesNo2TrueFalse(txtDisableBillSundry.TextBox1.Text)


            Dim i As Integer
            ' Copies the bill-sundry grid into udtBSundry, one element per row, in grid order.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                ' Copying stops at the first row whose type cell is empty or Nothing, because Len
                ' of Nothing is 0. Rows after a blank row are never copied, even if they hold
                ' data.
                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                ' ReDim Preserve keeps the entries already copied while growing the array to bound
                ' i + 1. After n copied rows its upper bound is n. If the first row is blank, the
                ' loop exits before any ReDim and the array keeps whatever it held before.
                ReDim Preserve .udtBSundry(i + 1)
                ' SrNo is 1-based. With grid rows "A", "B" and then a blank row, two elements are
                ' filled with SrNo 1 and 2.
                .udtBSundry(i).SrNo = i + 1
                .udtBSundry(i).BSType = KpGridW1.Grid.Rows(i).Cells(0).Value
                ' The sundry name in column 1 is turned into a code with lookup argument 9. The
                ' type in column 0 and the applied-on value in column 2 are stored as they appear
                ' in the grid.
                .udtBSundry(i).BSCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(1).Value, 9)
                .udtBSundry(i).BSAppliedOn = KpGridW1.Grid.Rows(i).Cells(2).Value

            Next
        End With

        ' The second structure receives largely the same values from the same controls. It also
        ' gets the quantity field type, voucher mode, transaction type, process and target
        ' settings. Changing how a shared setting is derived means changing both blocks.
        With ConfVoucherSeries.udtPOSSetting
            .CashDefType = txtDateDef.ListBox1.SelectedIndex
            .CashFldType = txtCashCreditFld.ListBox1.SelectedIndex
            .DateDefType = txtDateDef.ListBox1.SelectedIndex
            .DateFldType = txtDateFld.ListBox1.SelectedIndex
            .QtyFldType = TxtQtyFldType.ListBox1.SelectedIndex
            .MCDefType = C_MS.MasterName2Code(txtMCDef.TextBox1.Text, 11)
            .MCFldType = txtMCFld.ListBox1.SelectedIndex
            .NarrationFldType = txtNarrFld.ListBox1.SelectedIndex
            .NarrationFldType2 = txtNarrFld2.ListBox1.SelectedIndex
            .PartyDefType = C_MS.MasterName2Code(txtPartyDef.TextBox1.Text, 2)
            .PartyFldType = txtPartyFld.ListBox1.SelectedIndex
            ' Here the sale type default is always looked up with argument 13, whatever the parent
            ' voucher type.
            .SaleDefType = C_MS.MasterName2Code(txtSaleTypeDef.TextBox1.Text, 13)
            .SaleFldType = txtSaleTypeFld.ListBox1.SelectedIndex
            .SalesManDefType1 = C_MS.MasterName2Code(txtSaleManDef1.TextBox1.Text, 19)
            .SalesManDefType2 = C_MS.MasterName2Code(txtSaleManDef2.TextBox1.Text, 19)
            .SalesManDefType3 = C_MS.MasterName2Code(txtSaleManDef3.TextBox1.Text, 19)
            .SalesManFldType1 = txtSaleManFld1.ListBox1.SelectedIndex
            .SalesManFldType2 = txtSaleManFld2.ListBox1.SelectedIndex
            .SalesManFldType3 = txtSaleManFld3.ListBox1.SelectedIndex
            .NarrationRequire = MasterYesNo2TrueFalse(txtNarrYesNo.TextBox1.Text)
            .NarrationRequire2 = MasterYesNo2TrueFalse(txtNarrYesNo2.TextBox1.Text)

            TabControl1.SelectTab(1)

            .PickBarcode = MasterYesNo2TrueFalse(txtPickBarcode.TextBox1.Text)
            .PickBatch = MasterYesNo2TrueFalse(txtPickBatch.TextBox1.Text)
            .PickSerial = MasterYesNo2TrueFalse(txtPickSerialNo.TextBox1.Text)
            .PickParameter = MasterYesNo2TrueFalse(txtPickParameter.TextBox1.Text)
            .PickSalesMan = MasterYesNo2TrueFalse(txtPickSalesMan.TextBox1.Text)
            .ConsolidateItem = MasterYesNo2TrueFalse(txtConsolidateItem.TextBox1.Text)
            .DefaultQty = Val(txtDefaultQty.TextBox1.Text)

            ' Both codes start at 0, so blank or unmatched text saves as the first entry of each
            ' list.
            Dim VchModeDefVal As Integer
            VchModeDefVal = 0
            Dim TranDefVal As Integer
            TranDefVal = 0
            ' Maps the transaction-type label to its position in this fixed list, for example
            ' "Against Quote" gives 9 and "Against Job Card" gives 17. The labels must match
            ' exactly, and unmatched text stays 0.
            If txtTranTypeDefVal.TextBox1.Text = "Direct" Then TranDefVal = 0

            If txtTranTypeDefVal.TextBox1.Text = "Against Challan" Then TranDefVal = 1
            If txtTranTypeDefVal.TextBox1.Text = "Against Indent" Then TranDefVal = 2
            If txtTranTypeDefVal.TextBox1.Text = "Against Job Order" Then TranDefVal = 3
            If txtTranTypeDefVal.TextBox1.Text = "Against Job Work" Then TranDefVal = 4
            If txtTranTypeDefVal.TextBox1.Text = "Against Open Order" Then TranDefVal = 5
            If txtTranTypeDefVal.TextBox1.Text = "Against Open Quote" Then TranDefVal = 6
            If txtTranTypeDefVal.TextBox1.Text = "Against Order" Then TranDefVal = 7
            If txtTranTypeDefVal.TextBox1.Text = "Against Production Order" Then TranDefVal = 8
            If txtTranTypeDefVal.TextBox1.Text = "Against Quote" Then TranDefVal = 9
            If txtTranTypeDefVal.TextBox1.Text = "Against Requisition" Then TranDefVal = 10
            If txtTranTypeDefVal.TextBox1.Text = "Against RGP In" Then TranDefVal = 11
            If txtTranTypeDefVal.TextBox1.Text = "Against RGP Out" Then TranDefVal = 12
            If txtTranTypeDefVal.TextBox1.Text = "In-House Requisitions" Then TranDefVal = 13
            If txtTranTypeDefVal.TextBox1.Text = "Production Order" Then TranDefVal = 14
            If txtTranTypeDefVal.TextBox1.Text = "Purchase Requisitions" Then TranDefVal = 15
            If txtTranTypeDefVal.TextBox1.Text = "Against Work Order" Then TranDefVal = 16
            If txtTranTypeDefVal.TextBox1.Text = "Against Job Card" Then TranDefVal = 17

            '------------
            If txtVchModeDefVal.TextBox1.Text = "Fixed Mode" Then VchModeDefVal = 0
            ' Maps the voucher-mode label the same way, for example "Sales Challan" gives 13 and
            ' "Job Issue" gives 15. Unmatched text leaves the default 0.
            If txtVchModeDefVal.TextBox1.Text = "Challan Reversal" Then VchModeDefVal = 1
            If txtVchModeDefVal.TextBox1.Text = "Issued after Job Work" Then VchModeDefVal = 2
            If txtVchModeDefVal.TextBox1.Text = "Issued for Job Work" Then VchModeDefVal = 3
            If txtVchModeDefVal.TextBox1.Text = "Job Order" Then VchModeDefVal = 4
            If txtVchModeDefVal.TextBox1.Text = "NRGP - Non Returnable Goods" Then VchModeDefVal = 5
            If txtVchModeDefVal.TextBox1.Text = "Open Mode" Then VchModeDefVal = 6
            If txtVchModeDefVal.TextBox1.Text = "Open Order" Then VchModeDefVal = 7
            If txtVchModeDefVal.TextBox1.Text = "Purchase Challan" Then VchModeDefVal = 8
            If txtVchModeDefVal.TextBox1.Text = "Purchase Return Challan" Then VchModeDefVal = 9
            If txtVchModeDefVal.TextBox1.Text = "Received after Job Work" Then VchModeDefVal = 10
            If txtVchModeDefVal.TextBox1.Text = "Received for Job Work" Then VchModeDefVal = 11
            If txtVchModeDefVal.TextBox1.Text = "RGP - Returnable Goods" Then VchModeDefVal = 12
            If txtVchModeDefVal.TextBox1.Text = "Sales Challan" Then VchModeDefVal = 13
            If txtVchModeDefVal.TextBox1.Text = "Sales Return Challan" Then VchModeDefVal = 14
            If txtVchModeDefVal.TextBox1.Text = "Job Issue" Then VchModeDefVal = 15
            ' For the "Physical Stock Taking" parent, the label "Item" is also accepted and gives
            ' 0, the same value as "Fixed Mode".
            If TempParentText = "Physical Stock Taking" Then
                If txtVchModeDefVal.TextBox1.Text = "Item" Then VchModeDefVal = 0
            End If

            ' These two lines write into udtConfigPOSDataEntry even though they sit inside the
            ' With block for the second structure. They are the only place where that structure's
            ' transaction settings are set, so they must stay after the TranDefVal ladder.
            udtConfigPOSDataEntry.TranDefType = TranDefVal
            udtConfigPOSDataEntry.TranFldType = txtTranFldType.ListBox1.SelectedIndex
            ' The second structure takes the same voucher-mode and transaction codes worked out
            ' above.
            .VchModeDefType = VchModeDefVal
            .TranDefType = TranDefVal
            .TranFldType = txtTranFldType.ListBox1.SelectedIndex

            .VchModeFldType = txtVchModeFldType.ListBox1.SelectedIndex
            .ProcessFldType = txtProcessFld.ListBox1.SelectedIndex
            ' The process default is looked up with argument 206. The target field and default
            ' below reuse argument 11, the same one used for the MC default.
            .ProcessDefType = C_MS.MasterName2Code(txtProcessDef.TextBox1.Text, 206)
            .TargetMCType = txtMC2Fld.ListBox1.SelectedIndex
            .TargetMCDefType = C_MS.MasterName2Code(txtMC2Def.TextBox1.Text, 11)

            ' The five priority slots are mapped again into this structure with the same labels
            ' and values as the first block. Text that matches no label keeps the slot's earlier
            ' value here too.
            If txtPriority1.TextBox1.Text = "Item" Then .Priority1 = 0
            If txtPriority1.TextBox1.Text = "Batch" Then .Priority1 = 1
            If txtPriority1.TextBox1.Text = "Serial" Then .Priority1 = 2
            If txtPriority1.TextBox1.Text = "Parameter/BCN" Then .Priority1 = 3
            If txtPriority1.TextBox1.Text = "Salesman" Then .Priority1 = 4
            If txtPriority1.TextBox1.Text = "Parameter/Batch" Then .Priority1 = 5
            If txtPriority1.TextBox1.Text = "Parameter/LotNo" Then .Priority1 = 6

            If txtPriority2.TextBox1.Text = "Item" Then .Priority2 = 0
            If txtPriority2.TextBox1.Text = "Batch" Then .Priority2 = 1
            If txtPriority2.TextBox1.Text = "Serial" Then .Priority2 = 2
            If txtPriority2.TextBox1.Text = "Parameter/BCN" Then .Priority2 = 3
            If txtPriority2.TextBox1.Text = "Salesman" Then .Priority2 = 4
            If txtPriority2.TextBox1.Text = "Parameter/Batch" Then .Priority2 = 5
            If txtPriority2.TextBox1.Text = "Parameter/LotNo" Then .Priority2 = 6

            If txtPriority3.TextBox1.Text = "Item" Then .Priority3 = 0
            If txtPriority3.TextBox1.Text = "Batch" Then .Priority3 = 1
            If txtPriority3.TextBox1.Text = "Serial" Then .Priority3 = 2
            If txtPriority3.TextBox1.Text = "Parameter/BCN" Then .Priority3 = 3
            If txtPriority3.TextBox1.Text = "Salesman" Then .Priority3 = 4
            If txtPriority3.TextBox1.Text = "Parameter/Batch" Then .Priority3 = 5
            If txtPriority3.TextBox1.Text = "Parameter/LotNo" Then .Priority3 = 6

            If txtPriority4.TextBox1.Text = "Item" Then .Priority4 = 0
            If txtPriority4.TextBox1.Text = "Batch" Then .Priority4 = 1
            If txtPriority4.TextBox1.Text = "Serial" Then .Priority4 = 2
            If txtPriority4.TextBox1.Text = "Parameter/BCN" Then .Priority4 = 3
            If txtPriority4.TextBox1.Text = "Salesman" Then .Priority4 = 4
            If txtPriority4.TextBox1.Text = "Parameter/Batch" Then .Priority4 = 5
            If txtPriority4.TextBox1.Text = "Parameter/LotNo" Then .Priority4 = 6

            If txtPriority5.TextBox1.Text = "Item" Then .Priority5 = 0
            If txtPriority5.TextBox1.Text = "Batch" Then .Priority5 = 1
            If txtPriority5.TextBox1.Text = "Serial" Then .Priority5 = 2
            If txtPriority5.TextBox1.Text = "Parameter/BCN" Then .Priority5 = 3
            If txtPriority5.TextBox1.Text = "Salesman" Then .Priority5 = 4
            If txtPriority5.TextBox1.Text = "Parameter/Batch" Then .Priority5 = 5
            If txtPriority5.TextBox1.Text = "Parameter/LotNo" Then .Priority5 = 6

            ' The same Yes/No conversion fills this structure's bill-sundry options.
            .AutoInsertBSun = MasterYesNo2TrueFalse(txtAutoInsertBS.TextBox1.Text)
            .DisableBillSundry = MasterYesNo2TrueFalse(txtDisableBillSundry.TextBox1.Text)


            Dim i As Integer
            ' The grid is copied into this structure's udtBSundry by the same rules. Copying stops
            ' at the first blank type cell and SrNo starts at 1, so both arrays end up holding the
            ' same rows.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                ReDim Preserve .udtBSundry(i + 1)
                .udtBSundry(i).SrNo = i + 1
                .udtBSundry(i).BSType = KpGridW1.Grid.Rows(i).Cells(0).Value
                .udtBSundry(i).BSCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(1).Value, 9)
                .udtBSundry(i).BSAppliedOn = KpGridW1.Grid.Rows(i).Cells(2).Value

            Next
        End With
        ' Called only after both structures are fully filled. It receives a MasterDetails carrying
        ' only the current series code, ModSeriesCode.
        SaveVchPosBSundry_fld(New MasterDetails With {.Code = ModSeriesCode})
        ' Closes the form once the save call returns. Because the checks exit early, this line is
        ' reached only after every check has passed.
        Me.Close()
    End Sub

End Class
