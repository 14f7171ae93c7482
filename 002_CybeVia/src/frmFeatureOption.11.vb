' Shows or hides the dependent buttons, captions and labels on the feature options form as its Y/N
' flag fields change, and opens the setup dialogs for the features that are on. Each flag has a
' Text_Change handler that sets visibility from its current text. Many flags also have a
' Text_KeyDown handler: when Enter is pressed on a "Y", it repeats that visibility step and calls
' the matching button's Click handler, so the dialog opens straight from the keyboard. Most Click
' handlers show a modal dialog, dispose it after it closes and move focus to the next field in the
' form's entry order. Two parent flags cascade to their children: turning off e-invoice sets the
' B2C QR code flag to "N", and turning off cess sets the additional cess flag to "N".
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    '------------------------------ Internal Function -------------------------------
    '------------------------------ EWAYBILL -------------------------------
    Private Sub CmdEWayBill_Click(sender As Object, e As EventArgs) Handles CmdEWayBill.Click
        ' EnterKey_NotValid is set before the modal opens. The e-way bill, e-invoice, B2C,
        ' internal challan and job card dialogs all take this step; the approval, grouping and
        ' coming-soon dialogs do not.
        EnterKey_NotValid = True
        frmConfigEWayBill.ShowDialog()
        ' Disposing right after ShowDialog returns frees the dialog as soon as the user closes it.
        frmConfigEWayBill.Dispose()
        ' Focus moves to the e-invoice flag, the next field, so keyboard entry carries on from
        ' there.
        txtEnableEInvoice.Focus()
    End Sub

    Private Sub CmdEInvoice_Click(sender As Object, e As EventArgs) Handles CmdEInvoice.Click
        EnterKey_NotValid = True
        frmConfigEInvoice.ShowDialog()
        frmConfigEInvoice.Dispose()
        ' After the e-invoice setup closes, focus moves to the B2C QR code flag, which sits under
        ' the e-invoice flag.
        txtEnableB2CQRCode.Focus()
    End Sub

    Private Sub CmdB2C_Click(sender As Object, e As EventArgs) Handles CmdB2C.Click
        EnterKey_NotValid = True
        frmConfigB2C.ShowDialog()
        frmConfigB2C.Dispose()
        ' After the B2C setup closes, focus moves on to the return filing frequency field.
        txtReturnFillFeq.Focus()
    End Sub

    Private Sub txtEnableEwaybill_Text_Change(sender As Object, e As EventArgs) Handles txtEnableEwaybill.Text_Change
        ' Only the exact text "Y" shows the button; any other text, empty included, hides it.
        If txtEnableEwaybill.TextBox1.Text = "Y" Then
            CmdEWayBill.Visible = True
        Else
            CmdEWayBill.Visible = False
        End If
    End Sub

    Private Sub txtEnableEwaybill_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableEwaybill.Text_KeyDown
        ' Only Enter is handled here. On "Y" the handler calls the Click handler directly, passing
        ' the KeyEventArgs on as its EventArgs, so the dialog opens without a mouse click.
        If e.KeyCode = Keys.Enter Then
            If txtEnableEwaybill.TextBox1.Text = "Y" Then
                CmdEWayBill.Visible = True
                CmdEWayBill_Click(sender, e)
            Else
                CmdEWayBill.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' E-invoice controls the B2C QR code flag. On "Y" the B2C flag and Label185 appear, and CmdB2C
    ''' follows the B2C flag only when that flag is exactly "Y" or "N"; any other text leaves CmdB2C
    ''' as it was.
    ''' </summary>
    Private Sub txtEnableEInvoice_Text_Change(sender As Object, e As EventArgs) Handles txtEnableEInvoice.Text_Change
        If txtEnableEInvoice.TextBox1.Text = "Y" Then
            CmdEInvoice.Visible = True
            Label185.Enabled = True
            txtEnableB2CQRCode.Visible = True
            If txtEnableB2CQRCode.TextBox1.Text = "N" Then CmdB2C.Visible = False
            If txtEnableB2CQRCode.TextBox1.Text = "Y" Then CmdB2C.Visible = True
        Else
            CmdEInvoice.Visible = False
            Label185.Enabled = False
            txtEnableB2CQRCode.Visible = False
            ' Turning e-invoice off sets the hidden B2C flag to "N", so it cannot stay at "Y"
            ' while its parent is off.
            txtEnableB2CQRCode.TextBox1.Text = "N"
            CmdB2C.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Repeats the e-invoice change logic on Enter so the child controls are correct before the
    ''' e-invoice setup dialog opens on a "Y".
    ''' </summary>
    Private Sub txtEnableEInvoice_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableEInvoice.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableEInvoice.TextBox1.Text = "Y" Then
                CmdEInvoice.Visible = True
                Label185.Enabled = True
                txtEnableB2CQRCode.Visible = True
                If txtEnableB2CQRCode.TextBox1.Text = "N" Then CmdB2C.Visible = False
                If txtEnableB2CQRCode.TextBox1.Text = "Y" Then CmdB2C.Visible = True
                CmdEInvoice_Click(sender, e)
            Else
                CmdEInvoice.Visible = False
                Label185.Enabled = False
                txtEnableB2CQRCode.Visible = False
                txtEnableB2CQRCode.TextBox1.Text = "N"
                CmdB2C.Visible = False
            End If

        End If
    End Sub

    Private Sub txtEnableB2CQRCode_Text_Change(sender As Object, e As EventArgs) Handles txtEnableB2CQRCode.Text_Change
        If txtEnableB2CQRCode.TextBox1.Text = "Y" Then
            CmdB2C.Visible = True
        Else
            CmdB2C.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same Enter pattern as the other flags. This flag can only take focus while e-invoice is "Y",
    ''' because turning e-invoice off hides it.
    ''' </summary>
    Private Sub txtEnableB2CQRCode_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableB2CQRCode.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableB2CQRCode.TextBox1.Text = "Y" Then
                CmdB2C.Visible = True
                CmdB2C_Click(sender, e)
            Else
                CmdB2C.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The schemes flag only toggles txtSchemesType. It opens no dialog and has no Enter handler.
    ''' </summary>
    Private Sub txtEnableSchemes_Text_Change(sender As Object, e As EventArgs) Handles txtEnableSchemes.Text_Change
        If txtEnableSchemes.TextBox1.Text = "Y" Then
            txtSchemesType.Visible = True
        Else
            txtSchemesType.Visible = False
        End If
    End Sub

    Private Sub txtEnableVchApproval_Text_Change(sender As Object, e As EventArgs) Handles txtEnableVchApproval.Text_Change
        If txtEnableVchApproval.TextBox1.Text = "Y" Then
            cmdVchApproval.Visible = True
        Else
            cmdVchApproval.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' On Enter with "Y", this opens voucher approval setup through cmdVchApproval_Click, which has
    ''' its own Enabled check.
    ''' </summary>
    Private Sub txtEnableVchApproval_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableVchApproval.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableVchApproval.TextBox1.Text = "Y" Then
                cmdVchApproval.Visible = True
                cmdVchApproval_Click(sender, e)
            Else
                cmdVchApproval.Visible = False
            End If

        End If
    End Sub

    Private Sub txtEnableMasterApproval_Text_Change(sender As Object, e As EventArgs) Handles txtEnableMasterApproval.Text_Change
        If txtEnableMasterApproval.TextBox1.Text = "Y" Then
            cmdMasterApproval.Visible = True
        Else
            cmdMasterApproval.Visible = False
        End If
    End Sub

    Private Sub txtEnableMasterApproval_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableMasterApproval.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableMasterApproval.TextBox1.Text = "Y" Then
                cmdMasterApproval.Visible = True
                cmdMasterApproval_Click(sender, e)
            Else
                cmdMasterApproval.Visible = False
            End If

        End If
    End Sub

    Private Sub cmdVchApproval_Click(sender As Object, e As EventArgs) Handles cmdVchApproval.Click
        ' The Enabled check matters because the Enter handlers call this method directly, not
        ' through a button click. A disabled button therefore still blocks the dialog when Enter
        ' is pressed on the flag.
        If cmdVchApproval.Enabled = False Then Exit Sub
        ' One shared MasterVchApproval dialog serves both approval kinds. Type 2 is set here and
        ' type 1 in the master approval handler, and the two handlers differ only in this value
        ' and in the focus target.
        MasterVchApproval.MasterVchApprovalType = 2
        MasterVchApproval.ShowDialog()
        MasterVchApproval.Dispose()
        ' Focus goes to Button24, which moves to the next tab when pressed.
        Button24.Focus()
    End Sub

    Private Sub cmdMasterApproval_Click(sender As Object, e As EventArgs) Handles cmdMasterApproval.Click
        If cmdMasterApproval.Enabled = False Then Exit Sub
        MasterVchApproval.MasterVchApprovalType = 1
        MasterVchApproval.ShowDialog()
        MasterVchApproval.Dispose()
        ' After master approval, focus moves to the voucher approval flag, so the two approval
        ' settings are entered one after the other.
        txtEnableVchApproval.Focus()
    End Sub

    Private Sub CmdICSystem_Click(sender As Object, e As EventArgs) Handles CmdICSystem.Click
        EnterKey_NotValid = True
        ' The dialog gets the process management flag as it stands on this form, converted by
        ' MasterYesNo2TrueFalse, so it reflects the current value even before it is saved.
        frmConfigICSystem.EnableProcessManagement = MasterYesNo2TrueFalse(txtEnableProcessManagement.TextBox1.Text)
        frmConfigICSystem.ShowDialog()
        frmConfigICSystem.Dispose()
        txtEnableMasterGrouping.Focus()
    End Sub

    Private Sub txtEnableInternalChalanSystem_Text_Change(sender As Object, e As EventArgs) Handles txtEnableInternalChalanSystem.Text_Change
        If txtEnableInternalChalanSystem.TextBox1.Text = "Y" Then
            CmdICSystem.Visible = True
        Else
            CmdICSystem.Visible = False
        End If
    End Sub

    Private Sub txtEnableInternalChalanSystem_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableInternalChalanSystem.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableInternalChalanSystem.TextBox1.Text = "Y" Then
                CmdICSystem.Visible = True
                CmdICSystem_Click(sender, e)
            Else
                CmdICSystem.Visible = False
            End If
        End If
    End Sub

    Private Sub Button24_Click_1(sender As Object, e As EventArgs) Handles Button24.Click
        ' SelectTab with an integer is zero-based, so index 4 opens the fifth tab.
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        ' Index 2 opens the third tab.
        TabControl1.SelectTab(2)
    End Sub

    '------------------------------------------Cess-------------------------------------------------------------------------
    Private Sub txtEnableCess_Load(sender As Object, e As EventArgs) Handles txtEnableCess.Load

    End Sub

    Private Sub txtEnableCess_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCess.Text_Change

        ' Cess is a two-level group. Example: cess "Y" with additional cess "N" shows the cess
        ' caption and the additional cess flag but hides the additional cess caption. Cess "N"
        ' hides the whole group.
        If txtEnableCess.TextBox1.Text = "Y" Then

            txtCessCaption.Visible = True
            lblCess.Enabled = True
            Label105.Enabled = True
            txtEnableAddCess.Visible = True
            If txtEnableAddCess.TextBox1.Text = "Y" Then
                txtACessCaption.Visible = True

                lblAcess.Enabled = True
            Else
                txtACessCaption.Visible = False

                lblAcess.Enabled = False
            End If
        Else

            txtCessCaption.Visible = False
            lblCess.Enabled = False
            Label105.Enabled = False
            txtEnableAddCess.Visible = False
            lblAcess.Enabled = False

            txtACessCaption.Visible = False
            ' Turning cess off sets the hidden additional cess flag to "N", so it is not left on
            ' under a disabled parent.
            txtEnableAddCess.TextBox1.Text = "N"
        End If

    End Sub

    Private Sub txtEnableAddCess_Text_Change(sender As Object, e As EventArgs) Handles txtEnableAddCess.Text_Change
        ' This handler checks only its own flag. Hiding the group when cess is off is left to the
        ' cess handler.
        If txtEnableAddCess.TextBox1.Text = "Y" Then
            txtACessCaption.Visible = True

            lblAcess.Enabled = True
        Else
            txtACessCaption.Visible = False

            lblAcess.Enabled = False
        End If

    End Sub

    Private Sub txtJobCardNo_Text_Change(sender As Object, e As EventArgs) Handles txtJobCardNo.Text_Change
        ' Uses two separate checks, one for "Y" and one for "N", with no Else. Any other text
        ' leaves CmdJobCard as it was, whereas most flags here hide their button on anything but
        ' "Y".
        If txtJobCardNo.TextBox1.Text = "Y" Then
            CmdJobCard.Visible = True
        End If
        If txtJobCardNo.TextBox1.Text = "N" Then
            CmdJobCard.Visible = False
        End If


    End Sub


    Private Sub txtJobCardNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtJobCardNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtJobCardNo.TextBox1.Text = "Y" Then
                ' Here the dialog opens before the button is made visible, so the button appears
                ' only after the dialog closes.
                CmdJobCard_Click(sender, e)
                CmdJobCard.Visible = True
            ElseIf txtJobCardNo.TextBox1.Text = "N" Then
                CmdJobCard.Visible = False
            End If
        End If
    End Sub

    Private Sub CmdJobCard_Click(sender As Object, e As EventArgs) Handles CmdJobCard.Click
        EnterKey_NotValid = True
        ' Both flags are read from this form's current text and converted with
        ' MasterYesNo2TrueFalse. The job card setup therefore sees the manufacture and process
        ' management choices as they stand now.
        frmConfigJobCard.EnableManuFeature = MasterYesNo2TrueFalse(txtEnableManufacture.TextBox1.Text)
        frmConfigJobCard.EnableProcessManagement = MasterYesNo2TrueFalse(txtEnableProcessManagement.TextBox1.Text)
        frmConfigJobCard.ShowDialog()
        frmConfigJobCard.Dispose()
        txtEnableQtySystem.Focus()
    End Sub

    '---------------------------------------------- FSSAI -------------------------------------
    Private Sub txtEnableFSSAINo_Load(sender As Object, e As EventArgs) Handles txtEnableFSSAINo.Load

    End Sub

    Private Sub txtEnableFSSAINo_Text_Change(sender As Object, e As EventArgs) Handles txtEnableFSSAINo.Text_Change
        ' The FSSAI number box and Label190 are shown only when the flag is exactly "Y".
        If txtEnableFSSAINo.TextBox1.Text = "Y" Then
            Label190.Enabled = True
            txtCompanyFSSAINo.Visible = True
        Else
            Label190.Enabled = False
            txtCompanyFSSAINo.Visible = False
        End If
    End Sub

    Private Sub txtJobCardNo_Text_Change(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub txtEnableManufacture_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtEnableSeriesGrouping_Load(sender As Object, e As EventArgs) Handles txtEnableSeriesGrouping.Load

    End Sub


    Private Sub txtEnableInternalChalanSystem_Load(sender As Object, e As EventArgs) Handles txtEnableInternalChalanSystem.Load

    End Sub

    ' Master Grouping 

    Private Sub CmdMastFilter_Click(sender As Object, e As EventArgs) Handles CmdMastFilter.Click
        ' YesNoClick is reset to 0 before the shared frmMsgOk box is filled in. Master grouping
        ' then shows only a "coming soon" message and no setup dialog.
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Soon"
        frmMsgOk.lblMsg.Text = "This Feature is Comming Soon."
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
    End Sub

    '-------------------- Series Grouping  Form -------------------------
    Private Sub CmdSeriesFilter_Click(sender As Object, e As EventArgs) Handles CmdSeriesFilter.Click
        ' Series grouping is the only dialog here that is created with New on each click; it is
        ' disposed after it closes. It does not set EnterKey_NotValid or move focus.
        Dim dlg As New FrmConfigVoucherGrouping
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub txtEnableMasterGrouping_Text_Change(sender As Object, e As EventArgs) Handles txtEnableMasterGrouping.Text_Change
        If txtEnableMasterGrouping.TextBox1.Text = "Y" Then
            CmdMastFilter.Visible = True
        Else
            CmdMastFilter.Visible = False
        End If
    End Sub

    Private Sub txtEnableMasterGrouping_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableMasterGrouping.Text_KeyDown
        ' With "Y", pressing Enter on this flag brings up the coming-soon message through
        ' CmdMastFilter_Click.
        If e.KeyCode = Keys.Enter Then
            If txtEnableMasterGrouping.TextBox1.Text = "Y" Then
                CmdMastFilter.Visible = True
                CmdMastFilter_Click(sender, e)
            Else
                CmdMastFilter.Visible = False
            End If

        End If

    End Sub

    Private Sub txtEnableSeriesGrouping_Text_Change(sender As Object, e As EventArgs) Handles txtEnableSeriesGrouping.Text_Change
        If txtEnableSeriesGrouping.TextBox1.Text = "Y" Then
            CmdSeriesFilter.Visible = True
        Else
            CmdSeriesFilter.Visible = False
        End If
    End Sub

    Private Sub txtEnableSeriesGrouping_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableSeriesGrouping.Text_KeyDown
        ' With "Y", pressing Enter opens a fresh series grouping dialog each time.
        If e.KeyCode = Keys.Enter Then
            If txtEnableSeriesGrouping.TextBox1.Text = "Y" Then
                CmdSeriesFilter.Visible = True
                CmdSeriesFilter_Click(sender, e)
            Else
                CmdSeriesFilter.Visible = False
            End If

        End If

    End Sub

    Private Sub txtEnableDiscount_Load_1(sender As Object, e As EventArgs) Handles txtEnableDiscount.Load

    End Sub

    Private Sub txtEnableSaleDiscStruc_Load(sender As Object, e As EventArgs) Handles txtEnableSaleDiscStruc.Load

    End Sub

    Private Sub txtEnableSaleDiscStruc_Text_Change(sender As Object, e As EventArgs) Handles txtEnableSaleDiscStruc.Text_Change
        ' The four discount and markup structure flags, for sale and purchase, each reveal only
        ' their own structure field. None of them has an Enter handler that opens a dialog.
        If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
            txtSaleDiscStruc.Visible = True
        Else
            txtSaleDiscStruc.Visible = False
        End If
    End Sub

    Private Sub txtEnablePurcDiscStruc_Text_Change(sender As Object, e As EventArgs) Handles txtEnablePurcDiscStruc.Text_Change
        If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
            txtPurcDiscStruc.Visible = True
        Else
            txtPurcDiscStruc.Visible = False
        End If
    End Sub


    Private Sub txtEnableSaleMarkStruc_Text_Change(sender As Object, e As EventArgs) Handles txtEnableSaleMarkStruc.Text_Change
        If txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
            txtSaleMarkStruc.Visible = True
        Else
            txtSaleMarkStruc.Visible = False
        End If
    End Sub

    Private Sub txtEnablePurcMarkStruc_Text_Change(sender As Object, e As EventArgs) Handles txtEnablePurcMarkStruc.Text_Change
        If txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
            txtPurcMarkStruc.Visible = True
        Else
            txtPurcMarkStruc.Visible = False
        End If
    End Sub

    Private Sub frmFeatureOption_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus

    End Sub
End Class
