' Handles the item group master window's shortcut commands, keys, quit and save. Keys pressed on
' the form are turned into shortcut-bar captions and sent through the same handler as the bar, so
' both paths share one set of branches. Questions and messages use the default instances of
' frmMsgOk and frmMsgYesNo, and the answer is read back from YesNoClick once the dialog closes.
' Each dialog is disposed after showing, so its next use gets a fresh default instance without the
' captions set here. CopiedMaster carries a master code from copy or duplicate to a later paste.
' Saving disables Save and Quit, which also mutes the keyboard shortcuts until the form resets or
' closes.
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form


    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Branches on the caption text, read late-bound from sender, so any object with a matching
        ' Text works; frmItmGrp_KeyDown passes a throwaway Label for this reason.
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()

        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            ' A CopiedMaster of 0 means nothing has been copied or duplicated yet; a negative
            ' value matches neither branch, and nothing happens.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is reset first, so a value left by an earlier dialog can't count as
                ' Yes; a result of 0 or 27 (the Escape key code) cancels the paste.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question

                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The copied master is loaded into this form by pointing ModMasterCode at it for
                ' the load only; putting it back to 0 keeps the form a new entry, so a later save
                ' goes out with code 0 and takes the new-entry path.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F11 - Show List" Then
            ' Type 5 is the same master type that cmdSave_Click uses for its name lookup and its
            ' configuration rows.
            frmMasterList.NewMasterType = 5
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            ' Mono validates a dialog's fields on Close (.NET does not): quitting leaves them unchecked.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf sender.text = "F2/Alt S - Save" Then
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick starts at 1, so the Copy branch runs unless the dialog sets it to 0,
            ' which is the button relabelled Duplicate.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then 'Duplicate
                ' Duplicate opens a second instance of this form on the current code with
                ' Master_Duplicate set, and it also puts that code in CopiedMaster.
                Dim TmpForm As New frmItmGrp
                CopiedMaster = ModMasterCode
                TmpForm.KpBackScreen1.lblTitle.Text = "Duplicate " & " Master"
                TmpForm.ModMasterCode = ModMasterCode
                TmpForm.Master_Duplicate = True
                TmpForm.ShowDialog(Me)
                TmpForm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                ' Copy only takes effect for a saved master (code above 0); on a new, unsaved
                ' entry this choice does nothing.
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then

            ' Delete is reached only for a saved master. Codes below 1390 are refused as
            ' predefined; e.g. 1389 stops here, while 1390 goes on to the usage check.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete

                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                ' A non-blank result from GetMasterExistInMaster blocks the deletion and is shown
                ' as the reason; it is called a second time to fetch that text.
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
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' The form closes after deleting, because it would otherwise still show the
                ' removed master.
                DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview is on. The keys of the shortcut bar run its entries; F2 is the tabs' Next button
    ''' and saves on the last tab, F1 is Back, and Page Up/Down step to the previous/next group.
    ''' </summary>
    Private Sub frmItmGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The checks run in sequence and a later match overwrites an earlier one; e.g. Ctrl+S
        ' becomes Save, and F2 becomes Save only when the last tab (TabCount - 1) is selected.
        Dim Cmd As String = ""
        If e.KeyCode = Keys.Escape Then Cmd = "Esc - Quit"
        If e.KeyCode = Keys.S And (e.Alt Or e.Control) Then Cmd = "F2/Alt S - Save"
        If e.KeyCode = Keys.F2 And TabControl1.SelectedIndex = TabControl1.TabCount - 1 Then Cmd = "F2/Alt S - Save"
        If e.KeyCode = Keys.F8 Or (e.KeyCode = Keys.D And e.Alt) Then Cmd = "F8/Alt D - Delete"
        If e.KeyCode = Keys.F12 Then Cmd = "F12- Copy/Duplicate"
        If e.KeyCode = Keys.V And e.Alt Then Cmd = "Alt V - Paste"
        If e.KeyCode = Keys.F11 Then Cmd = "F11 - Show List"
        If e.KeyCode = Keys.F And e.Alt Then Cmd = "Alt F - Configuration"
        If e.KeyCode = Keys.F1 And e.Alt Then Cmd = "Alt F1 - Help"
        If Cmd <> "" Then
            ' While a save has Quit disabled, every mapped shortcut is ignored, so Quit, Delete or
            ' a second Save can't start in the middle of it.
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1_ShortCutId(New Label With {.Text = Cmd}, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' On any earlier tab, F2 moves to the next tab only once a name has been typed; with
            ' the name empty, focus goes back to the name box.
            If Len(txtName.TextBox1.Text) > 0 Then TabControl1.SelectTab(TabControl1.SelectedIndex + 1) Else txtName.Focus()
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            ' On the first tab, F1 does nothing.
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        ElseIf e.KeyCode = Keys.PageUp And cmdQuit.Enabled = True Then
            ' After stepping to another group, focus returns to the name box.
            PageUp_MasterPrv()
            txtName.Focus()
        ElseIf e.KeyCode = Keys.PageDown And cmdQuit.Enabled = True Then
            PageDown_MasterNext()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Quit asks first, as on the account master, and clears the values handed back to a caller.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' These returned names are cleared before the question, so they stay cleared even when the
        ' user chooses to stay.
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Any nonzero answer closes the form.
        If YesNoClick <> 0 Then Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the item group the form shows: the fields ModifyMaster_Load fills, read back the
    ''' other way, then the optional field rows as the account group master saves them. Checks
    ''' and the after-save steps follow the account group master.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udt As GALRAZO.MasterConfig.udtMasterItemGrp
        ' Looks up the code of the name typed in a list box. Single quotes are doubled first, e.g.
        ' "Men's" is sent as "Men''s", and the master type comes from the list's ListLoadType
        ' through MasterString2Constant.
        Dim Code = Function(L As KPListBox) C_MS.MasterName2Code(L.TextBox1.Text.Replace("'", "''"), MasterString2Constant(L.ListLoadType.ToString), 0)
        ' Turns a list's text into its position in Names, and unknown or blank text gives 0; e.g.
        ' "Not Required" gives 2, while an empty box gives 0.
        Dim Pick = Function(L As KPListDefault, Names() As String) Math.Max(Array.IndexOf(Names, L.TextBox1.Text), 0)
        Dim Msg As String = ""
        ' Permission is checked only when modifying. The name check allows keeping the name:
        ' editing code 1500 named "X" finds 1500, which passes, but a new entry (code 0) whose
        ' name already exists is refused.
        If NewGlobalConstant.ConfUserControl.MasterDetails.ItemGroup_Modify = False And ModMasterCode > 0 Then
            Msg = "You are not authorized to Modify this master."
        ElseIf Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Msg = "Master Name is Blank. "
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 5, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 5, 0) Then
            Msg = "Master Name Already Exists."
        End If
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If
        ' Both buttons stay disabled until the reset at the end; the close paths never re-enable
        ' them.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        udt.MasterCode = ModMasterCode
        udt.Name = txtName.TextBox1.Text
        udt.AliasName = txtAlias.TextBox1.Text
        udt.PrimaryGrp = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
        ' An under-group is stored only when Primary is "N"; otherwise it is 0.
        udt.UnderGrp = IIf(txtPrimary.TextBox1.Text = "N", Code(txtUnderGrp), 0)
        udt.EnableAutoAlias = MasterYesNo2TrueFalse(txtEnableAutoAlias.TextBox1.Text)
        udt.StkAcc = Code(txtStkAccount)
        udt.SaleAcc = Code(txtSaleAccount)
        udt.PurAcc = Code(txtPurAccount)
        udt.SpcHSNCode = MasterYesNo2TrueFalse(txtSpcHSN.TextBox1.Text)
        udt.SpcTaxCate = MasterYesNo2TrueFalse(txtSpcTaxCat.TextBox1.Text)
        udt.HSNCode = txtHSNCode.TextBox1.Text
        udt.TaxCate = Code(txtTaxCategory)
        ' A list with nothing selected reports -1, which is stored as 0.
        udt.OptionalFldOption = Math.Max(txtOptFldConfig.ListBox1.SelectedIndex, 0)
        udt.SpcBillRefGrp = MasterYesNo2TrueFalse(txtSpcBillRefGrp.TextBox1.Text)
        ' Val reads the leading number, so "30 days" gives 30 and a blank gives 0.
        udt.CreditSale = Val(txtCrSaleDays.TextBox1.Text)
        udt.CreditPur = Val(txtCrDaysPur.TextBox1.Text)
        udt.BillRefGrpName = Code(txtBillRefGrp)
        udt.Prefix = txtPrefix.TextBox1.Text
        udt.Suffix = txtSuffix.TextBox1.Text
        udt.StartNumber = Val(txtStartingNumber.TextBox1.Text)
        udt.FixLength = MasterYesNo2TrueFalse(txtFixLength.TextBox1.Text)
        udt.TotalLength = Val(txtTotalLength.TextBox1.Text)
        udt.PaddingChr = txtPadChr.TextBox1.Text
        ' The text must match an entry exactly, spelling included, or the first option (index 0)
        ' is stored.
        udt.ParameterConfigType = Pick(txtParaConfig, New String() {"Use Default Config", "Use Seperate Config", "Not Required"})
        udt.ParameterNoOf = Val(txtNoOfParameter.TextBox1.Text)
        udt.ParameterCaption1 = txtParameter1.TextBox1.Text : udt.ParameterCaption2 = txtParameter2.TextBox1.Text : udt.ParameterCaption3 = txtParameter3.TextBox1.Text : udt.ParameterCaption4 = txtParameter4.TextBox1.Text : udt.ParameterCaption5 = txtParameter5.TextBox1.Text
        udt.ParameterChrWidth1 = Val(txtMaxChar1.TextBox1.Text) : udt.ParameterChrWidth2 = Val(txtMaxChar2.TextBox1.Text) : udt.ParameterChrWidth3 = Val(txtMaxChar3.TextBox1.Text) : udt.ParameterChrWidth4 = Val(txtMaxChar4.TextBox1.Text) : udt.ParameterChrWidth5 = Val(txtMaxChar5.TextBox1.Text)
        udt.ParameterEntryType1 = Pick(txtEntryType1, New String() {"Open", "Predefined"}) : udt.ParameterEntryType2 = Pick(txtEntryType2, New String() {"Open", "Predefined"}) : udt.ParameterEntryType3 = Pick(txtEntryType3, New String() {"Open", "Predefined"})
        udt.ParameterEntryType4 = Pick(txtEntryType4, New String() {"Open", "Predefined"}) : udt.ParameterEntryType5 = Pick(txtEntryType5, New String() {"Open", "Predefined"})
        udt.EnableHSNP1 = RBP1.Checked : udt.EnableHSNP2 = RBP2.Checked : udt.EnableHSNP3 = RBP3.Checked : udt.EnableHSNP4 = RBP4.Checked : udt.EnableHSNP5 = RBP5.Checked
        udt.EnableImage1 = RBImage1.Checked : udt.EnableImage2 = RBImage2.Checked : udt.EnableImage3 = RBImage3.Checked : udt.EnableImage4 = RBImage4.Checked : udt.EnableImage5 = RBImage5.Checked
        ' Each predefined parameter name is looked up against its own slot number, 1 to 5.
        udt.ParameterPredifine1 = C_MS.MasterParaName2Code(txtPredefine1.TextBox1.Text, 1) : udt.ParameterPredifine2 = C_MS.MasterParaName2Code(txtPredefine2.TextBox1.Text, 2) : udt.ParameterPredifine3 = C_MS.MasterParaName2Code(txtPredefine3.TextBox1.Text, 3)
        udt.ParameterPredifine4 = C_MS.MasterParaName2Code(txtPredefine4.TextBox1.Text, 4) : udt.ParameterPredifine5 = C_MS.MasterParaName2Code(txtPredefine5.TextBox1.Text, 5)
        udt.MaintainParaGridSetting = Pick(TxtParamterConfig, New String() {"Not Required", "Normal", "Columner"})
        udt.EnableBCN = MasterYesNo2TrueFalse(txtEnableBCN.TextBox1.Text)
        udt.MaintainUBCBatch = Pick(txtUBCBatch, New String() {"BCN", "Batch", "None"})
        udt.EnableAppAllSubGrp = MasterYesNo2TrueFalse(ApplicableAllSubGrp.TextBox1.Text)
        udt.EnableSPCalConfig = MasterYesNo2TrueFalse(txtSPCalConfig.TextBox1.Text)
        udt.ProfitBasis = Math.Max(txtProfitBasis.ListBox1.SelectedIndex, 0)
        udt.PurchasePriceBasis = Math.Max(txtPurcPriceBasis.ListBox1.SelectedIndex, 0)
        udt.RoundOff = Math.Max(txtRoundOff.ListBox1.SelectedIndex, 0)
        ' Commas are removed first because Val stops at them: "1,000" would give 1, and without
        ' the comma it gives 1000.
        udt.RoundOffNear = Val(Replace(txtRoundOffNear.TextBox1.Text, ",", ""))
        udt.CalcuationType = Pick(txtcalType, New String() {"Item Based", "Serial No Based", "Parameter Based", "MRP Based", "Batch Based", "Bundle Based"})
        udt.Formula1 = txtFormula.TextBox1.Text : udt.Formula2 = txtFormula1.TextBox1.Text : udt.Formula3 = txtFormula2.TextBox1.Text
        udt.Values = Val(Replace(txtValues.TextBox1.Text, ",", "")) : udt.Values1 = Val(Replace(txtValues2.TextBox1.Text, ",", "")) : udt.Values2 = Val(Replace(txtValues3.TextBox1.Text, ",", ""))
        ' Every field is gathered into udt before this single write.
        C_MConfig.SetItemGrpMaster(udt, CurrentUser)

        ' "Configurable" (index 2) saves the grid rows as this group's own optional fields, one
        ' configuration row each, tagged with the code just written; otherwise the group's rows
        ' are cleared.
        If txtOptFldConfig.ListBox1.SelectedIndex = 2 Then
            Dim Conf As MasterStuctures.ConfigDetails
            ' The row count comes from txtAccount, and the grid must hold at least that many rows;
            ' e.g. "3" writes rows 0 to 2, and "0" writes nothing.
            For i As Integer = 0 To Val(txtAccount.TextBox1.Text) - 1
                Conf.MasterCode = GlobalConstant.tmpMaxCode
                Conf.MasterType = 5
                ' V1 is the 1-based row number, and V3 repeats the total count on every row.
                Conf.V1 = i + 1
                Conf.V2 = Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value)
                Conf.V3 = Val(txtAccount.TextBox1.Text)
                Conf.T1 = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value
                Conf.T2 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value
                Conf.T3 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value
                Call MasterStuctures.SaveConfiguration(Conf, Conf.MasterCode)
            Next
        Else
            Call MasterStuctures.SaveConfiguration(Nothing, udt.MasterCode)
        End If

        ' When an existing master is modified, its name is handed back in Master_AltM and the form
        ' closes.
        If ModMasterCode > 0 Then
            Master_AltM = udt.Name
            Me.Close()
            Exit Sub
        End If
        ' When the form was opened to create a master for a caller, the name is handed back in
        ' Master_F3, the flag is cleared, and the form closes.
        If Master_F3New = True Then
            Master_F3 = udt.Name
            Master_F3New = False
            Me.Close()
            Exit Sub
        End If
        ' Otherwise the form resets for the next new group: the fields are cleared, the option
        ' returns to "Default" with no rows, the buttons are re-enabled, and the first tab is
        ' shown.
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        txtOptFldConfig.TextBox1.Text = "Default"
        txtAccount.TextBox1.Text = 0
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        TabControl1.SelectTab(0)
        txtName.Focus()
    End Sub
End Class
