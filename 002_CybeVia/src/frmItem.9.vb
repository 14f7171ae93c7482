' Handles keys, field changes and navigation for the item master form. The group, unit, tax
' category and category fields open their own master dialog modally on F3 or Alt+C (create) and on
' Alt+M or Ctrl+M (modify), but only when the user has the matching right. After the dialog
' closes, the handler reads the resulting name from the shared Master_F3 or Master_AltM values,
' copies it into the field and clears it. Y/N fields show or hide the inputs that depend on them.
' Numbered buttons move between tabs, and the tab-change handler puts focus on the first usable
' field of each tab. PageUp_MasterPrv and PageDown_MasterNext look up a neighbouring item name,
' turn it into a code and reload the form through ModifyMaster_Load.
Imports Microsoft
Imports System
Imports GALRAZO
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates or modifies an item group from the group field. The create and modify checks are
    ''' separate If blocks, but they test different keys, so one keypress can run at most one of
    ''' them.
    ''' </summary>
    Private Sub txtGrpName_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtGrpName.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' A missing add right ends the handler here, so the modify check below is also skipped
            ' for this keypress.
            If ConfUserControl.MasterDetails.ItemGroup_Add = False Then Exit Sub
            frmItmGrp.Master_F3New = True
            ' The three shared results are cleared before the dialog opens. A non-empty Master_F3
            ' after ShowDialog can then only mean the dialog just produced a group; a name left
            ' from an earlier dialog cannot be mistaken for one.
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmItmGrp.ShowDialog(Me)
            ' The dialog is disposed after each modal show, so the next F3 or Alt+M works with the
            ' form's default instance again rather than the closed one.
            frmItmGrp.Dispose()
            ' An empty result, for example after the dialog was cancelled, leaves the field as it
            ' was.
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is replaced with just the new name and item 0 is selected, so the list
                ' and the text box agree on the chosen group.
                txtGrpName.ListBox1.Items.Clear()
                txtGrpName.ListBox1.Items.Add(Master_F3)
                txtGrpName.ListBox1.SelectedIndex = 0
                txtGrpName.TextBox1.Text = Master_F3
                ' Tax category and HSN code are copied from the group only when no item code is
                ' loaded (ModMasterCode is 0). Modifying an existing item therefore never
                ' overwrites its tax data.
                If ModMasterCode = 0 Then
                    txtTaxCategory.TextBox1.Text = Master_F3_Category
                    txtTaxCategory.ListBox1.Text = Master_F3_Category
                    txtHSNCode.TextBox1.Text = Master_F3_HSNCode
                End If
                ' Both shared names are cleared after use so that a later handler does not pick up
                ' this group again.
                Master_F3 = ""
                Master_AltM = ""
                txtTaxCategory.Focus()
            End If
        End If

        If e.KeyCode = Keys.Enter And ModMasterCode = 0 Then
        End If

        ' Alt+M and Ctrl+M both open the group dialog in modify mode for the group named in the
        ' text box.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ItemGroup_Modify = False Then Exit Sub
            frmItmGrp.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            ' The text in the field is resolved to a group code and handed to the dialog, so the
            ' dialog opens on that group's record.
            frmItmGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtGrpName.TextBox1.Text, ConstMasters.ItemGroup)
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            ' Only a non-empty Master_AltM after the dialog is taken as the modified group name.
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtGrpName.ListBox1.Items.Clear()
                txtGrpName.ListBox1.Items.Add(Master_AltM)
                txtGrpName.ListBox1.SelectedIndex = 0
                txtGrpName.TextBox1.Text = Master_AltM
                Master_AltM = ""
                ' The same new-item rule as in the create branch applies: category and HSN are
                ' copied only when ModMasterCode is 0.
                If ModMasterCode = 0 Then
                    txtTaxCategory.TextBox1.Text = Master_F3_Category
                    txtTaxCategory.ListBox1.Text = Master_F3_Category
                    txtHSNCode.TextBox1.Text = Master_F3_HSNCode
                End If
                txtTaxCategory.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Creates or modifies a unit. This is the same flow as the group field, but no tax or HSN
    ''' values are copied and focus stays on the unit field.
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            ' F3CreateMaster puts the unit dialog into create mode.
            frmUnit.F3CreateMaster = True
            frmUnit.ShowDialog(Me)
            frmUnit.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtUnit.ListBox1.Items.Clear()
                txtUnit.ListBox1.Items.Add(Master_F3)
                txtUnit.ListBox1.SelectedIndex = 0
                txtUnit.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                txtUnit.Focus()
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Unit_Modify = False Then Exit Sub
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            ' The unit named in the field is turned into its code so the dialog opens on that unit
            ' for editing.
            frmUnit.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtUnit.TextBox1.Text, ConstMasters.Unit)
            frmUnit.ShowDialog(Me)
            frmUnit.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtUnit.ListBox1.Items.Clear()
                txtUnit.ListBox1.Items.Add(Master_AltM)
                txtUnit.ListBox1.SelectedIndex = 0
                txtUnit.TextBox1.Text = Master_AltM
                Master_AltM = ""
                txtUnit.Focus()
            End If

        End If

    End Sub

    Private Sub txtHSNCode_Load(sender As Object, e As EventArgs) Handles txtHSNCode.Load

    End Sub

    ''' <summary>
    ''' Creates or modifies a tax category. The result lands only in this field, and in the modify
    ''' branch focus is not moved.
    ''' </summary>
    Private Sub txtTaxCategory_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTaxCategory.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.TaxCategory_Add = False Then Exit Sub
            frmTaxCategory.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmTaxCategory.ShowDialog(Me)
            frmTaxCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtTaxCategory.ListBox1.Items.Clear()
                txtTaxCategory.ListBox1.Items.Add(Master_F3)
                txtTaxCategory.ListBox1.SelectedIndex = 0
                txtTaxCategory.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                txtTaxCategory.Focus()
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.TaxCategory_Modify = False Then Exit Sub
            frmTaxCategory.KpBackScreen1.lblTitle.Text = "Modify Tax Category Master"
            ' The current text is resolved against the TaxCategory masters to pick the record the
            ' dialog will edit.
            frmTaxCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtTaxCategory.TextBox1.Text, ConstMasters.TaxCategory)
            frmTaxCategory.ShowDialog(Me)
            frmTaxCategory.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtTaxCategory.ListBox1.Items.Clear()
                txtTaxCategory.ListBox1.Items.Add(Master_AltM)
                txtTaxCategory.ListBox1.SelectedIndex = 0
                txtTaxCategory.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub

    Private Sub txtAlias_Load(sender As Object, e As EventArgs) Handles txtAlias.Load

    End Sub

    ''' <summary>
    ''' Runs three independent checks when the alias field loses validation focus. None of them
    ''' cancels validation or returns early, so both error messages can appear one after the other.
    ''' </summary>
    Private Sub txtAlias_Validated(sender As Object, e As EventArgs) Handles txtAlias.Validated

        Dim ErrMsg As String
        ' The alias is a duplicate only when it is non-empty and resolves to an existing item code
        ' (greater than 0) that differs from the item being edited. Re-entering an item's own
        ' alias while modifying it is therefore accepted.
        If txtAlias.TextBox1.Text <> "" And GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text, ConstMasters.Item) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text, ConstMasters.Item) Then
            ' The message tells the user whether the clashing item is deactivated. In this lookup,
            ' each single quote in the alias is doubled first (Men's becomes Men''s).
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), ConstMasters.Item)) = True Then ErrMsg = "Master Alias Already Exists as Deactivated Master." Else ErrMsg = "Master Alias Already Exists."
            ' YesNoClick is reset to 0 before the message box is shown.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If

        ' The alias must differ from the item name. The comparison is made against txtName as it
        ' stands when the alias is validated.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can Not Be Same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If

        ' When images are keyed by alias (ItemImageBasis = 1), the preview loads a .jpg named
        ' after the alias. For example, alias A100 loads ImgItmFolder\A100.jpg.
        If AccImage.Enabled = True And GlobalConstant.ConfInventoryVij.ItemImageBasis = 1 Then
            ' An empty alias would point to a file named just .jpg, so the preview is left
            ' unchanged.
            If txtAlias.TextBox1.Text = "" Then Exit Sub
            ' Any exception while setting the image location is swallowed and the current preview
            ' stays.
            Try
                AccImage.ImageLocation = ImgItmFolder & "\" & txtAlias.TextBox1.Text & ".jpg"
            Catch ex As Exception
                Exit Sub
            End Try

        End If

    End Sub

    Private Sub txtVender_Load(sender As Object, e As EventArgs) Handles txtVender.Load

    End Sub

    ''' <summary>
    ''' A "Y" in the purchase multi-price field shows the price-list button. KpTextBox3 and Label26
    ''' are also turned on, but only when PurPriceMode_MultiPriceOption is 1. Any other value hides
    ''' all three.
    ''' </summary>
    Private Sub txtMultiPricePur_Text_Change(sender As Object, e As EventArgs) Handles txtMultiPricePur.Text_Change
        If txtMultiPricePur.TextBox1.Text = "Y" Then
            cmdPriceListPur.Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1 Then
                KpTextBox3.Visible = True
                Label26.Enabled = True
            Else
                KpTextBox3.Visible = False
                Label26.Enabled = False
            End If
        Else
            cmdPriceListPur.Visible = False
            KpTextBox3.Visible = False
            Label26.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This handler is bound to txtMultiPricePur despite its name. Enter on a "Y" value opens the
    ''' purchase price list at once by calling the button's click handler.
    ''' </summary>
    Private Sub txtSpcDefPur_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMultiPricePur.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ' The KeyEventArgs is passed on as the click handler's EventArgs. The same sender is
            ' also passed, so the click handler receives the text field, not the button.
            If txtMultiPricePur.TextBox1.Text = "Y" Then cmdPriceListPur_Click(sender, e)
        End If
    End Sub

    Private Sub txtFrzMC_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtFrzMC_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtSpcSaleAcc_Load_1(sender As Object, e As EventArgs) Handles txtSpcSaleAcc.Load

    End Sub

    ''' <summary>
    ''' The sale account field is shown only while the specific-sale-account flag is exactly "Y".
    ''' </summary>
    Private Sub txtSpcSaleAcc_Text_Change1(sender As Object, e As EventArgs) Handles txtSpcSaleAcc.Text_Change
        If txtSpcSaleAcc.TextBox1.Text = "Y" Then
            txtSaleAcc.Visible = True
        Else
            txtSaleAcc.Visible = False
        End If

    End Sub

    Private Sub txtSpcPurAcc_Load_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The purchase account field is shown only while the specific-purchase-account flag is exactly
    ''' "Y".
    ''' </summary>
    Private Sub txtSpcPurAcc_Text_Change1(sender As Object, e As EventArgs) Handles txtSpcPurAcc.Text_Change
        If txtSpcPurAcc.TextBox1.Text = "Y" Then
            txtPurAccount.Visible = True
        Else
            txtPurAccount.Visible = False
        End If

    End Sub

    Private Sub txtDefVender_Load_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The vendor field is shown only while the default-vendor flag is exactly "Y".
    ''' </summary>
    Private Sub txtDefVender_Text_Change1(sender As Object, e As EventArgs) Handles txtDefVender.Text_Change
        If txtDefVender.TextBox1.Text = "Y" Then
            txtVender.Visible = True
        Else
            txtVender.Visible = False
        End If
    End Sub

    Private Sub txtSpcMC_Load_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' A "Y" shows the specific field and its freeze option together. Any other value hides both
    ''' and disables the freeze label.
    ''' </summary>
    Private Sub txtSpcMC_Text_Change1(sender As Object, e As EventArgs) Handles txtSpcMC.Text_Change
        If txtSpcMC.TextBox1.Text = "Y" Then
            txtMC.Visible = True
            txtFrzMC.Visible = True
            lblFrzMC.Enabled = True
        Else
            txtMC.Visible = False
            txtFrzMC.Visible = False
            lblFrzMC.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The specific purchase markup field is shown only while the structure markup flag is exactly
    ''' "Y".
    ''' </summary>
    Private Sub txtPurStrucMarkUp_Text_Change(sender As Object, e As EventArgs) Handles txtPurStrucMarkUp.Text_Change
        If txtPurStrucMarkUp.TextBox1.Text = "Y" Then
            txtPurSpcMarkup.Visible = True
        Else
            txtPurSpcMarkup.Visible = False
        End If
    End Sub

    Private Sub txtPurStrucMarkUp_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPurStrucMarkUp.Text_KeyDown

    End Sub

    Private Sub txtSpcMC_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtCategory1_Load(sender As Object, e As EventArgs) Handles txtCategory1.Load

    End Sub

    ''' <summary>
    ''' Creates or modifies an item category from the first category field, using the shared item
    ''' category dialog. The Add title is set explicitly because the same form instance also serves
    ''' the modify path.
    ''' </summary>
    Private Sub txtCategory1_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCategory1.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ItemCategory_Add = False Then Exit Sub
            frmItemCategory.Master_F3New = True
            ' Only Master_F3 is cleared here, because category creation returns no tax category or
            ' HSN values.
            Master_F3 = ""
            frmItemCategory.KpBackScreen1.lblTitle.Text = "Add Item Category Master"
            frmItemCategory.ShowDialog(Me)
            frmItemCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtCategory1.ListBox1.Items.Clear()
                txtCategory1.ListBox1.Items.Add(Master_F3)
                txtCategory1.ListBox1.SelectedIndex = 0
                txtCategory1.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ItemCategory_Modify = False Then Exit Sub
            frmItemCategory.KpBackScreen1.lblTitle.Text = "Modify Item Category Master"
            ' The first category's text is resolved against ItemCategory masters to choose the
            ' record to modify.
            frmItemCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtCategory1.TextBox1.Text, ConstMasters.ItemCategory)
            frmItemCategory.ShowDialog(Me)
            frmItemCategory.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtCategory1.ListBox1.Items.Clear()
                txtCategory1.ListBox1.Items.Add(Master_AltM)
                txtCategory1.ListBox1.SelectedIndex = 0
                txtCategory1.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the first category handler for the second field. It uses the same dialog and rights
    ''' and writes the result only into txtCategory2.
    ''' </summary>
    Private Sub txtCategory2_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCategory2.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ItemCategory_Add = False Then Exit Sub
            frmItemCategory.Master_F3New = True
            Master_F3 = ""
            frmItemCategory.KpBackScreen1.lblTitle.Text = "Add Item Category Master"
            frmItemCategory.ShowDialog(Me)
            frmItemCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtCategory2.ListBox1.Items.Clear()
                txtCategory2.ListBox1.Items.Add(Master_F3)
                txtCategory2.ListBox1.SelectedIndex = 0
                txtCategory2.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ItemCategory_Modify = False Then Exit Sub
            frmItemCategory.KpBackScreen1.lblTitle.Text = "Modify Item Category Master"
            ' The second field's own text chooses the category to edit, independent of the first
            ' field.
            frmItemCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtCategory2.TextBox1.Text, ConstMasters.ItemCategory)
            frmItemCategory.ShowDialog(Me)
            frmItemCategory.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtCategory2.ListBox1.Items.Clear()
                txtCategory2.ListBox1.Items.Add(Master_AltM)
                txtCategory2.ListBox1.SelectedIndex = 0
                txtCategory2.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub

    Private Sub txtConFact_Text_Change(sender As Object, e As EventArgs) Handles txtConFact.Text_Change

    End Sub

    Private Sub TabAdvancedFeatures_Click(sender As Object, e As EventArgs) Handles TabAdvancedFeatures.Click

    End Sub


    ''' <summary>
    ''' TabControl1 indexes are zero-based. The "next" buttons (cmdNext and Button2, 5, 7, 9, 11,
    ''' 13) move forward to tabs 1 through 7. Button1, 4, 6, 8, 10 and 12 move back to tabs 0
    ''' through 5.
    ''' </summary>
    Private Sub cmdNext_Click(sender As System.Object, e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(1)

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        TabControl1.SelectTab(7)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(5)
    End Sub

    ''' <summary>
    ''' Puts focus on the first useful control of the newly selected tab. Where fields can be
    ''' hidden, it falls through candidates in a fixed order and ends on a navigation button.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedIndex = 0 Then
            txtUnit.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            ' The applies-on field gets focus only if it is both enabled and visible. Otherwise
            ' focus goes to the sale price.
            If txtSaleAppOn.Enabled = True And txtSaleAppOn.Visible = True Then
                txtSaleAppOn.Focus()
            Else
                txtSalePrice.Focus()
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            ' The fields are tried in order: sale discount, purchase discount, sale markup,
            ' purchase markup. The first visible one wins, and Button5 is used when none is shown.
            If txtSaleDisComp.Visible = True Then
                txtSaleDisComp.Focus()
            ElseIf txtPurDisComp.Visible = True Then
                txtPurDisComp.Focus()
            ElseIf txtSaleCompMarkUp.Visible = True Then
                txtSaleCompMarkUp.Focus()
            ElseIf txtPurCompMarkUp.Visible = True Then
                txtPurCompMarkUp.Focus()
            Else
                Button5.Focus()
            End If

        ElseIf TabControl1.SelectedIndex = 3 Then
            txtSetCritical.Focus()
        ElseIf TabControl1.SelectedIndex = 4 Then
            txtItemDes1.Focus()
        ElseIf TabControl1.SelectedIndex = 5 Then
            ' If neither LM1 nor txtOp1 is visible, focus goes to Button11.
            If LM1.Visible = True Then
                LM1.Focus()
            ElseIf txtOp1.Visible = True Then
                txtOp1.Focus()
            Else
                Button11.Focus()
            End If
        ElseIf TabControl1.SelectedIndex = 6 Then
            Button13.Focus()
        ElseIf TabControl1.SelectedIndex = 7 Then
            KpGridMultiAlias.Focus()
        ElseIf TabControl1.SelectedIndex = 8 Then
            ' On tab 8, each grid row gets a one-based number in its header: row index 0 shows
            ' "1", row index 4 shows "5". This runs on every tab switch, so rows added since the
            ' last visit are numbered too.
            If KpGridW1.Visible = True And KpGridW2.Visible = True Then
                KpGridW1.Focus()
                For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                    row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
                Next
            ElseIf KpGridW1.Visible = True Then
                KpGridW1.Focus()
                For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                    row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
                Next
            ElseIf KpGridW2.Visible = True Then
            Else
                ' Button16 takes focus when no grid is visible.
                Button16.Focus()

            End If
        End If
    End Sub


    ''' <summary>
    ''' Loads the previous item. It does nothing while no item is loaded (ModMasterCode is 0),
    ''' because there is no current record to step back from.
    ''' </summary>
    Private Sub PageUp_MasterPrv()

        Dim PrvMasterCode As Long

        If ModMasterCode = 0 Then
        Else
            ' The current code is kept so it can be restored if there is no previous item.
            PrvMasterCode = ModMasterCode
            ' LoadPrvMasterCode gives an item name relative to the current txtName. Single quotes
            ' in that name are doubled before it is resolved to a code against Item masters.
            ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), ConstMasters.Item)
            ' A code of 0 means no previous item resolved. The old code is restored so the form
            ' stays on the record it shows, and the user is told there are no more records.
            If ModMasterCode = 0 Then
                ModMasterCode = PrvMasterCode
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "Previous Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                If ModMasterCode = 0 Then
                    ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), ConstMasters.Item)
                End If
                ' ModifyMaster_Load refreshes the whole form from the code now in ModMasterCode.
                ModifyMaster_Load()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Loads the next item. Like the previous-record handler, it is a no-op while adding a new item
    ''' (ModMasterCode is 0).
    ''' </summary>
    Private Sub PageDown_MasterNext()

        Dim PrvMasterCode As Long

        If ModMasterCode = 0 Then
        Else
            PrvMasterCode = ModMasterCode
            ' The next name comes from LoadNextMasterCode and is escaped and resolved the same way
            ' as in the previous-record lookup.
            ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), ConstMasters.Item)

            ' End of list is detected when the resolved code equals the current one. For example,
            ' current code 42 and next code 42 shows the message and keeps the record.
            ' ModMasterCode needs no restoring in that case because it is unchanged.
            If PrvMasterCode = ModMasterCode Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "Next Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else

                ' Any different code, 0 included, is loaded through ModifyMaster_Load.
                ModifyMaster_Load()
            End If
        End If

    End Sub

    Private Sub txtName_Load(sender As Object, e As EventArgs) Handles txtName.Load

    End Sub
End Class
