' Drives the voucher-configuration form's yes/no option fields: a field that reads "Y" reveals a
' companion button, and pressing Enter on it (or clicking the button) opens a modal sub-dialog for
' that option. The dialog handlers copy the current series code (ModMasterCode) and the selected
' SeriesTV node's parent tag or text into the dialog's default instance, show it owned by this
' form, then dispose it, so the next access creates a fresh instance. After each dialog closes,
' focus jumps to the next option field, chaining settlement, separate billing, POS, zero
' validation, invoice printing, account and inventory printing, RALBETO and e-mail in order. Each
' Text_Change handler here returns at once until FirstTimeActive is True, and several paths raise
' the shared CompInfo.EnterKey_NotValid flag before a dialog opens.
Imports CybeVia.CompInfo

Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter on a "Y" value shows the settlement button and opens its dialog directly; any other
    ''' key, or any other value, hides the button unless the field is locked, in which case
    ''' visibility is left as it is. E.g. "Y" with Tab pressed on an unlocked field hides the
    ''' button.
    ''' </summary>
    Private Sub txtEnableSettle_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableSettle.Text_KeyDown
        If txtEnableSettle.TextBox1.Text = "Y" And e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            cmdConfigSettle.Visible = True
            cmdConfigSettle_Click(sender, e)
            CompInfo.EnterKey_NotValid = True
        ElseIf txtEnableSettle.TextLocked = TextLocked.LockTrue Then
            Exit Sub
        Else
            cmdConfigSettle.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only Enter is acted on: "Y" opens the description dialog, any other value hides its button,
    ''' and other keys change nothing.
    ''' </summary>
    Private Sub txtItmDesc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItmDesc.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtItmDesc.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                cmdConfigDesc.Visible = True
                cmdConfigDesc_Click(sender, e)
            Else
                cmdConfigDesc.Visible = False
            End If
        End If
    End Sub

