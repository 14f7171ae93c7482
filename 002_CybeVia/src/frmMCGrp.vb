' Drives the material-centre master entry form: confirming quit, checking that the master name and
' alias are not duplicates or equal, moving focus between fields and tabs, and rebuilding the
' optional-field slots whenever a group is chosen. Choosing a group in txtGrpName runs
' LoadOptionalText, which decides from that group which set of optional-field settings applies and
' lays out the LB, TB and LM entries for it. The F3 or Alt+C and Alt+M or Ctrl+M keys on the group
' and reference-group lookups open a child master dialog. That dialog's result comes back through
' the shared Master_F3 and Master_AltM strings, which are cleared before and after each use.
' YesNoClick is shared with the message dialogs and is reset to 0 before each one is shown.
Partial Public Class frmMC
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        ' YesNoClick is zeroed before the dialog opens, so the form closes only if the dialog
        ' leaves a non-zero value; closing the dialog any other way keeps the form open.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default-instance dialog means the next reference to frmMsgYesNo creates a
        ' fresh form, so no title, image or state carries over to the next prompt.
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
            Exit Sub
        End If
        Me.Close()
    End Sub
    Private Sub txtStkTransfer_Leave(sender As Object, e As EventArgs) Handles txtStkTransfer.Leave
        ' Focus skips txtEnableBinNo whenever that field is hidden, so the tab order still works
        ' when the bin-number option is off.
        If txtEnableBinNo.Visible = False Then
            txtAdd1.Focus()
        Else
            txtEnableBinNo.Focus()
        End If

    End Sub

    Private Sub txtStkTransfer_Load(sender As Object, e As EventArgs) Handles txtStkTransfer.Load
    End Sub

    Private Sub txtName_Leave(sender As Object, e As EventArgs) Handles txtName.Leave
        ' The print name follows the master name only while it is still empty, or whenever
        ' refreshTest is set; otherwise a print name the user typed is kept.
        If txtPrintName.TextBox1.Text = "" Or refreshTest Then
            txtPrintName.TextBox1.Text = txtName.TextBox1.Text
        End If
    End Sub

    Private Sub txtName_Load(sender As Object, e As EventArgs) Handles txtName.Load

    End Sub

    Private Sub DollarForm1_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtName_Load_1(sender As Object, e As EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtName_Validated(sender As Object, e As EventArgs) Handles txtName.Validated
        Dim ErrMsg As String
        ' When bValidateTextBox is False, every later check is skipped and focus goes back to the
        ' name field.
        If bValidateTextBox = False Then
            txtName.Focus()
            Exit Sub
        End If
        ' A blank name is reported only when refreshTest is set. EnterKey_NotValid is raised so
        ' that Enter-key navigation elsewhere can see that the field failed.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtName.Focus()
        End If
        ' A match counts as a duplicate only if its code differs from ModMasterCode, so a master
        ' being modified may keep its own name. For example, with ModMasterCode = 42 a name that
        ' resolves to 42 passes, while one that resolves to 57 is rejected. The deactivated test
        ' then picks which of the two messages is shown.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 11) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 11) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 11)) = True Then
                ErrMsg = "Master Name Already Exists as Deactivated Master."
            Else
                ErrMsg = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' The name-equals-alias check needs a non-empty name, so two empty fields are not
        ' reported.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    Private Sub txtAlias_Load(sender As Object, e As EventArgs) Handles txtAlias.Load
    End Sub

    Private Sub txtAlias_Validated(sender As Object, e As EventArgs) Handles txtAlias.Validated
        Dim ErrMsg As String
        ' An empty alias skips the lookup entirely. Otherwise the same rule as the name check
        ' applies: an existing code other than ModMasterCode is rejected, with the message
        ' depending on whether that master is deactivated.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, 11) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, 11) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 11)) = True Then
                ErrMsg = "Master Alias Already Exists as Deactivated Master."
            Else
                ErrMsg = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        ' The alias is compared with the name here as well, so the clash is reported whichever of
        ' the two fields is left last.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Not txtAlias.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With exactly two tabs, the button moves to the second tab. Any other tab count sends
        ' focus straight to the save button.
        If TabControl1.TabCount = 2 Then
            TabControl1.SelectTab(1)
            Exit Sub
        End If
        cmdSave.Focus()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        cmdSave.Focus()
    End Sub

    Private Sub TabOptFld_Click(sender As Object, e As EventArgs) Handles TabOptFld.Click

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtAdd1.Focus()
        End If
        If TabControl1.SelectedIndex = 1 And txtOp1.Visible = True Then
            txtOp1.Focus()
        Else
            Button11.Focus()
        End If
    End Sub

    Private Sub txtStkAccount_Load(sender As Object, e As EventArgs) Handles txtStkAccount.Load
    End Sub

    Private Sub txtGrpName_Load(sender As Object, e As EventArgs) Handles txtGrpName.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the group master dialog in add mode, and Alt+M or Ctrl+M opens it in
    ''' modify mode. Each path needs the matching MaterialCenterGroup permission and does nothing
    ''' without it.
    ''' </summary>
    Private Sub txtGrpName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGrpName.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.MaterialCenterGroup_Add Then Exit Sub
            frmMCGrp.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so after it closes a non-empty value
            ' can only be the name the dialog just saved, never a leftover one.
            Master_F3 = ""
            frmMCGrp.KpBackScreen1.lblTitle.Text = "MC Group Master - Add"
            frmMCGrp.ShowDialog(Me)
            ' Disposing frees the default instance, so the next keystroke gets a new dialog that
            ' starts from Master_F3New and the title set just before.
            frmMCGrp.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The lookup list is replaced by the one returned name and that entry is selected, so
            ' the text box and list agree without reloading the whole list.
            txtGrpName.ListBox1.Items.Clear()
            txtGrpName.ListBox1.Items.Add(Master_F3)
            txtGrpName.ListBox1.SelectedIndex = 0
            txtGrpName.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.MaterialCenterGroup_Modify Then Exit Sub
            frmMCGrp.KpBackScreen1.lblTitle.Text = "Modify MC Group Master"
            ' The dialog is told which record to edit by converting the group name currently shown
            ' into its code with the fixed argument 10, the same argument LoadOptionalText uses
            ' for groups.
            frmMCGrp.ModMasterCode = C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 10)
            frmMCGrp.ShowDialog(Me)
            frmMCGrp.Dispose()
            ' An empty Master_AltM after the dialog closes means nothing was returned, and the
            ' current selection is left unchanged.
            If Master_AltM = "" Then Exit Sub
            txtGrpName.ListBox1.Items.Clear()
            txtGrpName.ListBox1.Items.Add(Master_AltM)
            txtGrpName.ListBox1.SelectedIndex = 0
            txtGrpName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtOp5_Load(sender As Object, e As EventArgs) Handles txtOp5.Load
    End Sub
    ''' <summary>
    ''' LoadOptionalText attaches this handler to each visible LM entry's key-down event. Its body
    ''' is empty, so those keys get no extra handling here.
    ''' </summary>
    Sub Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    ''' <summary>
    ''' Rebuilds up to twenty optional-field slots for the selected group, using the result of
    ''' MasterAccGrpOptional. A result of 0 takes the settings from ConfMCMasterOpnFldVij after
    ''' loading with the fixed argument 103. A result of 1 leaves every slot hidden. A result of 2
    ''' loads settings by the group's own code and reads udtConfigOptFld_MasterConfig. Any other
    ''' result leaves the slots as cleared at the start.
    ''' </summary>
    Private Sub LoadOptionalText()
        Dim i As Integer = 0
        Dim Temp As Integer
        Dim j As Integer
        ' All twenty slots are hidden and emptied first, so fields left over from a previously
        ' chosen group never stay on screen.
        For i = 0 To 19
            LB(i).Visible = False
            TB(i).Visible = False
            LM(i).Visible = False
            LB(i).Text = ""
            TB(i).Text = ""
            LM(i).Text = ""
        Next
        Temp = MasterAccGrpOptional(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 10)
        If Temp = 0 Then
            LoadConfigMastOptFld(103)
            ' Element 0's NoofOptFld holds the field count for the whole set. A count of 0 leaves
            ' every slot hidden.
            If ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld > 0 Then
                For j = 0 To ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld - 1
                    LB(j).Text = ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Name
                    LB(j).Visible = True
                    TB(j).Visible = True
                    ' A field whose data is maintained as a list is shown through LM instead of
                    ' TB. LM(j) gets list type MC_OF(j+1), takes TB(j)'s tab index, position and
                    ' width, and TB(j) is then hidden.
                    If ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).MaitainData = "Yes" Then
                        If j = 0 Then LM(j).ListLoadType = ListLoadType.MC_OF1
                        If j = 1 Then LM(j).ListLoadType = ListLoadType.MC_OF2
                        If j = 2 Then LM(j).ListLoadType = ListLoadType.MC_OF3
                        If j = 3 Then LM(j).ListLoadType = ListLoadType.MC_OF4
                        If j = 4 Then LM(j).ListLoadType = ListLoadType.MC_OF5
                        If j = 5 Then LM(j).ListLoadType = ListLoadType.MC_OF6
                        If j = 6 Then LM(j).ListLoadType = ListLoadType.MC_OF7
                        If j = 7 Then LM(j).ListLoadType = ListLoadType.MC_OF8
                        If j = 8 Then LM(j).ListLoadType = ListLoadType.MC_OF9
                        If j = 9 Then LM(j).ListLoadType = ListLoadType.MC_OF10
                        If j = 10 Then LM(j).ListLoadType = ListLoadType.MC_OF11
                        If j = 11 Then LM(j).ListLoadType = ListLoadType.MC_OF12
                        If j = 12 Then LM(j).ListLoadType = ListLoadType.MC_OF13
                        If j = 13 Then LM(j).ListLoadType = ListLoadType.MC_OF14
                        If j = 14 Then LM(j).ListLoadType = ListLoadType.MC_OF15
                        If j = 15 Then LM(j).ListLoadType = ListLoadType.MC_OF16
                        If j = 16 Then LM(j).ListLoadType = ListLoadType.MC_OF17
                        If j = 17 Then LM(j).ListLoadType = ListLoadType.MC_OF18
                        If j = 18 Then LM(j).ListLoadType = ListLoadType.MC_OF19
                        If j = 19 Then LM(j).ListLoadType = ListLoadType.MC_OF20

                        LM(j).Name = "LM(" & j & ")"
                        LM(j).Visible = True
                        LM(j).TabIndex = TB(j).TabIndex
                        LM(j).BringToFront()
                        ' Removing the handler before adding it keeps one subscription per LM
                        ' entry, even though this routine runs each time the group is validated.
                        ' Removing a handler that was never added does nothing.
                        RemoveHandler LM(j).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(j).Text_KeyDown, AddressOf Text_KeyDown
                        LM(j).Width = 305
                        LM(j).Top = TB(j).Top
                        LM(j).Left = TB(j).Left
                        TB(j).Visible = False
                        ' DoEvents lets pending paint and layout messages run after each list
                        ' field is moved into place.
                        Application.DoEvents()
                    ElseIf ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Type = "Text" Then
                        TB(j).TextLoadType = TextLoadType.ProperCase
                        TB(j).Width = 305
                    End If
                    ' Numeric, Yes/No and Date fields get their own entry mode and width. A
                    ' default value is put in only when the box is empty, so existing data is
                    ' kept. For example, an empty Numeric field shows 0.00 and an empty Yes/No
                    ' field shows N.
                    If ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Type = "Numeric" Then
                        TB(j).TextLoadType = CybeVia.TextLoadType.NumbericDeci
                        TB(j).TextDecimalLen = ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Deci
                        TB(j).Width = 125
                        If TB(j).TextBox1.Text = "" Then TB(j).TextBox1.Text = "0.00"

                    End If
                    If ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Type = "Yes/No" Then
                        TB(j).TextLoadType = CybeVia.TextLoadType.YesNo
                        TB(j).Width = 22
                        If TB(j).TextBox1.Text = "" Then TB(j).TextBox1.Text = "N"
                    End If
                    If ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Type = "Date" Then
                        TB(j).TextLoadType = CybeVia.TextLoadType.DateText
                        TB(j).Width = 125
                        If TB(j).TextBox1.Text = "" Then TB(j).TextBox1.Text = "01-04-2018"
                    End If

                Next
                ' Bringing the LM entries to the front from the last to the first leaves LM(0) on
                ' top. With three fields, the order is LM(2), then LM(1), then LM(0).
                For Temp = ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld To 1 Step -1
                    LM(Temp - 1).BringToFront()
                Next
            End If
        ElseIf Temp = 1 Then
            ' This branch also sets the stored field count to 0, so later code that reads this
            ' count sees no optional fields.
            ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld = 0
            For j = 0 To 19
                LB(j).Visible = False
                TB(j).Visible = False
                LM(j).Visible = False
                LB(j).Text = ""
                TB(j).Text = ""
                LM(j).Text = ""
            Next
        ElseIf Temp = 2 Then
            ' Settings are loaded by the group's own code, looked up with the same argument 10
            ' used by the modify key. The slots are then laid out by the same rules as the first
            ' branch, but from udtConfigOptFld_MasterConfig.
            LoadConfigMastOptFld(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 10))
            If udtConfigOptFld_MasterConfig(0).NoofOptFld > 0 Then
                For j = 0 To udtConfigOptFld_MasterConfig(0).NoofOptFld - 1
                    LB(j).Text = udtConfigOptFld_MasterConfig(j).Name
                    LB(j).Visible = True
                    TB(j).Visible = True
                    If udtConfigOptFld_MasterConfig(j).MaitainData = "Yes" Then
                        If j = 0 Then LM(j).ListLoadType = ListLoadType.MC_OF1
                        If j = 1 Then LM(j).ListLoadType = ListLoadType.MC_OF2
                        If j = 2 Then LM(j).ListLoadType = ListLoadType.MC_OF3
                        If j = 3 Then LM(j).ListLoadType = ListLoadType.MC_OF4
                        If j = 4 Then LM(j).ListLoadType = ListLoadType.MC_OF5
                        If j = 5 Then LM(j).ListLoadType = ListLoadType.MC_OF6
                        If j = 6 Then LM(j).ListLoadType = ListLoadType.MC_OF7
                        If j = 7 Then LM(j).ListLoadType = ListLoadType.MC_OF8
                        If j = 8 Then LM(j).ListLoadType = ListLoadType.MC_OF9
                        If j = 9 Then LM(j).ListLoadType = ListLoadType.MC_OF10
                        If j = 10 Then LM(j).ListLoadType = ListLoadType.MC_OF11
                        If j = 11 Then LM(j).ListLoadType = ListLoadType.MC_OF12
                        If j = 12 Then LM(j).ListLoadType = ListLoadType.MC_OF13
                        If j = 13 Then LM(j).ListLoadType = ListLoadType.MC_OF14
                        If j = 14 Then LM(j).ListLoadType = ListLoadType.MC_OF15
                        If j = 15 Then LM(j).ListLoadType = ListLoadType.MC_OF16
                        If j = 16 Then LM(j).ListLoadType = ListLoadType.MC_OF17
                        If j = 17 Then LM(j).ListLoadType = ListLoadType.MC_OF18
                        If j = 18 Then LM(j).ListLoadType = ListLoadType.MC_OF19
                        If j = 19 Then LM(j).ListLoadType = ListLoadType.MC_OF20

                        LM(j).Name = "LM(" & j & ")"
                        LM(j).Visible = True
                        LM(j).TabIndex = TB(j).TabIndex
                        LM(j).BringToFront()
                        RemoveHandler LM(j).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(j).Text_KeyDown, AddressOf Text_KeyDown
                        LM(j).Width = 305
                        LM(j).Top = TB(j).Top
                        LM(j).Left = TB(j).Left
                        TB(j).Visible = False
                        Application.DoEvents()
                    ElseIf udtConfigOptFld_MasterConfig(j).Type = "Text" Then
                        TB(j).TextLoadType = TextLoadType.ProperCase
                        TB(j).Width = 305
                    End If
                    If udtConfigOptFld_MasterConfig(j).Type = "Numeric" Then
                        TB(j).TextLoadType = TextLoadType.NumbericDeci
                        TB(j).TextDecimalLen = udtConfigOptFld_MasterConfig(j).Deci
                        TB(j).Width = 125
                        If TB(j).TextBox1.Text = "" Then TB(j).TextBox1.Text = "0.00"

                    End If
                    If udtConfigOptFld_MasterConfig(j).Type = "Yes/No" Then
                        TB(j).TextLoadType = CybeVia.TextLoadType.YesNo
                        TB(j).Width = 22
                        If TB(j).TextBox1.Text = "" Then TB(j).TextBox1.Text = "N"
                    End If
                    If udtConfigOptFld_MasterConfig(j).Type = "Date" Then
                        TB(j).TextLoadType = CybeVia.TextLoadType.DateText
                        TB(j).Width = 125
                        If TB(j).TextBox1.Text = "" Then TB(j).TextBox1.Text = "01-04-2018"
                    End If

                Next
                ' Same reverse pass as above, so LM(0) again ends up on top.
                For Temp = udtConfigOptFld_MasterConfig(0).NoofOptFld To 1 Step -1
                    LM(Temp - 1).BringToFront()
                Next
            End If
        End If
    End Sub

    Private Sub txtGrpName_Text_Validate(sender As Object, e As EventArgs) Handles txtGrpName.Text_Validate
        ' Each validation of the group field rebuilds the optional fields from scratch, which
        ' discards anything typed into the old slots.
        LoadOptionalText()
    End Sub

    Private Sub txtSpcBillRefGrp_Load(sender As Object, e As EventArgs) Handles txtSpcBillRefGrp.Load
    End Sub

    Private Sub txtSpcBillRefGrp_Text_Change(sender As Object, e As EventArgs) Handles txtSpcBillRefGrp.Text_Change
        ' Only an exact "Y" shows the reference-group and credit-days fields and enables their
        ' labels. Any other text, including an empty box, hides those fields and dims the labels.
        If txtSpcBillRefGrp.TextBox1.Text = "Y" Then
            txtBillRefGrp.Visible = True
            txtCrSaleDays.Visible = True
            txtCrDaysPur.Visible = True
            Label10.Enabled = True
            lblCrDsale.Enabled = True
            lblCrDPur.Enabled = True
        Else
            txtBillRefGrp.Visible = False
            txtCrSaleDays.Visible = False
            txtCrDaysPur.Visible = False
            Label10.Enabled = False
            lblCrDsale.Enabled = False
            lblCrDPur.Enabled = False
        End If
    End Sub

    Private Sub txtBillRefGrp_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBillRefGrp.Text_KeyDown
        ' Same add and modify pattern as the group lookup, using the shared frmF3DefaultMaster
        ' dialog. CreateF3MasterCode tells that dialog which kind of master to create, and both
        ' title labels are set because that dialog has one on its back screen and one of its own.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115 ' Reference Group Master 
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtBillRefGrp.ListBox1.Items.Clear()
            txtBillRefGrp.ListBox1.Items.Add(Master_F3)
            txtBillRefGrp.ListBox1.SelectedIndex = 0
            txtBillRefGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Reference Group Master - Modify"
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' ModMasterCode is looked up from the name currently shown, using the same argument
            ' passed as CreateF3MasterCode in the add path.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtBillRefGrp.TextBox1.Text, 115) ' Reference Group Master
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' As with the group lookup, an empty Master_AltM means the dialog returned no name,
            ' and the current value is left as it was.
            If Master_AltM = "" Then Exit Sub
            txtBillRefGrp.ListBox1.Items.Clear()
            txtBillRefGrp.ListBox1.Items.Add(Master_AltM)
            txtBillRefGrp.ListBox1.SelectedIndex = 0
            txtBillRefGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    Private Sub LM1_Load(sender As Object, e As EventArgs) Handles LM1.Load


    End Sub

End Class
