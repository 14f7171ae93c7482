' Edits one item group master record. The load handler reads configuration, fills the choice lists
' and shortcut hints, then shows, hides or removes fields and tabs according to inventory,
' account, GST settings and user rights. ModMasterCode is the shared state: 0 means a new group,
' and a positive value is the group being edited. Paging replaces it with a neighbouring group's
' code and calls ModifyMaster_Load to refill the controls. The load handler fills its lists before
' calling ModifyMaster_Load for an existing group, and reads the loaded text afterwards.
' Text_Change handlers keep dependent fields in step with their flags, and name/alias validation
' looks names up as item group masters (type 5).
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form


#Region "Page Up and Down Functions"
    ''' <summary>
    ''' Steps back to the previous group. LoadPrvMasterCode gives a name starting from the current
    ''' name, and MasterName2Code turns that name into a code. If the lookup gives 0, the earlier
    ''' code is put back and a message is shown, so the form keeps showing the same record.
    ''' </summary>
    Private Sub PageUp_MasterPrv()

        ' A new, unsaved group (code 0) has no position to page from.
        If (ModMasterCode = 0&) Then Exit Sub
        Dim l_MasterCode As Long

        l_MasterCode = ModMasterCode
        ' Single quotes are doubled before the lookup, so a name such as Men's Wear is looked up
        ' as Men''s Wear.
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "ItemGrp").Replace("'", "''"), 5, 0)
        If (ModMasterCode = 0&) Then
            ModMasterCode = l_MasterCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If (ModMasterCode = 0&) Then
            ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "ItemGrp").Replace("'", "''"), 5, 0)
        End If
        ' Refills every control from the group now held in ModMasterCode.
        ModifyMaster_Load()

    End Sub

    ''' <summary>
    ''' Steps forward to the next group by name. Unlike the previous-group routine, the end of the
    ''' list is recognised when the lookup gives back the code already shown, not when it gives 0.
    ''' </summary>
    Private Sub PageDown_MasterNext()

        If (ModMasterCode = 0&) Then Exit Sub
        Dim l_MasterCode As Long

        l_MasterCode = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "ItemGrp").Replace("'", "''"), 5, 0)
        ' For example, at the last group the lookup returns that group's own code, so the message
        ' is shown and nothing is reloaded.
        If (l_MasterCode = ModMasterCode) Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ModifyMaster_Load()

    End Sub

#End Region


    Private Sub frmItmGrp_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Configuration is read first, before any of the visibility decisions below.
        ConfInv = LoadConfigInventry(1)
        confMisc3 = LoadConfigMiscInfo3(7)
        ' All hint texts are set here. Their visibility is adjusted later by record state, rights
        ' and duplicate mode.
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


        ' Delete and copy only make sense for a group that already exists (code above 0).
        If (ModMasterCode > 0) Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' The list is cleared, then filled from ParaTypeBatch. 0 gives only BCN, 1 gives only
        ' Batch, and 2 gives BCN, Batch and None with BCN preselected. Any other value leaves the
        ' list empty and Label18 unchanged.
        txtUBCBatch.ListBox1.Items.Clear()
        If (ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0) Then   '0- BCN 1 - Batch 2 - Both
            Label18.Text = "Maintain BCN For This Group"
            txtUBCBatch.ListBox1.Items.Add("BCN")
            txtUBCBatch.TextBox1.Text = "BCN"
            txtUBCBatch.ListBox1.Text = "BCN"
        ElseIf (ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1) Then   '0- BCN 1 - Batch 2 - Both
            Label18.Text = "Maintain Batch For This Group"
            txtUBCBatch.ListBox1.Items.Add("Batch")
            txtUBCBatch.TextBox1.Text = "Batch"
            txtUBCBatch.ListBox1.Text = "Batch"
        ElseIf (ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2) Then   '0- BCN 1 - Batch 2 - Both
            Label18.Text = "Maintain BCN/Batch For This Group"
            txtUBCBatch.ListBox1.Items.Add("BCN")
            txtUBCBatch.ListBox1.Items.Add("Batch")
            txtUBCBatch.ListBox1.Items.Add("None")
            txtUBCBatch.TextBox1.Text = "BCN"
            txtUBCBatch.ListBox1.Text = "BCN"
        End If

        ' Editing an existing group needs Modify rights, and a new group needs Add rights. The
        ' Else branch checks Add only for a new group.
        If ConfUserControl.MasterDetails.ItemGroup_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        Else
            If ConfUserControl.MasterDetails.ItemGroup_Add = False And ModMasterCode = 0 Then
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short3.Visible = False
            End If
        End If

        ' The delete hint is decided again here, overriding the check above. It now needs both
        ' Delete and Modify rights and an existing group.
        KpBackScreen1.lbl_Short4.Visible = False
        If (ConfUserControl.MasterDetails.ItemGroup_Delete = True And ConfUserControl.MasterDetails.ItemGroup_Modify = True And ModMasterCode > 0) Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' Without list rights, the Show List hint is hidden.
        If (ConfUserControl.MasterDetails.ItemGroup_List = False) Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        ' Defaults for a new group. ModifyMaster_Load runs further down, after all of these are in
        ' place.
        txtSaleAccount.TextBox1.Text = "Sales"
        txtPurAccount.TextBox1.Text = "Purchase"
        txtStkAccount.TextBox1.Text = "Stock"
        txtOptFldConfig.ListBox1.Items.Add("Default")
        txtOptFldConfig.ListBox1.Items.Add("Not Required")
        txtOptFldConfig.ListBox1.Items.Add("Configurable")
        txtOptFldConfig.ListBox1.SelectedIndex = 0
        txtOptFldConfig.TextBox1.Text = "Default"

        txtParaConfig.ListBox1.Items.Add("Use Default Config")
        txtParaConfig.ListBox1.Items.Add("Use Seperate Config")
        txtParaConfig.ListBox1.Items.Add("Not Required")
        txtParaConfig.ListBox1.SelectedIndex = 0
        txtParaConfig.TextBox1.Text = "Use Default Config"

        txtEntryType1.ListBox1.Items.Add("Open")
        txtEntryType1.ListBox1.Items.Add("Predefined")
        txtEntryType1.ListBox1.SelectedIndex = 0
        txtEntryType1.TextBox1.Text = "Open"

        txtEntryType2.ListBox1.Items.Add("Open")
        txtEntryType2.ListBox1.Items.Add("Predefined")
        txtEntryType2.ListBox1.SelectedIndex = 0
        txtEntryType2.TextBox1.Text = "Open"

        txtEntryType3.ListBox1.Items.Add("Open")
        txtEntryType3.ListBox1.Items.Add("Predefined")
        txtEntryType3.ListBox1.SelectedIndex = 0
        txtEntryType3.TextBox1.Text = "Open"

        txtEntryType4.ListBox1.Items.Add("Open")
        txtEntryType4.ListBox1.Items.Add("Predefined")
        txtEntryType4.ListBox1.SelectedIndex = 0
        txtEntryType4.TextBox1.Text = "Open"

        txtEntryType5.ListBox1.Items.Add("Open")
        txtEntryType5.ListBox1.Items.Add("Predefined")
        txtEntryType5.ListBox1.SelectedIndex = 0
        txtEntryType5.TextBox1.Text = "Open"

        TxtParamterConfig.ListBox1.Items.Clear()
        TxtParamterConfig.ListBox1.Items.Add("Not Required")
        TxtParamterConfig.ListBox1.Items.Add("Columner")
        TxtParamterConfig.ListBox1.Text = "Not Required"
        TxtParamterConfig.TextBox1.Text = "Not Required"

        txtValues2.Visible = False
        txtValues3.Visible = False
        Label19.Enabled = False
        Label37.Enabled = False
        txtFormula.Visible = False
        txtFormula1.Visible = False
        txtFormula2.Visible = False
        ' This reads the flag's text before ModifyMaster_Load runs, so it sees the control's
        ' starting text rather than a loaded group's value. With "N", every sale price calculation
        ' input is hidden and its labels are disabled.
        If (txtSPCalConfig.TextBox1.Text = "N") Then
            txtcalType.Visible = False
            txtProfitBasis.Visible = False
            txtValues.Visible = False
            txtPurcPriceBasis.Visible = False
            txtRoundOff.Visible = False
            txtRoundOffNear.Visible = False
            Label35.Enabled = False
            Label34.Enabled = False
            Label33.Enabled = False
            Label32.Enabled = False
            Label31.Enabled = False
            Label30.Enabled = False
            txtValues.Visible = False
            txtValues2.Visible = False
            txtValues3.Visible = False
            txtFormula.Visible = False
            txtFormula1.Visible = False
            txtFormula2.Visible = False
        End If

        ' Item Based is always added first, which makes SelectedIndex 0 valid. Each other type is
        ' added only when its feature and that feature's sale-price option are both on.
        txtcalType.ListBox1.Items.Add("Item Based")
        If (ConfInventoryVij.SerialNoWiseDetails And ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice) Then txtcalType.ListBox1.Items.Add("Serial No Based")
        If (ConfInventoryVij.ParameterDetails And ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice) Then txtcalType.ListBox1.Items.Add("Parameter Based")
        If (ConfInventoryVij.MRPWiseDetails And ConfInventoryVij.udtInvMRPDet.MaintainSalePrice) Then txtcalType.ListBox1.Items.Add("MRP Based")
        If (ConfInventoryVij.EnableBatch And ConfInventoryVij.udtInvBatchDet.MaintainSalePrice) Then txtcalType.ListBox1.Items.Add("Batch Based")
        If (ConfInventoryVij.EnableBundle And ConfInventoryVij.udtInvBundleDet.BundleMaintainSP) Then txtcalType.ListBox1.Items.Add("Bundle Based")
        txtcalType.ListBox1.SelectedIndex = 0
        txtcalType.TextBox1.Text = "Item Based"

        txtProfitBasis.ListBox1.Items.Add("Percentage")
        txtProfitBasis.ListBox1.Items.Add("Absolute")
        txtProfitBasis.ListBox1.Items.Add("Formula")
        txtProfitBasis.ListBox1.SelectedIndex = 0
        txtProfitBasis.TextBox1.Text = "Percentage"

        txtPurcPriceBasis.ListBox1.Items.Add("MRP")
        txtPurcPriceBasis.ListBox1.Items.Add("List Price")
        txtPurcPriceBasis.ListBox1.Items.Add("Nett Price")
        txtPurcPriceBasis.ListBox1.Items.Add("Cost Price")
        txtPurcPriceBasis.ListBox1.SelectedIndex = 0
        txtPurcPriceBasis.TextBox1.Text = "MRP"

        txtRoundOff.ListBox1.Items.Add("Always Upper")
        txtRoundOff.ListBox1.Items.Add("Always Lower")
        txtRoundOff.ListBox1.Items.Add("Automatic")
        txtRoundOff.ListBox1.SelectedIndex = 0
        txtRoundOff.TextBox1.Text = "Always Upper"

        ' The integer 1 becomes the text "1".
        txtRoundOffNear.TextBox1.Text = 1

        KpBackScreen1.frm = Me
        ' The form takes the full screen width. It sits 22 pixels from the top and is 112 pixels
        ' shorter than the screen height.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        TabPage1.BackColor = Me.BackColor
        TabPage2.BackColor = Me.BackColor
        TabPage3.BackColor = Me.BackColor

        ' The grid holds the optional-field definitions, addressed by the GrdTag_ column indices.
        ' The widths 215, 90, 105 and 130 add up to 540, which fits inside the 630 grid width.
        KpGridW1.Grid.ColumnCount = 4

        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Name of Field"
        KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
        KpGridW1.Grid.Columns(GrdTag_Decimal).Name = "Decimal Places"
        KpGridW1.Grid.Columns(GrdTag_MainDatabase).Name = "Maintain Database"

        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Decimal).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_MainDatabase).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Width = 630
        KpGridW1.Grid.Columns(0).Width = 215
        KpGridW1.Grid.Columns(1).Width = 90
        KpGridW1.Grid.Columns(2).Width = 105
        KpGridW1.Grid.Columns(3).Width = 130

        ' With no rows yet, the numbering loop below does nothing here. txtAccount_Text_Change
        ' later sets the row count and renumbers the headers.
        KpGridW1.Grid.RowCount = 0

        For Each l_Row As DataGridViewRow In KpGridW1.Grid.Rows
            l_Row.HeaderCell.Value = String.Format("{0}", l_Row.Index + 1)
        Next l_Row

        ' These two lists are cleared before filling, so they hold exactly four and two entries.
        ListType.ListBox1.Items.Clear()
        ListType.ListBox1.Items.Add("Text")
        ListType.ListBox1.Items.Add("Numeric")
        ListType.ListBox1.Items.Add("Date")
        ListType.ListBox1.Items.Add("Yes/No")
        ListYesNo.ListBox1.Items.Clear()
        ListYesNo.ListBox1.Items.Add("Yes")
        ListYesNo.ListBox1.Items.Add("No")

        ' Each predefined-value list is given the current group code, which is 0 for a new group.
        ' This runs before duplicate mode resets the code, so a copy still carries the source
        ' group's code here.
        txtPredefine1.ListParameterGrpCode_CodeAllocate = ModMasterCode
        txtPredefine2.ListParameterGrpCode_CodeAllocate = ModMasterCode
        txtPredefine3.ListParameterGrpCode_CodeAllocate = ModMasterCode
        txtPredefine4.ListParameterGrpCode_CodeAllocate = ModMasterCode
        txtPredefine5.ListParameterGrpCode_CodeAllocate = ModMasterCode

        ' Tabs are removed rather than hidden when their feature is off. Tab 5 needs
        ' sale-from-purchase-price calculation.
        If (ConfInventoryVij.CalSaleFromPurcPrice = False) Then
            TabControl1.TabPages.Remove(TabPage5)
        End If

        ' The per-group auto alias flag is shown only when auto alias is on and kept separately
        ' per item group. When auto alias is on but not separate, tab 4 is removed. When auto
        ' alias is off, nothing here changes.
        If (ConfInventoryVij.EnableAutoAlias = True) Then
            If (ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True) Then
                Label15.Enabled = True
                txtEnableAutoAlias.Visible = True
            Else
                Label15.Enabled = False
                txtEnableAutoAlias.Visible = False
                TabControl1.TabPages.Remove(TabPage4)
            End If
        End If

        ' The number of parameters comes from inventory configuration, not from the group. It
        ' drives the parameter rows shown further down.
        txtNoOfParameter.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.NumberofParameter
        ' With barcodes maintained, the BCN/Batch choice shows only when the group's BCN flag is
        ' "Y", and the parameter layout choice is then hidden.
        If (ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True) Then
            Label18.Enabled = True
            txtEnableBCN.Visible = True
            If (txtEnableBCN.TextBox1.Text = "Y") Then
                txtUBCBatch.Visible = True
                TxtParamterConfig.Visible = False
            Else
                txtUBCBatch.Visible = False
            End If
        Else
            Label18.Enabled = False
            txtEnableBCN.Visible = False
            txtUBCBatch.Visible = False
        End If

        ' When the BCN flag is hidden it is forced to "Y". As a result, the "N" checks below never
        ' show the parameter layout choice or its configuration button in that case.
        If (txtEnableBCN.Visible = False) Then txtEnableBCN.TextBox1.Text = "Y"

        ' An existing group's values are loaded here, after all the lists and defaults, so the
        ' checks that follow see the loaded text.
        If (ModMasterCode > 0) Then
            ModifyMaster_Load()
        End If

        ' If the item master defines no optional fields (a count of 0, or empty text, which Val
        ' reads as 0), the optional-field tab is removed.
        LoadConfigMastOptFld(102)

        If (Val(ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld) = 0) Then
            TabControl1.TabPages.Remove(TabPage2)
        End If

        If (ConfInventoryVij.ParameterDetails = False) Then
            TabControl1.TabPages.Remove(TabPage3)
        End If

        ' The mode checked here is the loaded value, or "Default" for a new group. In Default mode
        ' the configuration is read again, and the grid is hidden when there are no fields.
        If (txtOptFldConfig.TextBox1.Text = "Configurable") Then
            Label4.Visible = True
            txtAccount.Visible = True
        ElseIf (txtOptFldConfig.TextBox1.Text = "Default") Then
            LoadConfigMastOptFld(102)
            If (Val(ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld) = 0) Then
                KpGridW1.Visible = False
            End If
        Else
            Label4.Visible = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            txtAccount.TextBox1.Text = 0
        End If

        ' The stock account is asked for only when TagStkAccWith is 1. The sale and purchase
        ' accounts are asked for only when TagSalePurAcc is 2.
        If (ConfInventoryVij.TagStkAccWith = 1) Then
            txtStkAccount.Visible = True
            lblStkAcc.Enabled = True
        Else
            txtStkAccount.Visible = False
            lblStkAcc.Enabled = False
        End If

        If (ConfInventoryVij.TagSalePurAcc <> 2) Then
            lblSaleAcc.Enabled = False
            lblPurAcc.Enabled = False
            txtPurAccount.Visible = False
            txtSaleAccount.Visible = False
        End If

        ' The bill reference and credit-days fields need TagBillRef 1. Otherwise they are hidden
        ' and their labels disabled.
        If (ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef <> 1) Then

            txtSpcBillRefGrp.Visible = False
            KpGroup3.Enabled = False
            txtBillRefGrp.Visible = False
            txtCrSaleDays.Visible = False
            txtCrDaysPur.Visible = False
            Label9.Enabled = False
            Label10.Enabled = False
            lblCrDsale.Enabled = False
            lblCrDPur.Enabled = False

        Else
            KpGroup3.Enabled = True
        End If


        ' In duplicate mode, the values loaded from the source group stay in the controls, but the
        ' code is reset to 0 so a save creates a new group. Save then depends on the Add right
        ' alone, replacing the Modify check above. A new name is needed because name validation
        ' rejects any existing name whose code differs from 0.
        If (Master_Duplicate = True) Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" + txtName.TextBox1.Text + "'"
            ModMasterCode = 0
            KpBackScreen1.lbl_Short4.Visible = False
            KpBackScreen1.lbl_Short5.Visible = False
            cmdSave.Enabled = ConfUserControl.MasterDetails.ItemGroup_Add
            KpBackScreen1.lbl_Short3.Visible = ConfUserControl.MasterDetails.ItemGroup_Add
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If


        ' Shows the first N parameter rows and hides the rest. For example, N = 3 shows rows 1 to
        ' 3 and hides 4 and 5. Any value outside 1 to 5, including 0, hides all five rows and
        ' leaves Label38 untouched. In each shown case, the layout choice appears only when the
        ' BCN flag is "N".
        If (Val(txtNoOfParameter.TextBox1.Text) = 1) Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            Label38.Visible = True
            If (txtEnableBCN.TextBox1.Text = "N") Then
                TxtParamterConfig.Visible = True
            End If

        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 2) Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            Label38.Visible = True
            If (txtEnableBCN.TextBox1.Text = "N") Then
                TxtParamterConfig.Visible = True
            End If

        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 3) Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            Label38.Visible = True
            If (txtEnableBCN.TextBox1.Text = "N") Then
                TxtParamterConfig.Visible = True
            End If

        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 4) Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True
            lblPar4.Enabled = True
            txtParameter4.Visible = True
            txtMaxChar4.Visible = True
            txtEntryType4.Visible = True
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            Label38.Visible = True
            If (txtEnableBCN.TextBox1.Text = "N") Then
                TxtParamterConfig.Visible = True
            End If

        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 5) Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True
            lblPar4.Enabled = True
            txtParameter4.Visible = True
            txtMaxChar4.Visible = True
            txtEntryType4.Visible = True
            lblPar5.Enabled = True
            txtParameter5.Visible = True
            txtMaxChar5.Visible = True
            txtEntryType5.Visible = True
            Label38.Visible = True
            If (txtEnableBCN.TextBox1.Text = "N") Then
                TxtParamterConfig.Visible = True
            End If

        Else
            lblPar1.Enabled = False
            txtParameter1.Visible = False
            txtMaxChar1.Visible = False
            txtEntryType1.Visible = False
            lblPar2.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False


        End If

        Label12.Text = ""
        ' Shows the configured maximum, for example "(Max. 3 )".
        Label12.Text = "(Max. " & ConfInventoryVij.udtInvParameterDet.NumberofParameter & " )"


        ' In "Default" mode all five parameter rows are hidden, whatever the count chose above.
        If (txtOptFldConfig.TextBox1.Text = "Default") Then
            lblPar1.Enabled = False
            txtParameter1.Visible = False
            txtMaxChar1.Visible = False
            txtEntryType1.Visible = False
            lblPar2.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
        End If

        ' The layout button needs both "Columner" and a BCN flag of "N". With "Columner" and "Y",
        ' its visibility is left as it was.
        If (TxtParamterConfig.TextBox1.Text = "Columner") Then
            If txtEnableBCN.TextBox1.Text = "N" Then
                cmdParaConfig.Visible = True
            End If
        Else
            cmdParaConfig.Visible = False
        End If


        'GST Configuration
        If CompanyInfoIxdatix.EnableGST = False Then
            ' The GST inputs are disabled rather than hidden, so a loaded group's values stay
            ' visible but cannot be changed.
            KpGroup2.Enabled = False
            Label6.Enabled = False
            txtSpcHSN.Enabled = False
            Label7.Enabled = False
            txtSpcTaxCat.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' A "Predefined" entry type shows the predefined-value list. The radio button appears only if
    ''' HSN codes per parameter are also enabled.
    ''' </summary>
    Private Sub txtEntryType1_Text_Change(sender As Object, e As System.EventArgs) Handles txtEntryType1.Text_Change
        If (txtEntryType1.TextBox1.Text = "Predefined") Then
            txtPredefine1.Visible = True
            RBP1.Visible = False
            If ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then RBP1.Visible = True
        Else
            txtPredefine1.Visible = False
            RBP1.Visible = False
        End If
    End Sub

    ' The same rule for parameters 2 to 5; any of their changes re-applies it to all four.
    Private Sub txtEntryType2_Text_Change(sender As Object, e As System.EventArgs) Handles txtEntryType2.Text_Change, txtEntryType3.Text_Change, txtEntryType4.Text_Change, txtEntryType5.Text_Change
        ' The three arrays are index-aligned: T(i), P(i) and R(i) belong to the same parameter,
        ' with i = 0 being parameter 2.
        Dim T() As KPListDefault = {txtEntryType2, txtEntryType3, txtEntryType4, txtEntryType5}
        Dim P() As KPListBox = {txtPredefine2, txtPredefine3, txtPredefine4, txtPredefine5}
        Dim R() As RadioButton = {RBP2, RBP3, RBP4, RBP5}
        For i As Integer = 0 To 3
            P(i).Visible = (T(i).TextBox1.Text = "Predefined")
            ' For example, if parameter 3 is Predefined and per-parameter HSN is off, its list is
            ' visible and its radio button is hidden.
            R(i).Visible = P(i).Visible And ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True
        Next
    End Sub

    ' A group under another ("N") asks for its parent.
    Private Sub txtPrimary_Text_Change(sender As Object, e As System.EventArgs) Handles txtPrimary.Text_Change
        Label5.Enabled = (txtPrimary.TextBox1.Text = "N")
        txtUnderGrp.Visible = (txtPrimary.TextBox1.Text = "N")
    End Sub

    ' Each "Specify ..." flag shows the field it specifies.
    Private Sub txtSpcHSN_Text_Change(sender As Object, e As System.EventArgs) Handles txtSpcHSN.Text_Change
        lblHsnCode.Enabled = (txtSpcHSN.TextBox1.Text = "Y")
        txtHSNCode.Visible = (txtSpcHSN.TextBox1.Text = "Y")
    End Sub

    Private Sub txtSpcTaxCat_Text_Change(sender As Object, e As System.EventArgs) Handles txtSpcTaxCat.Text_Change
        lblTaxCate.Enabled = (txtSpcTaxCat.TextBox1.Text = "Y")
        txtTaxCategory.Visible = (txtSpcTaxCat.TextBox1.Text = "Y")
    End Sub

    Private Sub txtSpcBillRefGrp_Text_Change(sender As Object, e As System.EventArgs) Handles txtSpcBillRefGrp.Text_Change
        Label10.Enabled = (txtSpcBillRefGrp.TextBox1.Text = "Y")
        txtBillRefGrp.Visible = (txtSpcBillRefGrp.TextBox1.Text = "Y")
    End Sub

    ''' <summary>
    ''' "Configurable" asks for the number of fields; "Default" hides count and grid; any other
    ''' choice (Not Required) also resets the count to 0. As on the account group master.
    ''' </summary>
    Private Sub txtOptFldConfig_Text_Change(sender As Object, e As System.EventArgs) Handles txtOptFldConfig.Text_Change
        ' Label4 is enabled again here because the other branches can leave it disabled.
        If txtOptFldConfig.TextBox1.Text = "Configurable" Then
            Label4.Enabled = True
            Label4.Visible = True
            txtAccount.Visible = True
        ElseIf txtOptFldConfig.TextBox1.Text = "Default" Then
            Label4.Visible = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
        Else
            Label4.Enabled = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            txtAccount.TextBox1.Text = 0
        End If
    End Sub

    ' The number of optional fields (at most 20) sets the grid's rows.
    Private Sub txtAccount_Text_Change(sender As Object, e As System.EventArgs) Handles txtAccount.Text_Change
        ' Counts above 20 are cut back to 20, so the grid never gets more than 20 rows. Text that
        ' is not a number reads as 0, which hides the grid and clears its rows.
        If Val(txtAccount.TextBox1.Text) > 20 Then txtAccount.TextBox1.Text = 20
        KpGridW1.Visible = (Val(txtAccount.TextBox1.Text) <> 0)
        KpGridW1.Grid.RowCount = Val(txtAccount.TextBox1.Text)
        ' Row headers are renumbered from 1 after every resize.
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Name: not blank, not another item group's name, not the alias. Alias: not another group's
    ''' name, not the name. As on the account group master, with item groups (type 5).
    ''' </summary>
    Private Sub txtName_Validated(sender As Object, e As System.EventArgs) Handles txtName.Validated, txtAlias.Validated
        ' When bValidateTextBox is False, validation is skipped entirely.
        If bValidateTextBox = False Then Exit Sub
        ' One handler serves both boxes. The sender decides which text is looked up and which box
        ' gets focus back.
        Dim Box As KPTextBox = IIf(sender Is txtAlias, txtAlias, txtName)
        Dim Msg As String = ""
        ' Returns the code of any item group (type 5) whose name matches the typed text, with
        ' quotes doubled for the lookup.
        Dim Code As Long = C_MS.MasterName2Code(Box.TextBox1.Text.Replace("'", "''"), 5, 0)
        ' The blank check applies only to the name, and only while refreshTest is True.
        If Box Is txtName And Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            Msg = "Master Name is Blank. "
        ElseIf Box.TextBox1.Text <> "" And Code > 0 And ModMasterCode <> Code Then
            Msg = IIf(Box Is txtName, "Master Name", "Master Alias") & IIf(C_MS.IsMasterDeactivate(Code), " Already Exists as Deactivated Master.", " Already Exists.")
        ElseIf txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            Msg = "Name and Alias Can not be same."
        End If
        ' Only one message is shown, from the first rule that fails.
        If Msg = "" Then Exit Sub
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = Msg
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        ' Focus returns to the box that failed, so the user corrects it before moving on.
        Box.Focus()
    End Sub

End Class