#Region "MasterPart"

    ''' <summary>
    ''' Hands the stored series code to the settlement dialog; ModMasterCode must already hold the
    ''' selected series, since this handler does not recompute it the way cmdNoOfOptFld_Click does.
    ''' </summary>
    Private Sub cmdConfigSettle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigSettle.Click
        frmConfigSettlement.ModMasterCode = ModMasterCode
        frmConfigSettlement.ShowDialog(Me)
        frmConfigSettlement.Dispose()
        txtSepBillDetails.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes ModMasterCode from the selected node's Tag via C_MS (with argument 21) and keeps
    ''' it on the form, so dialogs opened later by the other handlers read the code fetched here. A
    ''' selected node with a parent is required, since the parent's Tag is read.
    ''' </summary>
    Private Sub cmdNoOfOptFld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoOfOptFld.Click
        cmdNoOfOptFld.Visible = True
        ModMasterCode = C_MS.MasterSeriesIDName2Code(SeriesTV.SelectedNode.Tag, 21)
        frmConfigVoucherOF.ModSeriesCode = ModMasterCode
        frmConfigVoucherOF.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
        ' Val reads the leading number, so "3" gives 3, while empty or non-numeric text gives 0.
        frmConfigVoucherOF.NoOfOFLD = Val(txtNoOptFld.TextBox1.Text)
        frmConfigVoucherOF.ShowDialog(Me)
        frmConfigVoucherOF.Dispose()
        ' After the dialog, focus goes to the item-description field when it is shown, otherwise
        ' to the sales-invoice print field.
        If txtItmDesc.Visible Then txtItmDesc.Focus() Else txtPrintSalesInv.Focus()
    End Sub

    Private Sub cmdConfigRndOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigRndOff.Click
        cmdConfigRndOff.Visible = True
        frmConfigRndOff.ShowDialog(Me)
        frmConfigRndOff.Dispose()
        ' The two checks on txtEnableSettle.Enabled are complementary, so exactly one field gets
        ' focus: the settlement field when it accepts input, otherwise the separate-billing field.
        If txtEnableSettle.Enabled Then txtEnableSettle.Focus()
        If Not txtEnableSettle.Enabled Then txtSepBillDetails.Focus()
    End Sub

    ''' <summary>
    ''' Runs once the starting-number field has passed validation; Val of "", "0" or "abc" is 0, so
    ''' each of these shows the message box, resets the text to "1" and returns focus, while "12abc"
    ''' gives 12 and passes.
    ''' </summary>
    Private Sub txtStartingNo_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtStartingNo.Validated
        If Val(txtStartingNo.TextBox1.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Starting voucher number can't be 0."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtStartingNo.TextBox1.Text = "1"
            txtStartingNo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only toggles the button's visibility; the dialog itself opens from the Enter key or the
    ''' button. The POS, zero-validation and image handlers below follow the same pattern.
    ''' </summary>
    Private Sub txtSepBillDetails_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSepBillDetails.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtSepBillDetails.TextBox1.Text = "Y" Then
            cmdSepBilling.Visible = True
        Else
            cmdSepBilling.Visible = False
        End If
    End Sub

    Private Sub txtPOSData_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPOSData.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtPOSData.TextBox1.Text = "Y" Then
            cmdPOS.Visible = True
        Else
            cmdPOS.Visible = False
        End If
    End Sub

    Private Sub txtZeroValidation_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZeroValidation.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtZeroValidation.TextBox1.Text = "Y" Then
            cmdZeroValidation.Visible = True
        Else
            cmdZeroValidation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the image-enable field despite its name; cmdEnableImage is shown only for "Y".
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableImage.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtEnableImage.TextBox1.Text = "Y" Then
            cmdEnableImage.Visible = True
        Else
            cmdEnableImage.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter on "Y" opens the separate-billing dialog, holding CompInfo.EnterKey_NotValid True
    ''' while it is open and setting it False afterwards.
    ''' </summary>
    Private Sub txtSepBillDetails_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSepBillDetails.Text_KeyDown
        If txtSepBillDetails.TextBox1.Text = "Y" And e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            cmdSepBilling.Visible = True
            cmdSepBilling_Click(sender, e)
            CompInfo.EnterKey_NotValid = False
        ElseIf txtSepBillDetails.TextBox1.Text = "N" Then
            cmdSepBilling.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' No data is passed in; the dialog is shown, disposed, and focus moves on to the POS field.
    ''' </summary>
    Private Sub cmdSepBilling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSepBilling.Click
        frmConfigSeprateBilling.ShowDialog(Me)
        frmConfigSeprateBilling.Dispose()
        txtPOSData.Focus()
    End Sub

    ''' <summary>
    ''' Copies the item-level options currently typed on this form into the POS dialog: Y/N fields
    ''' go through MasterYesNo2TrueFalse, and the special discount and markup names are turned into
    ''' codes by C_MS (arguments 30 and 31), so the dialog reflects edits not yet saved.
    ''' </summary>
    Private Sub cmdPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPOS.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigAdvancePOS.tmpDiscount = MasterYesNo2TrueFalse(txtItmDiscount.TextBox1.Text)
        frmConfigAdvancePOS.tmpMarkup = MasterYesNo2TrueFalse(txtItmMarkup.TextBox1.Text)
        frmConfigAdvancePOS.tmpSpcItemDis = C_MS.MasterName2Code(txtSpcItmDis.TextBox1.Text, 30, 0)
        frmConfigAdvancePOS.tmpSpcItemMark = C_MS.MasterName2Code(txtSpcItmMarkup.TextBox1.Text, 31, 0)
        frmConfigAdvancePOS.tmpItemDesc = MasterYesNo2TrueFalse(txtItmDesc.TextBox1.Text)
        frmConfigAdvancePOS.tmpNotionalFld = MasterYesNo2TrueFalse(txtNotionalField.TextBox1.Text)
        frmConfigAdvancePOS.tmpInputMRP = MasterYesNo2TrueFalse(txtInputMRP.TextBox1.Text)
        frmConfigAdvancePOS.tmpAddFld = MasterYesNo2TrueFalse(txtAddFld.TextBox1.Text)
        frmConfigAdvancePOS.tmpShowItmGrp = MasterYesNo2TrueFalse(txtShowItmGrp.TextBox1.Text)
        frmConfigAdvancePOS.TempParentText = SeriesTV.SelectedNode.Parent.Text
        frmConfigAdvancePOS.TempParentText = tmpselectedNode
        frmConfigAdvancePOS.ModSeriesCode = ModMasterCode
        frmConfigAdvancePOS.ShowDialog(Me)
        frmConfigAdvancePOS.Dispose()
        txtZeroValidation.Focus()
    End Sub

    Private Sub cmdZeroValidation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZeroValidation.Click
        frmConfigZeroValueValidate.ShowDialog(Me)
        frmConfigZeroValueValidate.Dispose()
        txtPrintSalesInv.Focus()
    End Sub

    ''' <summary>
    ''' After the e-mail dialog, focus goes to the first visible field among e-invoice, e-way bill
    ''' and notional field, falling back to the default voucher date, so hidden fields are skipped.
    ''' </summary>
    Private Sub cmdSendEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendEMail.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigEmail.ModifyVchcode = ModMasterCode
        frmConfigEmail.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
        frmConfigEmail.ShowDialog(Me)
        frmConfigEmail.Dispose()
        If txtEnableEInvoice.Visible Then
            txtEnableEInvoice.Focus()
        ElseIf txtEnableEWayBill.Visible Then
            txtEnableEWayBill.Focus()
        ElseIf txtNotionalField.Visible Then
            txtNotionalField.Focus()
        Else
            txtDefVchDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passes the series code and upper-cased parent tag, then moves focus to the e-mail field, the
    ''' next step in the chain.
    ''' </summary>
    Private Sub cmdSendRALBETO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendRALBETO.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigRALBETO.ModifyVchcode = ModMasterCode
        frmConfigRALBETO.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
        frmConfigRALBETO.ShowDialog(Me)
        frmConfigRALBETO.Dispose()
        txtSendEMail.Focus()
    End Sub

    ''' <summary>
    ''' Same hand-off as the e-mail dialog; after it closes, focus moves to the item-barcode print
    ''' field.
    ''' </summary>
    Private Sub cmdPrintInvASave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintInvASave.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigInvoice.ModifyVchcode = ModMasterCode
        frmConfigInvoice.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
        frmConfigInvoice.ShowDialog(Me)
        frmConfigInvoice.Dispose()
        txtPrintItmBarcode.Focus()
    End Sub

    ''' <summary>
    ''' No dialog is opened for barcode printing here; the button only advances focus to the
    ''' account-print field.
    ''' </summary>
    Private Sub cmdPrintBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintBarcode.Click
        txtPrintAccount.Focus()
    End Sub

    ''' <summary>
    ''' Shares frmConfigAccInv with cmdPrintInventory_Click; tmpAccPrint True selects the account
    ''' variant, False the inventory one. The label is built from the tree path, e.g. parent "Sales"
    ''' and node "Retail" give "Sales --&gt; Retail".
    ''' </summary>
    Private Sub cmdPrintAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintAccounts.Click
        frmConfigAccInv.tmpvchseries = SeriesTV.SelectedNode.Parent.Text & " --> " & SeriesTV.SelectedNode.Text
        frmConfigAccInv.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
        frmConfigAccInv.tmpAccPrint = True
        frmConfigAccInv.ShowDialog(Me)
        frmConfigAccInv.Dispose()
        txtSendRALBETO.Focus()
    End Sub

    Private Sub cmdPrintInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintInventory.Click
        frmConfigAccInv.tmpvchseries = SeriesTV.SelectedNode.Parent.Text & " --> " & SeriesTV.SelectedNode.Text
        frmConfigAccInv.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
        frmConfigAccInv.tmpAccPrint = False
        frmConfigAccInv.ShowDialog(Me)
        frmConfigAccInv.Dispose()
        txtSendRALBETO.Focus()
    End Sub

    ''' <summary>
    ''' Unlike the separate-billing handler, any key other than Enter on a "Y" value hides cmdPOS,
    ''' so typing or Tab leaves the button hidden until Enter is pressed.
    ''' </summary>
    Private Sub txtPOSData_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPOSData.Text_KeyDown
        If txtPOSData.TextBox1.Text = "Y" And e.KeyCode = Keys.Enter Then
            cmdPOS.Visible = True
            cmdPOS_Click(sender, e)
        Else
            cmdPOS.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only Enter on "Y" opens the zero-value dialog, and only "N" hides the button; anything else
    ''' leaves it as it is.
    ''' </summary>
    Private Sub txtZeroValidation_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZeroValidation.Text_KeyDown
        If txtZeroValidation.TextBox1.Text = "Y" And e.KeyCode = Keys.Enter Then
            cmdZeroValidation.Visible = True
            cmdZeroValidation_Click(sender, e)
        ElseIf txtZeroValidation.TextBox1.Text = "N" Then
            cmdZeroValidation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Image field: Enter on "Y" calls cmdEnableImage_Click directly, and "N" hides the button.
    ''' </summary>
    Private Sub KpTextBox2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableImage.Text_KeyDown
        If txtEnableImage.TextBox1.Text = "Y" And e.KeyCode = Keys.Enter Then
            cmdEnableImage.Visible = True
            cmdEnableImage_Click(sender, e)
        ElseIf txtEnableImage.TextBox1.Text = "N" Then
            cmdEnableImage.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Ignored until FirstTimeActive is True; then Enter opens the account-print dialog for "Y" and
    ''' hides the button for any other value, including an empty field.
    ''' </summary>
    Private Sub txtPrintAccount_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrintAccount.Text_KeyDown
        If Not FirstTimeActive Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            If txtPrintAccount.TextBox1.Text = "Y" Then
                cmdPrintAccounts.Visible = True
                cmdPrintAccounts_Click(sender, e)
            Else
                cmdPrintAccounts.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inventory counterpart of the account-print handler, with the same FirstTimeActive guard and
    ''' value rules.
    ''' </summary>
    Private Sub txtPrintInvent_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrintInvent.Text_KeyDown
        If Not FirstTimeActive Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            If txtPrintInvent.TextBox1.Text = "Y" Then
                cmdPrintInventory.Visible = True
                cmdPrintInventory_Click(sender, e)
            Else
                cmdPrintInventory.Visible = False
            End If
        End If
    End Sub

    Private Sub txtSendRALBETO_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSendRALBETO.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtSendRALBETO.TextBox1.Text = "Y" Then
            cmdSendRALBETO.Visible = True
        Else
            cmdSendRALBETO.Visible = False
        End If
    End Sub

    Private Sub txtSendRALBETO_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSendRALBETO.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSendRALBETO.TextBox1.Text = "Y" Then
                cmdSendRALBETO.Visible = True
                CompInfo.EnterKey_NotValid = True
                ' SuppressKeyPress marks the key as handled and keeps KeyPress from being raised,
                ' so the Enter is consumed here before the dialog opens.
                e.SuppressKeyPress = True
                cmdSendRALBETO_Click(sender, e)
            Else
                cmdSendRALBETO.Visible = False
            End If
        End If
    End Sub

    Private Sub txtSendEMail_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSendEMail.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtSendEMail.TextBox1.Text = "Y" Then
            cmdSendEMail.Visible = True
        Else
            cmdSendEMail.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter on "Y" opens the e-mail dialog; Enter on any other value hides the button; other keys
    ''' change nothing.
    ''' </summary>
    Private Sub txtSendEMail_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSendEMail.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSendEMail.TextBox1.Text = "Y" Then
                cmdSendEMail.Visible = True
                cmdSendEMail_Click(sender, e)
            Else
                cmdSendEMail.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other change handlers, a change to "Y" opens the invoice dialog immediately
    ''' instead of only showing the button; "N" hides it and any other text leaves it as is.
    ''' </summary>
    Private Sub txtPrintSalesInv_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrintSalesInv.Text_Change
        If Not FirstTimeActive Then Exit Sub
        If txtPrintSalesInv.TextBox1.Text = "Y" Then
            cmdPrintInvASave.Visible = True
            cmdPrintInvASave_Click(sender, e)
        ElseIf txtPrintSalesInv.TextBox1.Text = "N" Then
            cmdPrintInvASave.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Enter repeats the same choice, so a "Y" value can reopen the invoice dialog without editing
    ''' the text.
    ''' </summary>
    Private Sub txtPrintSalesInv_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrintSalesInv.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtPrintSalesInv.TextBox1.Text = "Y" Then
                cmdPrintInvASave.Visible = True
                cmdPrintInvASave_Click(sender, e)
            ElseIf txtPrintSalesInv.TextBox1.Text = "N" Then
                cmdPrintInvASave.Visible = False
            End If
        End If
    End Sub
#End Region

    Private Sub TabNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabNumber.Click

    End Sub

    Private Sub KpTextBox2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddFld.Load

    End Sub

    ''' <summary>
    ''' Button route to the additional-field dialog; it passes DescAddFld 1, whereas the Enter-key
    ''' route passes 2, so the dialog can tell which route opened it. A value other than "Y" hides
    ''' the button instead of opening anything.
    ''' </summary>
    Private Sub cmdAddFld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFld.Click
        If txtAddFld.TextBox1.Text = "Y" Then
            cmdAddFld.Visible = True
            frmAddFldConfig.DescAddFld = 1
            frmAddFldConfig.ModSeriesCode = ModMasterCode
            CompInfo.EnterKey_NotValid = True
            ' The discount and markup flags are only ever set True here, and only when the field
            ' says "Y" and its label is enabled; otherwise the property is left as the dialog
            ' instance already holds it.
            If txtItmDiscount.TextBox1.Text = "Y" And lblItmDiscount.Enabled = True Then frmAddFldConfig.ItemDiscountOn = True
            If txtItmMarkup.TextBox1.Text = "Y" And lblItmMark.Enabled = True Then frmAddFldConfig.ItemMArkupON = True
            frmAddFldConfig.ShowDialog(Me)
            frmAddFldConfig.Dispose()
            txtItmDesc.Focus()
        Else : cmdAddFld.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter-key route to the same dialog, with DescAddFld 2 and the same discount and markup
    ''' rules; focus then moves to the item-description field.
    ''' </summary>
    Private Async Sub txtAddFld_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddFld.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAddFld.TextBox1.Text = "Y" Then
                cmdAddFld.Visible = True
                frmAddFldConfig.DescAddFld = 2
                frmAddFldConfig.ModSeriesCode = ModMasterCode
                CompInfo.EnterKey_NotValid = True
                If txtItmDiscount.TextBox1.Text = "Y" And lblItmDiscount.Enabled = True Then frmAddFldConfig.ItemDiscountOn = True
                If txtItmMarkup.TextBox1.Text = "Y" And lblItmMark.Enabled = True Then frmAddFldConfig.ItemMArkupON = True
                frmAddFldConfig.ShowDialog(Me)
                frmAddFldConfig.Dispose()
                txtItmDesc.Focus()
            Else
                cmdAddFld.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectTab takes a zero-based index, so 2 selects the third page of TabControl1; the buttons
    ''' below move through TabControl2's pages the same way.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TabControl2.SelectTab(1)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TabControl2.SelectTab(2)
    End Sub

    ''' <summary>
    ''' The side-way Next button saves through the same handler as the Save button.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSideWayNext.Click
        cmdSave_Click(sender, e)
    End Sub


    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdSave_Click(sender, e)
    End Sub

    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TabControl2.SelectTab(3)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TabControl2.SelectTab(3)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TabControl2.SelectTab(2)
    End Sub
End Class
