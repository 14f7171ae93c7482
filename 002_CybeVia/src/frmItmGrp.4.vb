' Loads one stored item-group record, chosen by ModMasterCode, into the item-group modify form,
' then shows or hides dependent controls to match the loaded values. Each field goes through the
' same route: the record from C_MConfig.LoadItemGrpMaster is copied into picker controls
' (TextBox1, and for list pickers ListBox1 too), flags become "Y"/"N" text through
' MasterTrueFalse2YesNo, and stored codes become names through C_MS lookups. The optional-field
' grid is filled either from the global item config or from the array that LoadConfigMastOptFld
' fills, depending on the code. Order matters throughout, because many visibility checks read back
' the TextBox1 text written a few lines earlier rather than the record itself. The method ends by
' building an optional "added by / modified by" caption from two checklist table queries.
Imports ADODB
Imports GALRAZO.GlobalConstant
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires ModMasterCode to be set and the grid to already hold enough rows, because rows are
    ''' indexed directly and none are added here. Controls whose branch sets no value keep whatever
    ''' state they already had, so the result can depend on the designer defaults or an earlier
    ''' load.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim j As Integer
        Dim q As ADODB.Recordset
        Dim K3 As Integer
        ' Every later step reads from this single record, so a field changed here affects only the
        ' form and not the stored data.
        Dim udt As GALRAZO.MasterConfig.udtMasterItemGrp

        udt = C_MConfig.LoadItemGrpMaster(ModMasterCode)

        txtName.TextBox1.Text = udt.Name
        txtAlias.TextBox1.Text = udt.AliasName
        ' Later branches compare these converted texts with "Y", so they depend on
        ' MasterTrueFalse2YesNo returning exactly "Y" for True.
        txtPrimary.TextBox1.Text = MasterTrueFalse2YesNo(udt.PrimaryGrp)


        txtEnableAutoAlias.TextBox1.Text = MasterTrueFalse2YesNo(udt.EnableAutoAlias)

        ' Group and account references are stored as master codes and shown as names; the pickers
        ' hold the name text, not the code.
        txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(udt.UnderGrp)
        txtStkAccount.TextBox1.Text = C_MS.MasterCode2Name(udt.StkAcc)
        txtSaleAccount.TextBox1.Text = C_MS.MasterCode2Name(udt.SaleAcc)
        txtPurAccount.TextBox1.Text = C_MS.MasterCode2Name(udt.PurAcc)

        txtSpcHSN.TextBox1.Text = MasterTrueFalse2YesNo(udt.SpcHSNCode)
        txtSpcTaxCat.TextBox1.Text = MasterTrueFalse2YesNo(udt.SpcTaxCate)
        txtHSNCode.TextBox1.Text = udt.HSNCode
        txtTaxCategory.TextBox1.Text = C_MS.MasterCode2Name(udt.TaxCate)

        ' The stored number is used as a list position, so 0 selects the first entry and 1 the
        ' second. The visible text is copied from the list, which keeps both parts of the picker
        ' in step. A value outside the list's range makes the ListBox SelectedIndex setter throw
        ' ArgumentOutOfRangeException.
        txtOptFldConfig.ListBox1.SelectedIndex = udt.OptionalFldOption
        txtOptFldConfig.TextBox1.Text = txtOptFldConfig.ListBox1.Text
        txtSpcBillRefGrp.TextBox1.Text = MasterTrueFalse2YesNo(udt.SpcBillRefGrp)

        ' Numeric fields are assigned straight to Text and rely on VB's implicit conversion to
        ' string.
        txtCrDaysPur.TextBox1.Text = udt.CreditPur
        txtCrSaleDays.TextBox1.Text = udt.CreditSale
        txtBillRefGrp.TextBox1.Text = C_MS.MasterCode2Name(udt.BillRefGrpName)

        txtPrefix.TextBox1.Text = udt.Prefix
        txtSuffix.TextBox1.Text = udt.Suffix
        txtStartingNumber.TextBox1.Text = udt.StartNumber
        txtFixLength.TextBox1.Text = MasterTrueFalse2YesNo(udt.FixLength)
        txtTotalLength.TextBox1.Text = udt.TotalLength
        txtPadChr.TextBox1.Text = udt.PaddingChr

        ' This first pass sets the fixed-length controls from the flag alone. The auto-alias block
        ' further down sets them again and can hide them, so that later block decides the final
        ' state.
        If txtFixLength.TextBox1.Text = "Y" Then
            Label24.Enabled = True
            Label25.Enabled = True
            txtTotalLength.Visible = True
            txtPadChr.Visible = True
        Else
            Label24.Enabled = False
            Label25.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
        End If


        ' Must run before the branch below, because the Else path reads
        ' udtConfigOptFld_MasterConfig, which this call fills for ModMasterCode.
        Call LoadConfigMastOptFld(ModMasterCode)

        ' Codes below 105 take their optional-field layout from the global item config, and all
        ' others take it from the per-master array. In both sources the field count is read from
        ' element 0. For example, NoofOptFld = 3 fills grid rows 0 to 2, and NoofOptFld = 0 gives
        ' a loop of 0 To -1 that never runs.
        If ModMasterCode < 105 Then
            ' Val turns the stored count into a number before it is shown, so the box shows a
            ' plain numeric count.
            txtAccount.TextBox1.Text = Val(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld)
            For j = 0 To (GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld - 1)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_Decimal).Value = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(j).Deci
                KpGridW1.Grid.Rows(j).Cells(GrdTag_MainDatabase).Value = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(j).MaitainData
                KpGridW1.Grid.Rows(j).Cells(GrdTag_Name).Value = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(j).Name
                KpGridW1.Grid.Rows(j).Cells(GrdTag_Type).Value = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(j).Type


                ' After the type is written, cells that do not apply to that type are blanked by
                ' fixed column index. A "Text" row loses cell 2, a "Numeric" row loses cell 3, and
                ' "Date" and "Yes/No" rows lose both. Because indices 2 and 3 are hard-coded,
                ' reordering the grid's columns changes which cells get cleared. A type string
                ' that matches none of the four leaves both cells as filled.
                If KpGridW1.Grid.Rows(j).Cells(GrdTag_Type).Value = "Text" Then
                    KpGridW1.Grid.Rows(j).Cells(2).Value = ""
                End If
                If KpGridW1.Grid.Rows(j).Cells(GrdTag_Type).Value = "Numeric" Then
                    KpGridW1.Grid.Rows(j).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(j).Cells(GrdTag_Type).Value = "Date" Then
                    KpGridW1.Grid.Rows(j).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(j).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(j).Cells(GrdTag_Type).Value = "Yes/No" Then
                    KpGridW1.Grid.Rows(j).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(j).Cells(3).Value = ""
                End If
            Next
        Else
            ' Same filling and clearing rules as the branch above, but read from the per-master
            ' array that LoadConfigMastOptFld filled.
            txtAccount.TextBox1.Text = Val(udtConfigOptFld_MasterConfig(0).NoofOptFld)
            For K3 = 0 To (udtConfigOptFld_MasterConfig(0).NoofOptFld - 1)
                KpGridW1.Grid.Rows(K3).Cells(GrdTag_Decimal).Value = udtConfigOptFld_MasterConfig(K3).Deci
                KpGridW1.Grid.Rows(K3).Cells(GrdTag_MainDatabase).Value = udtConfigOptFld_MasterConfig(K3).MaitainData
                KpGridW1.Grid.Rows(K3).Cells(GrdTag_Name).Value = udtConfigOptFld_MasterConfig(K3).Name
                KpGridW1.Grid.Rows(K3).Cells(GrdTag_Type).Value = udtConfigOptFld_MasterConfig(K3).Type

                If KpGridW1.Grid.Rows(K3).Cells(GrdTag_Type).Value = "Text" Then
                    KpGridW1.Grid.Rows(K3).Cells(2).Value = ""
                End If
                If KpGridW1.Grid.Rows(K3).Cells(GrdTag_Type).Value = "Numeric" Then
                    KpGridW1.Grid.Rows(K3).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(K3).Cells(GrdTag_Type).Value = "Date" Then
                    KpGridW1.Grid.Rows(K3).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(K3).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(K3).Cells(GrdTag_Type).Value = "Yes/No" Then
                    KpGridW1.Grid.Rows(K3).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(K3).Cells(3).Value = ""
                End If
            Next
        End If

        ' Maps 0, 1 and 2 to the three captions and writes the same caption into TextBox1 and
        ' ListBox1 so both parts agree. Any other value leaves both unchanged. The exact spelling
        ' "Use Seperate Config" is matched again further down, so the two strings must stay
        ' identical.
        If udt.ParameterConfigType = 0 Then
            txtParaConfig.TextBox1.Text = "Use Default Config"
            txtParaConfig.ListBox1.Text = "Use Default Config"
        ElseIf udt.ParameterConfigType = 1 Then
            txtParaConfig.TextBox1.Text = "Use Seperate Config"
            txtParaConfig.ListBox1.Text = "Use Seperate Config"
        ElseIf udt.ParameterConfigType = 2 Then
            txtParaConfig.TextBox1.Text = "Not Required"
            txtParaConfig.ListBox1.Text = "Not Required"
        End If
        ' The count is shown as loaded, but all five caption and width slots below are filled
        ' whatever the count is.
        txtNoOfParameter.TextBox1.Text = udt.ParameterNoOf

        txtParameter1.TextBox1.Text = udt.ParameterCaption1
        txtParameter2.TextBox1.Text = udt.ParameterCaption2
        txtParameter3.TextBox1.Text = udt.ParameterCaption3
        txtParameter4.TextBox1.Text = udt.ParameterCaption4
        txtParameter5.TextBox1.Text = udt.ParameterCaption5

        txtMaxChar1.TextBox1.Text = udt.ParameterChrWidth1
        txtMaxChar2.TextBox1.Text = udt.ParameterChrWidth2
        txtMaxChar3.TextBox1.Text = udt.ParameterChrWidth3
        txtMaxChar4.TextBox1.Text = udt.ParameterChrWidth4
        txtMaxChar5.TextBox1.Text = udt.ParameterChrWidth5


        ' Entry type 0 becomes "Open" and 1 becomes "Predefined"; any other value leaves the
        ' previous text in place.
        If udt.ParameterEntryType1 = 0 Then txtEntryType1.TextBox1.Text = "Open"
        If udt.ParameterEntryType2 = 0 Then txtEntryType2.TextBox1.Text = "Open"
        If udt.ParameterEntryType3 = 0 Then txtEntryType3.TextBox1.Text = "Open"
        If udt.ParameterEntryType4 = 0 Then txtEntryType4.TextBox1.Text = "Open"
        If udt.ParameterEntryType5 = 0 Then txtEntryType5.TextBox1.Text = "Open"

        If udt.ParameterEntryType1 = 1 Then txtEntryType1.TextBox1.Text = "Predefined"
        If udt.ParameterEntryType2 = 1 Then txtEntryType2.TextBox1.Text = "Predefined"
        If udt.ParameterEntryType3 = 1 Then txtEntryType3.TextBox1.Text = "Predefined"
        If udt.ParameterEntryType4 = 1 Then txtEntryType4.TextBox1.Text = "Predefined"
        If udt.ParameterEntryType5 = 1 Then txtEntryType5.TextBox1.Text = "Predefined"


        ' Decided from the caption written above rather than from udt.ParameterConfigType, so it
        ' depends on that exact text. In the separate-config case controls are only ever turned
        ' on, so a slot with entry type 0 keeps whatever visibility it already had. Otherwise
        ' every predefine box, HSN option and image option is hidden.
        If txtParaConfig.TextBox1.Text = "Use Seperate Config" Then
            If udt.ParameterEntryType1 = 1 Then txtPredefine1.Visible = True
            If udt.ParameterEntryType2 = 1 Then txtPredefine2.Visible = True
            If udt.ParameterEntryType3 = 1 Then txtPredefine3.Visible = True
            If udt.ParameterEntryType4 = 1 Then txtPredefine4.Visible = True
            If udt.ParameterEntryType5 = 1 Then txtPredefine5.Visible = True

            ' The per-parameter HSN options appear only when the global inventory setting allows
            ' them. Each is shown only for a slot whose entry type text reads "Predefined".
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = True Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then RBP1.Visible = True
                If txtEntryType2.TextBox1.Text = "Predefined" Then RBP2.Visible = True
                If txtEntryType3.TextBox1.Text = "Predefined" Then RBP3.Visible = True
                If txtEntryType4.TextBox1.Text = "Predefined" Then RBP4.Visible = True
                If txtEntryType5.TextBox1.Text = "Predefined" Then RBP5.Visible = True
            End If
        Else
            txtPredefine1.Visible = False
            txtPredefine2.Visible = False
            txtPredefine3.Visible = False
            txtPredefine4.Visible = False
            txtPredefine5.Visible = False
            RBP1.Visible = False
            RBP2.Visible = False
            RBP3.Visible = False
            RBP4.Visible = False
            RBP5.Visible = False
            ' The image options are hidden here but never made visible anywhere in this method.
            RBImage1.Visible = False
            RBImage2.Visible = False
            RBImage3.Visible = False
            RBImage4.Visible = False
            RBImage5.Visible = False
        End If

        ' Checked is only ever set to True, never cleared, so a False flag leaves the option as it
        ' was. The options are set even while hidden, which keeps the loaded state if they are
        ' shown later.
        If udt.EnableHSNP1 = True Then RBP1.Checked = True
        If udt.EnableHSNP2 = True Then RBP2.Checked = True
        If udt.EnableHSNP3 = True Then RBP3.Checked = True
        If udt.EnableHSNP4 = True Then RBP4.Checked = True
        If udt.EnableHSNP5 = True Then RBP5.Checked = True


        If udt.EnableImage1 = True Then RBImage1.Checked = True
        If udt.EnableImage2 = True Then RBImage2.Checked = True
        If udt.EnableImage3 = True Then RBImage3.Checked = True
        If udt.EnableImage4 = True Then RBImage4.Checked = True
        If udt.EnableImage5 = True Then RBImage5.Checked = True

        ' Predefined parameter codes are turned into names through MasterCode2ParaName for all
        ' five slots, whether or not their boxes are visible.
        txtPredefine1.TextBox1.Text = C_MS.MasterCode2ParaName(udt.ParameterPredifine1)
        txtPredefine2.TextBox1.Text = C_MS.MasterCode2ParaName(udt.ParameterPredifine2)
        txtPredefine3.TextBox1.Text = C_MS.MasterCode2ParaName(udt.ParameterPredifine3)
        txtPredefine4.TextBox1.Text = C_MS.MasterCode2ParaName(udt.ParameterPredifine4)
        txtPredefine5.TextBox1.Text = C_MS.MasterCode2ParaName(udt.ParameterPredifine5)


        ' Grid setting 0 becomes "Not Required", 1 "Normal" and 2 "Columner"; other values leave
        ' the text unchanged.
        If udt.MaintainParaGridSetting = 0 Then txtParamterConfig.TextBox1.Text = "Not Required"
        If udt.MaintainParaGridSetting = 1 Then txtParamterConfig.TextBox1.Text = "Normal"
        If udt.MaintainParaGridSetting = 2 Then txtParamterConfig.TextBox1.Text = "Columner"


        If udt.MaintainParaGridSetting = 0 Then txtParamterConfig.ListBox1.Text = "Not Required"
        If udt.MaintainParaGridSetting = 1 Then txtParamterConfig.ListBox1.Text = "Normal"
        If udt.MaintainParaGridSetting = 2 Then txtParamterConfig.ListBox1.Text = "Columner"


        ' The parameter configuration button appears only for the "Columner" setting, for example
        ' MaintainParaGridSetting = 2.
        If txtParamterConfig.TextBox1.Text = "Columner" Then
            cmdParaConfig.Visible = True
        Else
            cmdParaConfig.Visible = False
        End If


        ' This block decides the final state of the auto-alias controls and overrides the
        ' fixed-length pass above. For example, with EnableAutoAlias N and FixLength Y, the
        ' earlier pass showed the total-length and padding boxes and this block hides them again.
        ' Only when auto alias is Y does the fixed-length flag decide them.
        If txtEnableAutoAlias.TextBox1.Text = "Y" Then
            Label29.Enabled = True
            Label28.Enabled = True
            Label27.Enabled = True
            Label26.Enabled = True

            txtPrefix.Visible = True
            txtSuffix.Visible = True
            txtStartingNumber.Visible = True
            txtFixLength.Visible = True

            If txtFixLength.TextBox1.Text = "Y" Then
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
                Label24.Enabled = True
                Label25.Enabled = True
            Else
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
                Label24.Enabled = False
                Label25.Enabled = False
            End If
            Label16.Enabled = True
            ApplicableAllSubGrp.Visible = True
        Else
            Label29.Enabled = False
            Label28.Enabled = False
            Label27.Enabled = False
            Label26.Enabled = False
            txtPrefix.Visible = False
            txtSuffix.Visible = False
            txtStartingNumber.Visible = False
            txtFixLength.Visible = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            Label24.Enabled = False
            Label25.Enabled = False
            Label16.Enabled = False
            ApplicableAllSubGrp.Visible = False
        End If


        ' The BCN flag text is set independently of the UBC/Batch choice below.
        txtEnableBCN.TextBox1.Text = MasterTrueFalse2YesNo(udt.EnableBCN)

        ' MaintainUBCBatch 0 becomes "BCN", 1 "Batch" and 2 "None", written to both picker parts;
        ' other values change nothing.
        If udt.MaintainUBCBatch = 0 Then txtUBCBatch.TextBox1.Text = "BCN"
        If udt.MaintainUBCBatch = 0 Then txtUBCBatch.ListBox1.Text = "BCN"
        If udt.MaintainUBCBatch = 1 Then txtUBCBatch.TextBox1.Text = "Batch"
        If udt.MaintainUBCBatch = 1 Then txtUBCBatch.ListBox1.Text = "Batch"
        If udt.MaintainUBCBatch = 2 Then txtUBCBatch.TextBox1.Text = "None"
        If udt.MaintainUBCBatch = 2 Then txtUBCBatch.ListBox1.Text = "None"


        ' Setting this value after the visibility decision above is harmless, because that
        ' decision reads the auto-alias text and not this one.
        ApplicableAllSubGrp.TextBox1.Text = MasterTrueFalse2YesNo(udt.EnableAppAllSubGrp)

        txtSPCalConfig.TextBox1.Text = MasterTrueFalse2YesNo(udt.EnableSPCalConfig)

        ' Uses the same list-position scheme as the optional-field option. The resulting text is
        ' later compared with "Formula", so the list entry at that position must read exactly
        ' "Formula" for the formula layout to be used.
        txtProfitBasis.ListBox1.SelectedIndex = udt.ProfitBasis
        txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text

        txtPurcPriceBasis.ListBox1.SelectedIndex = udt.PurchasePriceBasis
        txtPurcPriceBasis.TextBox1.Text = txtPurcPriceBasis.ListBox1.Text

        txtRoundOff.ListBox1.SelectedIndex = udt.RoundOff
        txtRoundOff.TextBox1.Text = txtRoundOff.ListBox1.Text

        ' Formatted through KPCurrencyFormat with 2 as its second argument, and shown whether or
        ' not the field ends up visible.
        txtRoundOffNear.TextBox1.Text = KPCurrencyFormat(udt.RoundOffNear, 2)

        ' Picks how many sale-price slots to show and whether each slot shows a formula box or a
        ' value box. Slot 1 is Label33, txtValues and txtFormula; slot 2 is Label19, txtValues2
        ' and txtFormula1; slot 3 is Label37, txtValues3 and txtFormula2. For a count n, the first
        ' n labels are enabled and the first n boxes of one kind are shown, with everything else
        ' hidden.
        If txtSPCalConfig.TextBox1.Text = "Y" Then
            ' Item-based calculation always uses one slot and does not consult any global
            ' price-field count.
            If udt.CalcuationType = 0 Then
                txtcalType.TextBox1.Text = "Item Based"
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf udt.CalcuationType = 1 Then
                ' Serial-number-based calculation takes its slot count from the serial-number
                ' config. A count other than 1, 2 or 3 leaves all slot controls as they were.
                txtcalType.TextBox1.Text = "Serial No Based"
                If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False

                        txtFormula.Visible = True
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If

                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = True
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = True
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                End If
            ElseIf udt.CalcuationType = 2 Then
                ' Parameter-based calculation takes its slot count from the parameter config.
                ' Example: NumberofPriceFld = 2 with basis "Formula" shows txtFormula and
                ' txtFormula1, hides every value box and txtFormula2, and disables Label37.
                txtcalType.TextBox1.Text = "Parameter Based"
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = True
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = True
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                End If
            ElseIf udt.CalcuationType = 3 Then
                ' MRP-based calculation takes its slot count from the MRP config's
                ' NoofSalePriceFld and follows the same 1/2/3 layout rules.
                txtcalType.TextBox1.Text = "MRP Based"
                If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = True
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = True
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                End If
            ElseIf udt.CalcuationType = 4 Then
                ' Batch-based calculation takes its slot count from the batch config's PriceFld.
                txtcalType.TextBox1.Text = "Batch Based"
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = True
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = True
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                End If
            ElseIf udt.CalcuationType = 5 Then
                ' Bundle-based calculation takes its slot count from the bundle config's
                ' BundlePriceFld. A CalcuationType outside 0 to 5 matches no branch, which leaves
                ' txtcalType's text and all slot controls unchanged.
                txtcalType.TextBox1.Text = "Bundle Based"
                If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = False
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = False
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    If txtProfitBasis.TextBox1.Text = "Formula" Then
                        txtValues.Visible = False
                        txtValues2.Visible = False
                        txtValues3.Visible = False
                        txtFormula.Visible = True
                        txtFormula1.Visible = True
                        txtFormula2.Visible = True
                    Else
                        txtValues.Visible = True
                        txtValues2.Visible = True
                        txtValues3.Visible = True
                        txtFormula.Visible = False
                        txtFormula1.Visible = False
                        txtFormula2.Visible = False
                    End If
                End If
            End If
            ' The shared calculation settings are shown for any calculation type once the SP
            ' calculation config is Y, even when no type branch matched.
            txtcalType.Visible = True
            txtProfitBasis.Visible = True
            txtPurcPriceBasis.Visible = True
            txtRoundOff.Visible = True
            txtRoundOffNear.Visible = True
            Label35.Enabled = True
            Label34.Enabled = True
            Label32.Enabled = True
            Label31.Enabled = True
            Label30.Enabled = True
        Else
            ' With SP calculation off, every calculation control is hidden, including all three
            ' slots, whatever the calculation type.
            txtcalType.Visible = False
            txtProfitBasis.Visible = False
            txtPurcPriceBasis.Visible = False
            txtRoundOff.Visible = False
            txtRoundOffNear.Visible = False
            Label35.Enabled = False
            Label34.Enabled = False
            Label32.Enabled = False
            Label31.Enabled = False
            Label30.Enabled = False
            Label33.Enabled = False
            txtValues.Visible = False
            Label19.Enabled = False
            txtValues2.Visible = False
            Label37.Enabled = False
            txtValues3.Visible = False
            txtFormula.Visible = False
            txtFormula1.Visible = False
            txtFormula2.Visible = False
        End If


        ' The stored formulas map one step down in the control names: Formula1 goes to txtFormula,
        ' Formula2 to txtFormula1 and Formula3 to txtFormula2. All formula and value texts are
        ' filled even when hidden, so the loaded data is already there if the layout changes
        ' later.
        txtFormula.TextBox1.Text = udt.Formula1
        txtFormula1.TextBox1.Text = udt.Formula2
        txtFormula2.TextBox1.Text = udt.Formula3

        txtValues.TextBox1.Text = KPCurrencyFormat(udt.Values, 2)
        txtValues2.TextBox1.Text = KPCurrencyFormat(udt.Values1, 2)
        txtValues3.TextBox1.Text = KPCurrencyFormat(udt.Values2, 2)


        ' Gives the three slot labels captions that match the chosen basis. This is done
        ' regardless of how many slots are enabled.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            Label33.Text = "Formula 1"
            Label19.Text = "Formula 2"
            Label37.Text = "Formula 3"
        Else
            Label33.Text = "Value for Sale Price 1"
            Label19.Text = "Value for Sale Price 2"
            Label37.Text = "Value for Sale Price 3"
        End If
        ' Both general settings must be on for the audit caption to appear. The caption takes the
        ' form "(Added By - user date  ;   Modify By - user date)", and either part is left out
        ' when its query finds no row.
        If (GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster And GlobalConstant.ConfGeneralVij.EnableDataCheckList) Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            q = New ADODB.Recordset
            q.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim SqlStr As String
            SqlStr = "select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & ""
            ' Only the first row's fields are read; RecordCount > 0 just tests that the master has
            ' an add entry.
            q = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            If q.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & q.Fields("username").Value & "  " & q.Fields("entrydate").Value
            End If
            q.Close()
            ' After the "(" and one add entry the caption is far longer than 5 characters, while
            ' "(" alone is not. So the separator is appended only when the add query found a row.
            ' Example: with no add row and one modify row, the result is "( Modify By - user
            ' date)", and with neither the result is "()".
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Sorting by entrydate1 descending and taking top 1 keeps only the most recent
            ' modification entry.
            SqlStr = "select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc"
            q = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            If q.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & q.Fields("username").Value & "  " & q.Fields("entrydate").Value
            End If
            ' Closed before the method returns; the caption keeps the text already copied from the
            ' recordset.
            q.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub


End Class
