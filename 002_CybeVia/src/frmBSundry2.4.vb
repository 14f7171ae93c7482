' Validates the bill sundry master form and saves it when the user clicks Save. The record is
' built field by field from the form's text and list controls, translating display labels into
' numeric codes and looking up account names through C_MS. The finished record goes to
' C_MConfig.SetBillSundryMaster. Validation runs in a fixed order: modify permission, tax-account
' group, blank name, duplicate name, then a Yes/No confirmation. Each failed check shows frmMsgOk
' and exits before anything is saved. After saving, the form either closes and hands the name back
' to its caller, or clears itself for another entry.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class frmBSundry2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes nothing until every guard and the confirmation have passed. The shared flag
    ''' YesNoClick is reset to 0 before each dialog, so a stale answer from an earlier dialog cannot
    ''' be read as a reply.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Collects every field of the master and is passed whole to SetBillSundryMaster. Fields
        ' that none of the label chains below match are not assigned by this method.
        Dim Temp1 As GALRAZO.MasterConfig.udtMasterBillSundry

        ' A ModMasterCode above zero means an existing master is being edited. Users without
        ' BillSundry_Modify are stopped only in that case, so new masters (code 0) still pass this
        ' check.
        If (Not ConfUserControl.MasterDetails.BillSundry_Modify) And (ModMasterCode > 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' For the GST and GST-cess natures, each posting account that is visible must resolve to
        ' parent group code 118. The sale field is checked before the purchase field, and focus
        ' moves to the first one that fails. Hidden posting fields are not checked.
        If txtBSNature.TextBox1.Text = "CGST" Or txtBSNature.TextBox1.Text = "SGST" Or txtBSNature.TextBox1.Text = "IGST" Or txtBSNature.TextBox1.Text = "Cess on GST" Or txtBSNature.TextBox1.Text = "Add. Cess on GST" Then
            If txtSaleHeadPost.Visible = True Then
                If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtSaleHeadPost.TextBox1.Text, 2, 0)) <> 118 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Tax Mismatch"
                    frmMsgOk.lblMsg.Text = "Tax Type Mismatch in Bill sundry nature and account group."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtSaleHeadPost.Focus()
                    Exit Sub
                End If
            End If

            If txtPurcHeadPost.Visible = True Then
                If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtPurcHeadPost.TextBox1.Text, 2, 0)) <> 118 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Tax Mismatch"
                    frmMsgOk.lblMsg.Text = "Tax Type Mismatch in Bill sundry nature and account group."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtPurcHeadPost.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Trim makes a name made only of spaces count as blank. Save is re-enabled so the user can
        ' correct the name and retry.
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

        ' A name that already resolves to a code is rejected only when that code differs from the
        ' master being edited. For example, editing code 15 with a name that resolves to 15
        ' passes, but a name that resolves to 22 is rejected. Both sides of And are always
        ' evaluated, so the lookup runs twice.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 9, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 9, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        End If

        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' The Yes/No form leaves its answer in YesNoClick. Zero (still the reset value) or Escape
        ' cancels the save with nothing written.
        If YesNoClick = 0 Or YesNoClick = Keys.Escape Then Exit Sub
        refreshTest = False

        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' ModMasterCode is carried into the record, so zero here means a new master and a positive
        ' value means the existing master with that code.
        Temp1.MasterCode = ModMasterCode
        Temp1.AliasName = txtAlias.TextBox1.Text
        Temp1.Name = txtName.TextBox1.Text
        Temp1.PrintName = txtPrintName.TextBox1.Text
        ' The stored Type is the position in the list, not its text, so reordering the list items
        ' changes what gets saved.
        Temp1.Type = txtBSType.ListBox1.SelectedIndex

        ' Maps the nature label to its stored code from 0 to 20, for example "IGST" gives 6 and
        ' "TCS" gives 20. The label must match exactly, including case and punctuation.
        If txtBSNature.TextBox1.Text = "Others" Then
            Temp1.Nature = 0
        End If
        If txtBSNature.TextBox1.Text = "VAT" Then
            Temp1.Nature = 1
        End If
        If txtBSNature.TextBox1.Text = "CST" Then
            Temp1.Nature = 2
        End If
        If txtBSNature.TextBox1.Text = "Add. Tax/Schg. on VAT" Then
            Temp1.Nature = 3
        End If
        If txtBSNature.TextBox1.Text = "CGST" Then
            Temp1.Nature = 4
        End If
        If txtBSNature.TextBox1.Text = "SGST" Then
            Temp1.Nature = 5
        End If
        If txtBSNature.TextBox1.Text = "IGST" Then
            Temp1.Nature = 6
        End If
        ' Codes 7 and 8 are shared between two label sets. When GSTType is "VAT", only the "Cess
        ' on VAT" labels produce them; otherwise only the "Cess on GST" labels do. A label from
        ' the other set leaves Nature unassigned.
        If CompanyInfoIxdatix.GSTType <> "VAT" Then
            If txtBSNature.TextBox1.Text = "Cess on GST" Then
                Temp1.Nature = 7
            End If
            If txtBSNature.TextBox1.Text = "Add. Cess on GST" Then
                Temp1.Nature = 8
            End If
        Else
            If txtBSNature.TextBox1.Text = "Cess on VAT" Then
                Temp1.Nature = 7
            End If
            If txtBSNature.TextBox1.Text = "Add. Cess on VAT" Then
                Temp1.Nature = 8
            End If
        End If

        If txtBSNature.TextBox1.Text = "BED" Then
            Temp1.Nature = 9
        End If
        If txtBSNature.TextBox1.Text = "OED" Then
            Temp1.Nature = 10
        End If
        If txtBSNature.TextBox1.Text = "Edu. Cess on Excise" Then
            Temp1.Nature = 11
        End If
        If txtBSNature.TextBox1.Text = "SHE Cess on Excise" Then
            Temp1.Nature = 12
        End If
        If txtBSNature.TextBox1.Text = "Service Tax" Then
            Temp1.Nature = 13
        End If
        If txtBSNature.TextBox1.Text = "SBC on Service Tax" Then
            Temp1.Nature = 14
        End If
        If txtBSNature.TextBox1.Text = "KKC on Service Tax" Then
            Temp1.Nature = 15
        End If
        If txtBSNature.TextBox1.Text = "Edu. Cess on Service Tax" Then
            Temp1.Nature = 16
        End If
        If txtBSNature.TextBox1.Text = "SHE Cess on Service Tax" Then
            Temp1.Nature = 17
        End If
        If txtBSNature.TextBox1.Text = "Discount" Then
            Temp1.Nature = 18
        End If
        If txtBSNature.TextBox1.Text = "Cost of Production" Then
            Temp1.Nature = 19
        End If
        If txtBSNature.TextBox1.Text = "TCS" Then
            Temp1.Nature = 20
        End If

        ' The default value field must hold numeric text. CDbl raises an InvalidCastException
        ' otherwise, and at that point nothing has been saved.
        Temp1.DefaultValue = CDbl(txtDefValue.TextBox1.Text)
        Temp1.SubTotalHeading = txtSubTotalHeading.TextBox1.Text
        Temp1.AffectGoodsInSale = MasterYesNo2TrueFalse(txtCGinSale.TextBox1.Text)
        Temp1.AffectGoodsInPurchase = MasterYesNo2TrueFalse(txtCGinPurc.TextBox1.Text)
        Temp1.AffectGoodsInMatIssue = MasterYesNo2TrueFalse(txtCGinMI.TextBox1.Text)
        Temp1.AffectGoodsInMatReceipt = MasterYesNo2TrueFalse(txtCGinMR.TextBox1.Text)
        Temp1.AffectGoodsInStkTransfer = MasterYesNo2TrueFalse(txtCGinSTrans.TextBox1.Text)
        Temp1.AffectGoodsInStkJournal = MasterYesNo2TrueFalse(txtCGinSJrnl.TextBox1.Text)
        Temp1.AffectGoodsInStkProduction = MasterYesNo2TrueFalse(txtCGinSProd.TextBox1.Text)
        Temp1.AffectGoodsInInternalChallan = MasterYesNo2TrueFalse(txtCGinInternChallan.TextBox1.Text)
        Temp1.SaleAffectAccounting = MasterYesNo2TrueFalse(txtAffSale.TextBox1.Text)
        Temp1.SaleAdjustInAmt = MasterYesNo2TrueFalse(txtAdjSaleAmt.TextBox1.Text)
        Temp1.SaleSpcAccHere = MasterYesNo2TrueFalse(txtSpcSaleAcc.TextBox1.Text)
        ' Adjusting the sale amount forces the sale account to be specified here, whatever that
        ' field says.
        If Temp1.SaleAdjustInAmt = True Then Temp1.SaleSpcAccHere = True
        ' Account names have apostrophes doubled before the lookup. The same is done for every
        ' posting-account lookup in this method.
        Temp1.SaleAccHeadPost = C_MS.MasterName2Code(txtSaleHeadPost.TextBox1.Text.Replace("'", "''"), 2, 0)

        Temp1.SaleAdjustPartyAmt = MasterYesNo2TrueFalse(txtAdjPartySale.TextBox1.Text)
        Temp1.SaleSpcPartyHere = MasterYesNo2TrueFalse(txtSpcPartyHere.TextBox1.Text)
        ' In the same way, adjusting the party amount forces the party to be specified here.
        If Temp1.SaleAdjustPartyAmt = True Then
            Temp1.SaleSpcPartyHere = True
        End If
        Temp1.SalePartyHeadPost = C_MS.MasterName2Code(txtPartyHeadPost.TextBox1.Text.Replace("'", "''"), 2, 0)

        Temp1.SalePostOver = MasterYesNo2TrueFalse(txtPostOverSale.TextBox1.Text)
        ' The calculation account is looked up with type argument 9, the same kind of lookup the
        ' duplicate-name check uses, rather than the 2 used for posting accounts.
        Temp1.BSCalAccount = C_MS.MasterName2Code(txtAccCalOn.TextBox1.Text.Replace("'", "''"), 9, 0)

        Temp1.PurAffectAccounting = MasterYesNo2TrueFalse(txtAffPurc.TextBox1.Text)
        Temp1.PurAdjustInAmt = MasterYesNo2TrueFalse(txtAdjPurcAmt.TextBox1.Text)
        Temp1.PurSpcAccHere = MasterYesNo2TrueFalse(txtSpcPurcAcc.TextBox1.Text)
        Temp1.PurAccHeadPost = C_MS.MasterName2Code(txtPurcHeadPost.TextBox1.Text.Replace("'", "''"), 2, 0)

        Temp1.PurAdjustPartyAmt = MasterYesNo2TrueFalse(txtAdjPartyPurc.TextBox1.Text)
        Temp1.PurSpcPartyHere = MasterYesNo2TrueFalse(txtSpcPartyPurcHere.TextBox1.Text)
        Temp1.PurPartyHeadPost = C_MS.MasterName2Code(txtPartyHeadPurPost.TextBox1.Text.Replace("'", "''"), 2, 0)
        Temp1.PurPostOver = MasterYesNo2TrueFalse(txtPostOverPurc.TextBox1.Text)

        ' The fed-as label is compared against each constant in turn, and the first match wins. A
        ' label outside the seven listed leaves BSFedAs unassigned.
        If txtAmtFedAs.TextBox1.Text = "Absolute Amount" Then
            Temp1.BSFedAs = GlobalConstant.BSFedAs_AbsoluteAmount
        Else
            If txtAmtFedAs.TextBox1.Text = "Per Main Qty." Then
                Temp1.BSFedAs = GlobalConstant.BSFedAs_PerMainQty
            Else
                If txtAmtFedAs.TextBox1.Text = "Per Alt. Qty." Then
                    Temp1.BSFedAs = GlobalConstant.BSFedAs_PerAltQty
                Else
                    If txtAmtFedAs.TextBox1.Text = "Percentage" Then
                        Temp1.BSFedAs = GlobalConstant.BSFedAs_Percentage
                    Else
                        If txtAmtFedAs.TextBox1.Text = "Per Packing Qty." Then
                            Temp1.BSFedAs = GlobalConstant.BSFedAs_PerPackingQty
                        Else
                            If txtAmtFedAs.TextBox1.Text = "Per Sub Qty." Then
                                Temp1.BSFedAs = GlobalConstant.BSFedAs_PerSubQty
                            Else
                                If txtAmtFedAs.TextBox1.Text = "Amount Equal To." Then
                                    Temp1.BSFedAs = GlobalConstant.BSFedAs_AmountEqualTo
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' A hidden or disabled percentage-base field defaults to Nett Bill Amount. The chain below
        ' still reads that field's text regardless of visibility, so a matching label overrides
        ' this default.
        If txtPerAppOn.Visible = False Or txtPerAppOn.Enabled = False Then
            Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_NettBillAmount
        End If


        ' Maps the percentage-base label to its GlobalConstant value. An unmatched label keeps
        ' whatever the previous step set.
        If txtPerAppOn.TextBox1.Text = "Nett Bill Amount" Then
            Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_NettBillAmount
        Else
            If txtPerAppOn.TextBox1.Text = "Items Basic Amount" Then
                Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_ItemsBasicAmount
            Else
                If txtPerAppOn.TextBox1.Text = "MRP Grand total" Then
                    Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_MRPGrandtotal
                Else
                    If txtPerAppOn.TextBox1.Text = "Taxable Amount" Then
                        Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_TaxableAmount
                    Else
                        If txtPerAppOn.TextBox1.Text = "Previous Bill Sundry Amount" Then
                            Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_PreviousBSunAmount
                        Else
                            If txtPerAppOn.TextBox1.Text = "Other Bill Sundry" Then
                                Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_OtherBillSundry
                            Else
                                If txtPerAppOn.TextBox1.Text = "Notional Amount" Then
                                    Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_NotionalAmount
                                Else
                                    If txtPerAppOn.TextBox1.Text = "Selective Total" Then
                                        Temp1.BSPercentAppliedOn = GlobalConstant.BSPerAppOn_Selective
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' When the stored percentage base is anything other than 7, every selective-total flag is
        ' forced to "N" on screen. This happens before the flags are read, so the saved record
        ' then holds False for all of them.
        If Temp1.BSPercentAppliedOn <> 7 Then

            TxtSelListAmt.TextBox1.Text = "N"
            TxtSelTaxAmt.TextBox1.Text = "N"
            TxtSelItmMrp.TextBox1.Text = "N"
            TxtSelDiscAmt1.TextBox1.Text = "N"
            TxtSelDiscAmt2.TextBox1.Text = "N"
            TxtSelDiscAmt3.TextBox1.Text = "N"
            TxtSelDiscAmt4.TextBox1.Text = "N"
            TxtSelDiscAmt5.TextBox1.Text = "N"
            TxtSelMarkAmt1.TextBox1.Text = "N"
            TxtSelMarkAmt2.TextBox1.Text = "N"
            TxtSelMarkAmt3.TextBox1.Text = "N"
            TxtSelMarkAmt4.TextBox1.Text = "N"
            TxtSelMarkAmt5.TextBox1.Text = "N"
            TxtSelNotionalAmt.TextBox1.Text = "N"
            TxtSelSurAmt.TextBox1.Text = "N"
            TxtSelAcessAmt.TextBox1.Text = "N"

        End If

        ' The selective flags are read from the controls after the reset above, so they reflect
        ' either the user's choices or the forced "N".
        Temp1.EnableSelectiveListAmt = MasterYesNo2TrueFalse(TxtSelListAmt.TextBox1.Text)
        Temp1.EnableSelectiveTaxAmt = MasterYesNo2TrueFalse(TxtSelTaxAmt.TextBox1.Text)
        Temp1.EnableSelectiveItmMrp = MasterYesNo2TrueFalse(TxtSelItmMrp.TextBox1.Text)
        Temp1.EnableSelectiveDiscAmt1 = MasterYesNo2TrueFalse(TxtSelDiscAmt1.TextBox1.Text)
        Temp1.EnableSelectiveDiscAmt2 = MasterYesNo2TrueFalse(TxtSelDiscAmt2.TextBox1.Text)
        Temp1.EnableSelectiveDiscAmt3 = MasterYesNo2TrueFalse(TxtSelDiscAmt3.TextBox1.Text)
        Temp1.EnableSelectiveDiscAmt4 = MasterYesNo2TrueFalse(TxtSelDiscAmt4.TextBox1.Text)
        Temp1.EnableSelectiveDiscAmt5 = MasterYesNo2TrueFalse(TxtSelDiscAmt5.TextBox1.Text)
        Temp1.EnableSelectiveMarkAmt1 = MasterYesNo2TrueFalse(TxtSelMarkAmt1.TextBox1.Text)
        Temp1.EnableSelectiveMarkAmt2 = MasterYesNo2TrueFalse(TxtSelMarkAmt2.TextBox1.Text)
        Temp1.EnableSelectiveMarkAmt3 = MasterYesNo2TrueFalse(TxtSelMarkAmt3.TextBox1.Text)
        Temp1.EnableSelectiveMarkAmt4 = MasterYesNo2TrueFalse(TxtSelMarkAmt4.TextBox1.Text)
        Temp1.EnableSelectiveMarkAmt5 = MasterYesNo2TrueFalse(TxtSelMarkAmt5.TextBox1.Text)
        Temp1.EnableSelectiveNotionalAmt = MasterYesNo2TrueFalse(TxtSelNotionalAmt.TextBox1.Text)
        Temp1.EnableSelectiveSurAmt = MasterYesNo2TrueFalse(TxtSelSurAmt.TextBox1.Text)
        Temp1.EnableSelectiveAcessAmt = MasterYesNo2TrueFalse(TxtSelAcessAmt.TextBox1.Text)
        ' The previous bill sundry number must be numeric text that fits a Long, or CLng raises an
        ' exception before the save.
        Temp1.PrvBSNo = CLng(txtPrvBSNo.TextBox1.Text)

        Temp1.ConsolidateBSAmt = MasterYesNo2TrueFalse(txtConsBSAmt.TextBox1.Text)
        Temp1.AccAffectMI = MasterYesNo2TrueFalse(txtAccAffectMI.TextBox1.Text)
        ' These side and specify-here settings are stored as list positions, in the same way as
        ' Type.
        Temp1.OtherSideMI = txtOtherMI.ListBox1.SelectedIndex
        Temp1.AccPostOtherMI = C_MS.MasterName2Code(txtAccPostOtherMI.TextBox1.Text.Replace("'", "''"), 2, 0)
        Temp1.AdjPartyMI = MasterYesNo2TrueFalse(txtAdjPartyMI.TextBox1.Text)
        Temp1.SpcHereMI = txtSpcHereMI.ListBox1.SelectedIndex
        Temp1.SpcAccHeadMI = C_MS.MasterName2Code(txtSpcAccHeadMI.TextBox1.Text.Replace("'", "''"), 2, 0)
        Temp1.AccMIPostover = MasterYesNo2TrueFalse(txtAccMIPostover.TextBox1.Text)
        Temp1.AccAffectRec = MasterYesNo2TrueFalse(txtAccAffectRec.TextBox1.Text)
        Temp1.OtherSideRec = txtOtherRec.ListBox1.SelectedIndex
        Temp1.AccPostOtherRec = C_MS.MasterName2Code(txtAccPostOtherRec.TextBox1.Text.Replace("'", "''"), 2, 0)
        Temp1.AdjPartyRec = MasterYesNo2TrueFalse(txtAdjPartyRec.TextBox1.Text)
        Temp1.SpcHereRec = txtSpcHereRec.ListBox1.SelectedIndex
        Temp1.SpcAccHeadRec = C_MS.MasterName2Code(txtSpcAccHeadRec.TextBox1.Text.Replace("'", "''"), 2, 0)
        Temp1.AccAffectStk = MasterYesNo2TrueFalse(txtAccAffectStk.TextBox1.Text)
        Temp1.OtherSideStk = txtOtherStk.ListBox1.SelectedIndex
        Temp1.AccPostOtherStk = C_MS.MasterName2Code(txtAccPostOtherStk.TextBox1.Text.Replace("'", "''"), 2, 0)
        Temp1.AdjPartyStk = MasterYesNo2TrueFalse(txtAdjPartyStk.TextBox1.Text)
        Temp1.SpcHereStk = txtSpcHereStk.ListBox1.SelectedIndex
        Temp1.SpcAccHeadStk = C_MS.MasterName2Code(txtSpcAccHeadStk.TextBox1.Text.Replace("'", "''"), 2, 0)
        ' The calculated-on and round-off limit values are list positions as well. The round-off
        ' nearest value is converted from text with CInt and must be integral numeric text.
        Temp1.BSCalculatedOn = txtBSCaluOn.ListBox1.SelectedIndex
        Temp1.RoundOffBS = MasterYesNo2TrueFalse(txtBSRoffAmt.TextBox1.Text)
        Temp1.RoundOffBSLimit = txtRoffLimit.ListBox1.SelectedIndex
        Temp1.RoundOffNearTo = CInt(txtBSRoffNear.TextBox1.Text)

        ' Save and Quit stay disabled while the record is written, so neither button can be
        ' clicked again during the save.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        txtName.Focus()
        ' Hands the record and the current user to the config layer; every guard has already
        ' passed by this point.
        C_MConfig.SetBillSundryMaster(Temp1, CurrentUser)
        loadProg()
        ' DoEvents lets the screen repaint after loadProg before the form is reset.
        Application.DoEvents()

        ' Only the name, the alias and the selective flags are cleared. All other fields keep
        ' their values as a starting point for the next master.
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        TxtSelListAmt.TextBox1.Text = "N"
        TxtSelTaxAmt.TextBox1.Text = "N"
        TxtSelItmMrp.TextBox1.Text = "N"
        TxtSelDiscAmt1.TextBox1.Text = "N"
        TxtSelDiscAmt2.TextBox1.Text = "N"
        TxtSelDiscAmt3.TextBox1.Text = "N"
        TxtSelDiscAmt4.TextBox1.Text = "N"
        TxtSelDiscAmt5.TextBox1.Text = "N"
        TxtSelMarkAmt1.TextBox1.Text = "N"
        TxtSelMarkAmt2.TextBox1.Text = "N"
        TxtSelMarkAmt3.TextBox1.Text = "N"
        TxtSelMarkAmt4.TextBox1.Text = "N"
        TxtSelMarkAmt5.TextBox1.Text = "N"
        TxtSelNotionalAmt.TextBox1.Text = "N"
        TxtSelSurAmt.TextBox1.Text = "N"
        TxtSelAcessAmt.TextBox1.Text = "N"

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        ' The progress bar on KpBackScreen1 is hidden once the reset is finished.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()

        ' After an edit, the saved name is passed back through Master_AltM and the form closes.
        ' Close does not leave this method, so the lines below still run.
        If ModMasterCode > 0 Then
            Master_AltM = Temp1.Name
            Me.Close()
        End If

        ' When the form was opened in F3 new mode, the new name is returned through Master_F3 and
        ' the flag is cleared so that later saves do not repeat this.
        If Master_F3New = True Then
            Master_F3 = Temp1.Name
            Master_F3New = False
            Me.Close()
        End If

        ' In plain new-entry mode the form stays open on its first tab with focus on the name,
        ' ready for the next master.
        Me.TabControl1.SelectTab(0)
        txtName.Focus()
    End Sub

End Class
