' Drives a form for editing one master record: the load handler sets the shortcut captions,
' applies the user's Add, Modify, Delete and List rights and the inventory and bill-reference
' settings, and fills the fields through ModifyMaster_Load when ModMasterCode names an existing
' master. The KeyDown handler turns keys into paste, copy or duplicate, delete, quit, save, tab
' stepping and paging to the previous or next master. ModMasterCode is the shared state: above
' zero means an existing master is shown and zero means a new one. Paste, duplicate and paging all
' work by setting ModMasterCode and then calling ModifyMaster_Load. YesNoClick carries the answer
' of each confirmation dialog back to the caller.
Imports GALRAZO

Partial Public Class frmMC
    Inherits System.Windows.Forms.Form

    Private Sub frmMC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' While the form is disabled (frmMC_Load disables it first thing), every key is swallowed
        ' here, so no shortcut can run.
        If Me.Enabled = False Then
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If

        ' The lookup key joins the modifier flag's text with the numeric key code, so Alt+S gives
        ' "True83" and a plain S gives "False83". A match under Alt or Control is handed to the
        ' back screen with a "True" prefix, and none of the local shortcuts below run.
        If ShortcutUniverse(e.Alt & CInt(e.KeyCode)) Or ShortcutUniverse(e.Control & CInt(e.KeyCode)) Then
            ' Throughout this handler a disabled Quit button blocks most shortcuts, so disabling
            ' cmdQuit freezes the form's keyboard actions.
            If cmdQuit.Enabled = False Then Exit Sub

            KpBackScreen1.ShortcutUniverse.Text = "True" & CInt(e.KeyCode)
        Else
            If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then

                If cmdQuit.Enabled = False Then Exit Sub

                ' Plain key codes are forwarded only when the focus is not in a KPListBox or
                ' KPGridW control.
                KpBackScreen1.ShortcutUniverse.Text = CInt(e.KeyCode)
            End If
            If e.KeyCode = Keys.V And e.Alt Then
                If cmdQuit.Enabled = False Then Exit Sub

                ' Alt+V pastes: a CopiedMaster of zero means nothing has been copied yet.
                If CopiedMaster = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Master Available !"
                    frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                ElseIf CopiedMaster > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                    frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()

                    ' A result of 0 or 27 counts as not confirmed, so the paste is abandoned.
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        Exit Sub
                    End If
                    ' The copied master's values are loaded into the fields, then ModMasterCode
                    ' returns to zero so the form keeps treating the entry as a new master, the
                    ' state that the rights check and the delete, copy and paging shortcuts test.
                    ModMasterCode = CopiedMaster
                    ModifyMaster_Load()
                    ModMasterCode = 0
                End If
            ElseIf e.KeyCode = Keys.F11 And Not e.Alt Then
                If cmdQuit.Enabled = False Then Exit Sub

                ' F11 opens the list filter with master type 11, the same type passed to
                ' MasterName2Code when paging.
                frmListFilter.NewMasterType1 = 11
                frmListFilter.ShowDialog(Me)
                frmListFilter.Dispose()
            End If

            If e.KeyCode = Keys.F1 And e.Alt Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf e.KeyCode = Keys.F12 And Not e.Alt Then
                If cmdQuit.Enabled = False Then Exit Sub

                ' YesNoClick is preset to 1, so if the dialog leaves it unchanged the Copy branch
                ' runs. The buttons are relabelled, and a result of 0 is read as Duplicate.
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
                    ' Duplicate opens a second instance of this form with the current code and
                    ' Master_Duplicate set. Its Load fills the fields from that code and then
                    ' clears its own code, so the copy starts as a new master. The code is also
                    ' kept in CopiedMaster for a later Alt+V.
                    Dim Freq As New frmMC
                    CopiedMaster = ModMasterCode
                    Freq.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    Freq.ModMasterCode = ModMasterCode
                    Freq.Master_Duplicate = True
                    Freq.ShowDialog(Me)
                    Freq.Dispose()
                ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                    ' Copy only records the code for a later Alt+V paste, and it happens only when
                    ' an existing master is open.
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Master Copied !"
                    frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    CopiedMaster = ModMasterCode
                    Exit Sub

                End If
            ElseIf ((e.KeyCode = Keys.D And e.Alt) Or e.KeyCode = Keys.F8) And ModMasterCode > 0 Then
                ' Deleting needs both the Delete and Modify rights, the same pair that decides in
                ' frmMC_Load whether the F8 caption is shown.
                If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = True Then
                    If cmdQuit.Enabled = False Then Exit Sub

                    If ModMasterCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()

                    ElseIf ModMasterCode > 0 Then
                        ' Any non-empty text from GetMasterExistInMaster blocks the delete and is
                        ' shown as the message. Only an empty result reaches the confirmation.
                        If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 0 Or YesNoClick = 27 Then
                                Exit Sub
                            End If
                            ' The form closes after DeleteMaster, since ModMasterCode would
                            ' otherwise still name the removed master.
                            DeleteMaster(ModMasterCode, 0)
                            Me.Close()
                        End If
                    End If
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                If cmdQuit.Enabled = False Then Exit Sub

                ' Esc clears Master_F3 and Master_AltM before asking. On Yes, bValidateTextBox is
                ' off only for the duration of Close and is set back to True afterwards.
                Master_F3 = ""
                Master_AltM = ""
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then bValidateTextBox = False : Me.Close() : bValidateTextBox = True

            ElseIf (TabControl1.TabCount = 1 And e.KeyCode = Keys.F2) Or _
                (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) _
                Or (e.KeyCode = Keys.F2 And Button11.Visible And cmdSave.Enabled) Then

                ' Save runs for F2 when only one tab remains (for example after frmMC_Load removes
                ' the optional fields tab), for Ctrl+S or Alt+S, or for F2 while Button11 is
                ' shown. It still requires cmdSave to be enabled, which the rights check in
                ' frmMC_Load may have turned off.
                If cmdSave.Enabled = False Then Exit Sub

                cmdSave_Click(sender, e)
            ElseIf (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
                ' Otherwise F2 steps forward one tab and stops at the last tab.
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
                ' Alt+F1 is taken by the help branch above, so this F1 case runs only without Alt
                ' and steps back one tab, stopping at the first.
                TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
            End If

            ' PageUp and PageDown are tested after the chain above, and each moves to a
            ' neighbouring master by name.
            If e.KeyCode = Keys.PageUp Then
                If cmdQuit.Enabled = False Then Exit Sub

                PageUp_MasterPrv()
            End If
            If e.KeyCode = Keys.PageDown Then
                If cmdQuit.Enabled = False Then Exit Sub

                PageDown_MasterNext()
            End If
        End If

    End Sub
    Private Sub PageUp_MasterPrv()
        ' Finds the master before the current one by the name in txtName. LoadPrvMasterCode gives
        ' a name, its quotes are doubled as in an SQL string literal, and MasterName2Code with
        ' type 11 turns that name into a code. A zero code means there is no previous master, so
        ' the old code is restored and a message is shown. Otherwise the fields are reloaded.
        Dim TmpMasCode As Long
        If ModMasterCode = 0 Then Exit Sub
        TmpMasCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "MC").Replace("'", "''"), 11, 0)
        If ModMasterCode = 0 Then
            ModMasterCode = TmpMasCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "MC").Replace("'", "''"), 11, 0)
            ModifyMaster_Load()
        End If
    End Sub
    Private Sub ModifyMaster_Load()
        ' Fills every field from the record LoadMCMaster returns for ModMasterCode, so callers
        ' must set ModMasterCode first. Code fields appear as master names through
        ' MasterCode2Name, and flags appear as yes/no text through MasterTrueFalse2YesNo.
        Dim udtMC As MasterConfig.udtMasterMC
        udtMC = C_MConfig.LoadMCMaster(ModMasterCode)
        txtName.TextBox1.Text = udtMC.Name
        txtAlias.TextBox1.Text = udtMC.AliasName
        txtPrintName.TextBox1.Text = udtMC.PrintName
        txtGrpName.TextBox1.Text = C_MS.MasterCode2Name(udtMC.Group)
        txtStkAccount.TextBox1.Text = C_MS.MasterCode2Name(udtMC.StockAccount)
        txtRefBalSheet.TextBox1.Text = MasterTrueFalse2YesNo(udtMC.ReflectBSheet)
        txtSalesAcc.TextBox1.Text = C_MS.MasterCode2Name(udtMC.SalesAcc)
        txtPurAccount.TextBox1.Text = C_MS.MasterCode2Name(udtMC.PurcAcc)
        txtStkTransfer.TextBox1.Text = C_MS.MasterCode2Name(udtMC.AccStkTransfer)
        txtAccStkYesNo.TextBox1.Text = MasterTrueFalse2YesNo(udtMC.AccStkTransferYesNo)
        txtEnableBinNo.TextBox1.Text = MasterTrueFalse2YesNo(udtMC.EnableBin)

        txtAdd1.TextBox1.Text = udtMC.Add1
        txtAdd2.TextBox1.Text = udtMC.Add2
        txtAdd3.TextBox1.Text = udtMC.Add3
        txtAdd4.TextBox1.Text = udtMC.Add4
        txtStation.TextBox1.Text = udtMC.Station
        txtPinCode.TextBox1.Text = udtMC.Pincode
        txtState.TextBox1.Text = C_MS.MasterCode2Name(udtMC.State)

        ' A state code of zero falls back to the company's own state, the same default frmMC_Load
        ' sets.
        If udtMC.State = 0 Then
            txtState.TextBox1.Text = CompanyInfoIxdatix.State
        End If

        ' The stock transfer account is shown only when the flag text is "Y". frmMC_Load may hide
        ' it again afterwards when stock transfer is not enabled.
        If txtAccStkYesNo.TextBox1.Text = "Y" Then
            txtStkTransfer.Visible = True
        Else
            txtStkTransfer.Visible = False
        End If

        LoadOptionalText()
        txtSpcBillRefGrp.TextBox1.Text = MasterTrueFalse2YesNo(udtMC.SpcBillRefGrp)
        txtCrDaysPur.TextBox1.Text = (udtMC.CreditPur)
        txtCrSaleDays.TextBox1.Text = (udtMC.CreditSale)
        txtBillRefGrp.TextBox1.Text = C_MS.MasterCode2Name(udtMC.BillRefGrpName)


        ''''''''''''''''''''''LblCheckListDetail
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            ' The label is built as "(" plus the add entry, then "  ;  ", then the latest modify
            ' entry, then ")".
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim RS As New ADODB.Recordset
            RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RS = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If RS.RecordCount > 0 Then
                LblCheckListDetail.Text = (LblCheckListDetail.Text) & "Added By - " & RS.Fields("username").Value & "  " & (RS.Fields("entrydate").Value)
            End If
            RS.Close()
            ' The length exceeds 5 only after the Added By text was appended, since "(" alone has
            ' length 1. The separator therefore appears only between two entries, as in "(Added By
            ' - name  date  ;   Modify By - name  date)".
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Only the most recent modification is shown: the top row ordered by entrydate1
            ' descending.
            RS = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RS.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text + " Modify By - " & RS.Fields("username").Value & "  " & RS.Fields("entrydate").Value
            End If
            RS.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text + ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub
    Private Sub PageDown_MasterNext()
        ' Works like PageUp_MasterPrv but moves to the next name. The end is detected when the
        ' lookup returns the same code again, not zero.
        Dim TmpMasCode As Long
        If ModMasterCode = 0 Then Exit Sub
        TmpMasCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "MC").Replace("'", "''"), 11, 0)
        If TmpMasCode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            ModifyMaster_Load()
        End If
    End Sub
    Private Sub frmMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form starts disabled, so frmMC_KeyDown ignores every key while this setup runs.
        Me.Enabled = False
        bValidateTextBox = True

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = False


        ' The Delete and Copy/Duplicate captions apply only to an existing master.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Editing an existing master needs the Modify right; the Add right is checked only for a
        ' new or duplicated master.
        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' The delete caption is reset here and shown only with both the Delete and Modify rights,
        ' matching the delete shortcut's own test.
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        ' These are default account names for a new master. ModifyMaster_Load replaces them when
        ' an existing master is loaded.
        txtSalesAcc.TextBox1.Text = "Sales"
        txtPurAccount.TextBox1.Text = "Purchase"
        txtStkAccount.TextBox1.Text = "Stock"

        ' The 20 optional field boxes, labels and list boxes are gathered into arrays by position,
        ' so index 0 holds txtOp1, lblOp1 and LM1.
        Me.TB = New KPTextBox() {txtOp1, txtOp2, txtOp3, txtOp4, txtOp5, txtOp6, txtOp7, txtOp8, txtOp9, txtOp10, txtOp11, txtOp12, txtOp13, txtOp14, txtOp15, txtOp16, txtOp17, txtOp18, txtOp19, txtOp20}
        Me.LB = New Label() {lblOp1, lblOp2, lblOp3, lblOp4, lblOp5, lblOp6, lblOp7, lblOp8, lblOp9, lblOp10, lblOp11, lblOp12, lblOp13, lblOp14, lblOp15, lblOp16, lblOp17, lblOp18, lblOp19, lblOp20}

        'listboxes
        Me.LM = New KPListBox() {LM1, LM2, LM3, LM4, LM5, LM6, LM7, LM8, LM9, LM10, LM11, LM12, LM13, LM14, LM15, LM16, LM17, LM18, LM19, LM20}

        KpBackScreen1.frm = Me
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))

        '' Address Section

        txtStation.Visible = True
        txtState.Visible = True
        txtPinCode.Visible = True
        Label48.Enabled = True
        Label27.Enabled = True
        Label14.Enabled = True

        txtState.TextBox1.Text = CompanyInfoIxdatix.State


        'Config Inventory
        Dim ConfigurationInv As MasterStuctures.udtConfigInventory

        ConfigurationInv = LoadConfigInventry(1)
        ' The sales and purchase accounts, bin number and stock account each stay visible only
        ' under their own inventory setting.
        If GlobalConstant.ConfInventoryVij.TagSalePurAcc <> 3 Then
            Me.lblSaleAcc.Enabled = False
            Me.txtSalesAcc.Visible = False
            Me.lblPurAcc.Enabled = False
            Me.txtPurAccount.Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.EnableBin = True Then
            Me.Label6.Enabled = True
            Me.txtEnableBinNo.Visible = True
        Else
            Me.Label6.Enabled = False
            Me.txtEnableBinNo.Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.TagStkAccWith <> 2 Then
            Me.lblStkAcc.Enabled = False
            Me.txtStkAccount.Visible = False
        End If


        If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef <> 2 Then
            txtName.Focus()
            txtSpcBillRefGrp.Visible = False
            Label9.Visible = False
            KpGroup3.Visible = False
            txtBillRefGrp.Visible = False
            txtCrSaleDays.Visible = False
            txtCrDaysPur.Visible = False

            Label9.Enabled = False
            Label10.Enabled = False
            lblCrDsale.Enabled = False
            lblCrDPur.Enabled = False
        End If

        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        End If
        If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef <> 2 Then
            txtName.Focus()
            txtSpcBillRefGrp.Visible = False
            Label9.Visible = False
            KpGroup3.Visible = False
            txtBillRefGrp.Visible = False
            txtCrSaleDays.Visible = False
            txtCrDaysPur.Visible = False

            Label9.Enabled = False
            Label10.Enabled = False
            lblCrDsale.Enabled = False
            lblCrDPur.Enabled = False
        End If

        LoadConfigMastOptFld(103)

        ' With no optional fields configured the tab is removed. This lowers TabCount, which the
        ' F2 save test in frmMC_KeyDown reads.
        If Val(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld) = 0 Then
            TabControl1.TabPages.Remove(TabOptFld)
        End If

        ConfigInv = LoadConfigInventry(1)
        ' This runs after ModifyMaster_Load, so when pure-inventory accounting is off, or all of
        ' its issue, receipt and transfer options are off, the stock transfer fields stay hidden
        ' whatever Y/N value was loaded.
        If GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch = True Then

            If GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = True Or GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = True Or GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvStkTrans = True Then
                lblStkTransfer.Enabled = True
                txtAccStkYesNo.Visible = True
            Else
                lblStkTransfer.Enabled = False
                txtAccStkYesNo.Visible = False
                txtStkTransfer.Visible = False
            End If
        Else
            lblStkTransfer.Enabled = False
            txtAccStkYesNo.Visible = False
            txtStkTransfer.Visible = False
        End If
        If Master_Duplicate = True Then
            ' The title shows the name loaded from the source master. ModMasterCode is then
            ' cleared, so the form keeps the copied values but acts as a new master in every test
            ' for a zero code.
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub
    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

End Class
