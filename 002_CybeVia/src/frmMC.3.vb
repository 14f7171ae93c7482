' Saves the master entered on this form and handles the form's shortcut-bar commands. The save
' handler runs a chain of checks, and each failing check shows frmMsgOk and stops. If all pass, it
' asks for confirmation through frmMsgYesNo, maps the text fields into a udtMasterMC record and
' writes it with C_MConfig.SetMCMaster. Form state shared across the handlers steers both paths:
' ModMasterCode, CopiedMaster, YesNoClick and bValidateTextBox. Each dialog is reset, shown
' modally and then disposed, and YesNoClick is read only after the dialog returns.
Imports GALRAZO
Imports System.Threading
Partial Public Class frmMC
    Inherits System.Windows.Forms.Form

    'Flag for different Master Form

    '0 for New Master, > 0 Given Master Modification

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        ' The modify-right check applies only when an existing master is being edited; new masters
        ' (ModMasterCode 0) go straight to the field checks.
        If ConfUserControl.MasterDetails.MaterialCenter_Modify = False And ModMasterCode > 0 Then
            '-Authority given right to Modify.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry

            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Trim makes a name of only spaces count as blank.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

            cmdSave.Enabled = True

            Exit Sub
        End If
        ' The name is rejected when a master of type 11 already carries it, unless that master is
        ' the one being edited. For example, editing code 1500 named "Main" gets 1500 back and
        ' passes, while a new entry (ModMasterCode 0) using "Main" fails.
        If (C_MS.MasterName2Code(txtName.TextBox1.Text, 11, 0) > 0) And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 11, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If
        If txtGrpName.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Group Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtGrpName.Focus()
            Exit Sub
        End If
        ' Hidden account fields are not required, so the sales, purchase and stock-transfer checks
        ' apply only while their field is visible.
        If txtSalesAcc.TextBox1.Text = "" And txtSalesAcc.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Sales Account Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesAcc.Focus()
            Exit Sub
        End If
        If txtPurAccount.TextBox1.Text = "" And txtPurAccount.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Purchase Account Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPurAccount.Focus()
            Exit Sub
        End If
        If txtStkTransfer.TextBox1.Text = "" And txtStkTransfer.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Stock Account Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtStkTransfer.Focus()
            Exit Sub
        End If

        ' Unlike the three account fields above, the stock account is required whether or not its
        ' field is visible.
        If txtStkAccount.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Stock Account Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtStkAccount.Focus()
            Exit Sub
        End If
        Dim i As Integer = 0
        ' Walks all 20 optional-field inputs in LM; a blank one blocks the save only when it is
        ' visible.
        For i = 0 To 19
            If Len(LM(i).TextBox1.Text) = 0 Then
                If LM(i).Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo

                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Optional Feild Maintain Database Can't be Blank. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    LM(i).Focus()

                    cmdSave.Enabled = True
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
        Next
        ' bValidateTextBox is cleared while the confirmation dialog is open. It is set back on
        ' cancel here, or after a save that keeps the form open.
        bValidateTextBox = False
        ' YesNoClick is preset to 0, so if the dialog leaves it unchanged the save counts as
        ' declined, the same as 27.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save

        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 27 Or YesNoClick = 0 Then
            bValidateTextBox = True
            txtName.Focus()
            cmdSave.Enabled = True
            Me.Enabled = True
            Exit Sub
        End If

        ' The buttons and the form are disabled for the duration of the write and the progress
        ' display, so a second save cannot start.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Me.Enabled = False

        ' Name fields are turned into master codes with MasterName2Code, each with its own type
        ' number, and Y/N fields become booleans through MasterYesNo2TrueFalse. MasterCode carries
        ' ModMasterCode, so 0 means a new master.
        Dim udt1 As MasterConfig.udtMasterMC
        udt1.MasterCode = ModMasterCode
        udt1.AliasName = txtAlias.TextBox1.Text
        udt1.Name = txtName.TextBox1.Text
        udt1.PrintName = txtPrintName.TextBox1.Text
        udt1.Group = C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 10, 0)
        udt1.StockAccount = C_MS.MasterName2Code(txtStkAccount.TextBox1.Text, 2, 0)
        udt1.ReflectBSheet = MasterYesNo2TrueFalse(txtRefBalSheet.TextBox1.Text)
        udt1.SalesAcc = C_MS.MasterName2Code(txtSalesAcc.TextBox1.Text, 2, 0)
        udt1.PurcAcc = C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2, 0)
        udt1.AccStkTransfer = C_MS.MasterName2Code(txtStkTransfer.TextBox1.Text, 2, 0)
        udt1.AccStkTransferYesNo = MasterYesNo2TrueFalse(txtAccStkYesNo.TextBox1.Text)
        udt1.EnableBin = MasterYesNo2TrueFalse(txtEnableBinNo.TextBox1.Text)
        udt1.Add1 = txtAdd1.TextBox1.Text
        udt1.Add2 = txtAdd2.TextBox1.Text
        udt1.Add3 = txtAdd3.TextBox1.Text
        udt1.Add4 = txtAdd4.TextBox1.Text
        udt1.SpcBillRefGrp = MasterYesNo2TrueFalse(txtSpcBillRefGrp.TextBox1.Text)
        ' Val reads blank or non-numeric text in the day fields as 0; a successful save resets them to "0".
        udt1.CreditSale = Val(txtCrSaleDays.TextBox1.Text)
        udt1.CreditPur = Val(txtCrDaysPur.TextBox1.Text)
        udt1.BillRefGrpName = C_MS.MasterName2Code(txtBillRefGrp.TextBox1.Text, 115, 0)
        udt1.Station = txtStation.TextBox1.Text
        udt1.Pincode = txtPinCode.TextBox1.Text
        ' Single quotes in the state name are doubled before the lookup, which none of the other
        ' name lookups do.
        udt1.State = C_MS.MasterName2Code(txtState.TextBox1.Text.Replace("'", "''"), 56, 0)
        ' The record is written together with CurrentUser.
        C_MConfig.SetMCMaster(udt1, CurrentUser)

        ' loadProg only plays the progress animation; it starts after the save call has returned.
        Call loadProg()

        Application.DoEvents()
        ' The entry fields go back to their defaults: text blank, day counts "0" and Y/N flags
        ' "N". The first tab is selected again, ready for the next entry.
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        txtPrintName.TextBox1.Text = ""

        txtAdd1.TextBox1.Text = ""
        txtAdd2.TextBox1.Text = ""
        txtAdd3.TextBox1.Text = ""
        txtAdd4.TextBox1.Text = ""

        txtStation.TextBox1.Text = ""
        txtState.TextBox1.Text = ""
        txtPinCode.TextBox1.Text = ""


        txtCrDaysPur.TextBox1.Text = "0"
        txtCrSaleDays.TextBox1.Text = "0"
        txtSpcBillRefGrp.TextBox1.Text = "N"
        txtBillRefGrp.TextBox1.Text = ""
        TabControl1.SelectTab(0)
        txtEnableBinNo.TextBox1.Text = "N"
        txtName.Focus()
        Me.Enabled = True ' enabled again so that Close can end the dialog (a disabled form is not closed)
        ' An edit passes the saved name back through Master_AltM and closes. A new master opened
        ' through F3 passes it through Master_F3, clears Master_F3New and closes. Any other new
        ' entry keeps the form open and re-enables it.
        If ModMasterCode > 0 Then
            Master_AltM = udt1.Name
            Me.Close()
        ElseIf Master_F3New = True Then
            Master_F3 = udt1.Name
            Master_F3New = False
            Me.Close()
        ElseIf ModMasterCode > 0 Then
            Me.Close()
        Else
            Me.Enabled = True
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtName.Focus()
            bValidateTextBox = True
            txtName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Steps the progress bar in 50 steps from 2 to 100 (i * 2). DoEvents lets the bar repaint at
    ''' each step, and Sleep(1) puts a short pause between steps.
    ''' </summary>
    Private Sub loadProg()

        For i As Integer = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = i * 2
            Application.DoEvents()
            Thread.Sleep(1)
            Application.DoEvents()
        Next i
        ' The bar is hidden again once it reaches 100.
        KpBackScreen1.ProgBar.Visible = False

    End Sub

    Private Sub DollarForm1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    ''' <summary>
    ''' The command is chosen from the caption text of the shortcut item that raised the event
    ''' (sender.text is late-bound), so each caption must match its string here exactly.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        If sender.text = "Alt F1 - Help" Then
            '--Help Form.
            frmMsgOk.MsgImg.Image = My.Resources.Question

            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf sender.text = "Alt F - Configuration" Then
            '--Configuration Form.

            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()

        ElseIf sender.text = "Alt C - Copy" Then

        ElseIf sender.text = "Alt V - Paste" Then
            ' CopiedMaster 0 means nothing has been copied yet, and only a positive code is
            ' offered for pasting.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry

                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' The confirmation shows the copied master's name, which is looked up from its
                ' code.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question

                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' ModifyMaster_Load runs while ModMasterCode holds the copied code. ModMasterCode
                ' is then put back to 0, so saving the pasted fields creates a new master instead
                ' of overwriting the copied one.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F11 - Show List" Then
            ' The list filter opens for master type 11, the same type the duplicate-name check
            ' uses.
            frmListFilter.NewMasterType1 = 11
            frmListFilter.ShowDialog(Me)
            frmListFilter.Dispose()


        ElseIf sender.text = "Esc - Quit" Then
            ' Mono validates a dialog's fields on Close (.NET does not): quitting leaves them unchecked.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' F2 goes through the same handler as the Save button, with every check and the
            ' confirmation.
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 here. Afterwards 0 selects the branch for the button
            ' relabelled "Duplicate", and 1 selects Copy.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile

            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a separate frmMC for the current ModMasterCode with
                ' Master_Duplicate set, and also records the code in CopiedMaster. This form stays
                ' open underneath until the new one is closed.
                Dim newform As New frmMC
                CopiedMaster = ModMasterCode
                newform.KpBackScreen1.lblTitle.Text = "Duplicate  Master"

                newform.ModMasterCode = ModMasterCode
                newform.Master_Duplicate = True
                newform.ShowDialog(Me)
                newform.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile

                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."

                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If

        ElseIf (sender.text = "F8/Alt D - Delete" And ModMasterCode > 0) Then
            ' Delete is reached only for an existing master. Codes below 1390 are refused as
            ' predefined masters.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete

                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = ("Delete Master ?")
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else

                ' Only with no references and a confirmed prompt is the master deleted; the form
                ' then closes, since its master is gone.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete

                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                GALRAZO.MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
    End Sub
End Class
