' Drives a data-entry form whose visible fields follow a chain of Y/N answers held in custom input
' controls, each of which exposes its text through an inner TextBox1. Most Text_Change handlers
' either recompute the whole layout by calling AllChangeSetting or toggle one dependent label and
' field pair directly, and some first force a dependent answer to a default before recomputing.
' The Validated handlers for name and alias look the entered text up as a master code through
' GlobalConstant.C_MS and report clashes through the shared frmMsgOk dialog, with
' CompInfo.YesNoClick reset to 0 before each dialog. Changing tabs moves focus to each page's
' first input, and quitting asks for confirmation through frmMsgYesNo.
Partial Class frmBSundry2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty handlers such as this one only bind to the control's event and change nothing on the
    ''' form.
    ''' </summary>
    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave

    End Sub

    Private Sub txtAmtFedAs_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmtFedAs.Leave

    End Sub

    Private Sub txtAmtFedAs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmtFedAs.Load

    End Sub

    Private Sub txtPerAppOn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerAppOn.Leave

    End Sub

    Private Sub txtPrvBSNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrvBSNo.Leave

    End Sub

    Private Sub txtName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_Change
        ' Copies the name into the print-name field on every text change, so a print name typed
        ' earlier is overwritten whenever the name is edited afterwards.
        txtPrintName.TextBox1.Text = txtName.TextBox1.Text
    End Sub

    Private Sub txtAffSale_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAffSale.Leave

    End Sub

    Private Sub txtAffSale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAffSale.Load

    End Sub

    Private Sub txtAffSale_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAffSale.Text_Change
        ' Any change to the sale answer recomputes the layout of every section, not only the sale
        ' one, because AllChangeSetting has no per-section entry point.
        AllChangeSetting()
    End Sub

    ''' <summary>
    ''' Recomputes visibility for five sections in turn: sale, purchase, and the sections driven by
    ''' txtAccAffectMI, txtAccAffectRec and txtAccAffectStk. Each section reads only its own
    ''' controls, so their order does not matter, but within a section later checks can overwrite
    ''' earlier ones. Fields hidden by an N answer are reset to fixed defaults, so reopening a
    ''' section shows those defaults rather than earlier entries. Text that is neither Y nor N in
    ''' txtAffSale or txtAffPurc leaves that section exactly as it was.
    ''' </summary>
    Private Sub AllChangeSetting()
        ' N closes the whole sale chain: both adjustment answers are forced to Y and both specify
        ' answers to N, which is the combination that keeps every dependent field hidden when the
        ' chain is reopened with Y.
        If txtAffSale.TextBox1.Text = "N" Then
            lblAdjSale.Enabled = False
            txtAdjSaleAmt.TextBox1.Text = "Y"
            txtAdjSaleAmt.Visible = False
            lblSpcAccSale.Enabled = False
            txtAdjPartySale.TextBox1.Text = "Y"
            txtAdjPartySale.Visible = False
            lblAccHeadSale.Enabled = False
            txtSaleHeadPost.Visible = False
            lblAdjSaleParty.Enabled = False
            txtSpcSaleAcc.TextBox1.Text = "N"
            txtSpcSaleAcc.Visible = False
            lblSalePartyAcc.Enabled = False
            txtSpcPartyHere.TextBox1.Text = "N"
            txtSpcPartyHere.Visible = False
            lblSaleAccPost.Enabled = False
            txtPartyHeadPost.Visible = False
        ElseIf txtAffSale.TextBox1.Text = "Y" Then
            lblAdjSale.Enabled = True
            txtAdjSaleAmt.Visible = True
            If txtAdjSaleAmt.TextBox1.Text = "Y" Then
                lblSpcAccSale.Enabled = False
                txtSpcSaleAcc.Visible = False
                lblAccHeadSale.Enabled = False
                txtSaleHeadPost.Visible = False
            Else
                lblSpcAccSale.Enabled = True
                txtSpcSaleAcc.Visible = True
                If txtSpcSaleAcc.TextBox1.Text = "Y" Then
                    lblAccHeadSale.Enabled = True
                    txtSaleHeadPost.Visible = True
                Else
                    lblAccHeadSale.Enabled = False
                    txtSaleHeadPost.Visible = False
                End If
            End If
            ' The party half of the sale chain is evaluated separately from the amount half above,
            ' so both halves can be open at the same time.
            lblAdjSaleParty.Enabled = True
            txtAdjPartySale.Visible = True
            If txtAdjPartySale.TextBox1.Text = "Y" Then
                lblSalePartyAcc.Enabled = False
                txtSpcPartyHere.Visible = False
                lblSaleAccPost.Enabled = False
                txtPartyHeadPost.Visible = False
            Else
                lblSalePartyAcc.Enabled = True
                txtSpcPartyHere.Visible = True
                If txtSpcPartyHere.TextBox1.Text = "Y" Then
                    lblSaleAccPost.Enabled = True
                    txtPartyHeadPost.Visible = True
                Else
                    lblSaleAccPost.Enabled = False
                    txtPartyHeadPost.Visible = False
                End If
            End If
        End If
        ' The purchase chain follows the sale chain's structure with its own controls and the same
        ' defaults when it is closed.
        If txtAffPurc.TextBox1.Text = "N" Then
            lblAdjPur.Enabled = False
            txtAdjPurcAmt.TextBox1.Text = "Y"
            txtAdjPurcAmt.Visible = False
            lblSpcAccPurc.Enabled = False
            txtSpcPurcAcc.TextBox1.Text = "N"
            txtSpcPurcAcc.Visible = False
            lblAccHeadPur.Enabled = False
            txtPurcHeadPost.Visible = False
            lblAdjPurParty.Enabled = False
            txtAdjPartyPurc.TextBox1.Text = "Y"
            txtAdjPartyPurc.Visible = False
            lblPurPartyAcc.Enabled = False
            txtSpcPartyPurcHere.TextBox1.Text = "N"
            txtSpcPartyPurcHere.Visible = False
            lblPurAccPost.Enabled = False
            txtPartyHeadPurPost.Visible = False
        ElseIf txtAffPurc.TextBox1.Text = "Y" Then
            lblAdjPur.Enabled = True
            txtAdjPurcAmt.Visible = True
            If txtAdjPurcAmt.TextBox1.Text = "Y" Then
                lblSpcAccPurc.Enabled = False
                txtSpcPurcAcc.Visible = False
                lblAccHeadPur.Enabled = False
                txtPurcHeadPost.Visible = False
            Else
                lblSpcAccPurc.Enabled = True
                txtSpcPurcAcc.Visible = True
                ' This tests for N where the sale chain tests for Y, so any other text, including
                ' an empty value, shows the purchase posting head.
                If txtSpcPurcAcc.TextBox1.Text = "N" Then
                    lblAccHeadPur.Enabled = False
                    txtPurcHeadPost.Visible = False
                Else
                    lblAccHeadPur.Enabled = True
                    txtPurcHeadPost.Visible = True
                End If
            End If
            lblAdjPurParty.Enabled = True
            txtAdjPartyPurc.Visible = True
            If txtAdjPartyPurc.TextBox1.Text = "Y" Then
                lblPurPartyAcc.Enabled = False
                txtSpcPartyPurcHere.Visible = False
                lblPurAccPost.Enabled = False
                txtPartyHeadPurPost.Visible = False
            Else
                lblPurPartyAcc.Enabled = True
                txtSpcPartyPurcHere.Visible = True
                ' As with the purchase amount half, only an explicit N hides the party posting
                ' head; any other text shows it.
                If txtSpcPartyPurcHere.TextBox1.Text = "N" Then
                    lblPurAccPost.Enabled = False
                    txtPartyHeadPurPost.Visible = False
                Else
                    lblPurAccPost.Enabled = True
                    txtPartyHeadPurPost.Visible = True
                End If
            End If
        End If

        ' N hides the rest of the section, forces the party adjustment answer to Y, and resets
        ' both account choices to their first option text, the same strings the Else branch
        ' compares against.
        If txtAccAffectMI.TextBox1.Text = "N" Then
            'Misc.And.Income
            txtOtherMI.Visible = False
            lblOtherMI.Enabled = False
            lblAccPostOtherMI.Enabled = False
            txtAccPostOtherMI.Visible = False
            txtAdjPartyMI.TextBox1.Text = "Y"
            lblAdjPartyMI.Enabled = False
            txtAdjPartyMI.Visible = False
            txtSpcHereMI.Visible = False
            lblSpcHereMI.Enabled = False
            lblSpcAccHeadMI.Enabled = False
            txtSpcAccHeadMI.Visible = False
            txtOtherMI.TextBox1.Text = "Specify Acc. Here"
            txtSpcHereMI.TextBox1.Text = "Specify Acc. in Voucher"
        Else
            'Misc.And.Income
            txtAccAffectMI.Visible = True
            lblAccAffectMI.Enabled = True
            txtOtherMI.Visible = True
            lblOtherMI.Enabled = True
            txtAdjPartyMI.Visible = True
            lblAdjPartyMI.Enabled = True
            lblSpcHereMI.Enabled = True
            ' Empty choice fields are seeded with their first option text so that the string
            ' comparisons below see a known value; choices the user has already made are kept.
            If Len(txtOtherMI.TextBox1.Text) = 0 Then txtOtherMI.TextBox1.Text = "Specify Acc. Here"
            txtSpcHereMI.Visible = True
            If Len(txtSpcHereMI.TextBox1.Text) = 0 Then txtSpcHereMI.TextBox1.Text = "Specify Acc. in Voucher"
            txtSpcHereMI.Visible = True
            ' The checks below run in sequence and several set the same controls, so the last one
            ' to touch a control decides its state. In effect, txtSpcAccHeadMI ends up visible
            ' only when txtSpcHereMI reads "Specify Acc. Here" and txtAdjPartyMI is not Y.
            If txtSpcHereMI.TextBox1.Text = "Specify Acc. in Voucher" Then
                lblSpcAccHeadMI.Enabled = False
                txtSpcAccHeadMI.Visible = False
            Else
                lblSpcAccHeadMI.Enabled = True
                txtSpcAccHeadMI.Visible = True
            End If
            ' The other-account posting field shows only while txtOtherMI holds exactly "Specify
            ' Acc. Here"; any other text, including the same words in a different case, hides it.
            If txtOtherMI.TextBox1.Text = "Specify Acc. Here" Then
                lblAccPostOtherMI.Enabled = True
                txtAccPostOtherMI.Visible = True
            Else
                lblAccPostOtherMI.Enabled = False
                txtAccPostOtherMI.Visible = False
            End If
            If txtSpcHereMI.TextBox1.Text = "Specify Acc. Here" Then
                lblSpcAccHeadMI.Enabled = True
                txtSpcAccHeadMI.Visible = True
            Else
                lblSpcAccHeadMI.Enabled = False
                txtSpcAccHeadMI.Visible = False
            End If
            ' A party adjustment of Y hides the party choice and its head regardless of the checks
            ' above; otherwise the choice field is shown and its head keeps the state the earlier
            ' checks gave it.
            If txtAdjPartyMI.TextBox1.Text = "Y" Then
                lblSpcHereMI.Enabled = False
                txtSpcHereMI.Visible = False
                lblSpcAccHeadMI.Enabled = False
                txtSpcAccHeadMI.Visible = False
            Else
                lblSpcHereMI.Enabled = True
                txtSpcHereMI.Visible = True
            End If
        End If

        ' The Rec section applies the same rules as the MI section to its own controls, including
        ' the reset to default option strings when it is N.
        If txtAccAffectRec.TextBox1.Text = "N" Then
            txtOtherRec.Visible = False
            lblOtherRec.Enabled = False
            txtAdjPartyRec.TextBox1.Text = "Y"
            lblAdjPartyRec.Enabled = False
            txtAdjPartyRec.Visible = False
            txtSpcHereRec.Visible = False
            lblSpcHereRec.Enabled = False
            lblSpcAccHeadRec.Enabled = False
            txtSpcAccHeadRec.Visible = False
            txtOtherRec.TextBox1.Text = "Specify Acc. Here"
            txtSpcHereRec.TextBox1.Text = "Specify Acc. in Voucher"
            txtAccPostOtherRec.Visible = False
            lblAccPostOtherRec.Enabled = False
        Else
            txtAccAffectRec.Visible = True
            lblAccAffectRec.Enabled = True
            txtOtherRec.Visible = True
            lblOtherRec.Enabled = True
            txtAdjPartyRec.Visible = True
            lblAdjPartyRec.Enabled = True
            lblSpcHereRec.Enabled = True
            ' An empty choice is seeded here just as in the MI section, so the comparisons below
            ' never see an empty string.
            If Len(txtOtherRec.TextBox1.Text) = 0 Then txtOtherRec.TextBox1.Text = "Specify Acc. Here"
            txtSpcHereRec.Visible = True
            If Len(txtSpcHereRec.TextBox1.Text) = 0 Then txtSpcHereRec.TextBox1.Text = "Specify Acc. in Voucher"
            txtSpcHereRec.Visible = True
            If txtSpcHereRec.TextBox1.Text = "Specify Acc. in Voucher" Then
                lblSpcAccHeadRec.Enabled = False
                txtSpcAccHeadRec.Visible = False
            Else
                lblSpcAccHeadRec.Enabled = True
                txtSpcAccHeadRec.Visible = True
            End If
            If txtOtherRec.TextBox1.Text = "Specify Acc. Here" Then
                lblAccPostOtherRec.Enabled = True
                txtAccPostOtherRec.Visible = True
            Else
                lblAccPostOtherRec.Enabled = False
                txtAccPostOtherRec.Visible = False
            End If
            If txtSpcHereRec.TextBox1.Text = "Specify Acc. Here" Then
                lblSpcAccHeadRec.Enabled = True
                txtSpcAccHeadRec.Visible = True
            Else
                lblSpcAccHeadRec.Enabled = False
                txtSpcAccHeadRec.Visible = False
            End If
            ' Runs last so that a party adjustment of Y overrides the txtSpcHereRec and head
            ' states set just above.
            If txtAdjPartyRec.TextBox1.Text = "Y" Then
                lblSpcHereRec.Enabled = False
                txtSpcHereRec.Visible = False
                lblSpcAccHeadRec.Enabled = False
                txtSpcAccHeadRec.Visible = False
            Else
                lblSpcHereRec.Enabled = True
                txtSpcHereRec.Visible = True
            End If
        End If

        ' The Stk section repeats the MI and Rec rules for its own controls.
        If txtAccAffectStk.TextBox1.Text = "N" Then
            txtOtherStk.Visible = False
            lblOtherStk.Enabled = False
            txtAdjPartyStk.TextBox1.Text = "Y"
            lblAdjPartyStk.Enabled = False
            txtAdjPartyStk.Visible = False
            txtSpcHereStk.Visible = False
            lblSpcHereStk.Enabled = False
            lblSpcAccHeadStk.Enabled = False
            txtSpcAccHeadStk.Visible = False
            txtOtherStk.TextBox1.Text = "Specify Acc. Here"
            txtSpcHereStk.TextBox1.Text = "Specify Acc. in Voucher"
            txtAccPostOtherStk.Visible = False
            lblAccPostOtherStk.Enabled = False
        Else
            txtAccAffectStk.Visible = True
            lblAccAffectStk.Enabled = True
            txtOtherStk.Visible = True
            lblOtherStk.Enabled = True
            txtAdjPartyStk.Visible = True
            lblAdjPartyStk.Enabled = True
            lblSpcHereStk.Enabled = True
            If Len(txtOtherStk.TextBox1.Text) = 0 Then txtOtherStk.TextBox1.Text = "Specify Acc. Here"
            txtSpcHereStk.Visible = True
            If Len(txtSpcHereStk.TextBox1.Text) = 0 Then txtSpcHereStk.TextBox1.Text = "Specify Acc. in Voucher"
            txtSpcHereStk.Visible = True
            If txtSpcHereStk.TextBox1.Text = "Specify Acc. in Voucher" Then
                lblSpcAccHeadStk.Enabled = False
                txtSpcAccHeadStk.Visible = False
            Else
                lblSpcAccHeadStk.Enabled = True
                txtSpcAccHeadStk.Visible = True
            End If
            If txtOtherStk.TextBox1.Text = "Specify Acc. Here" Then
                lblAccPostOtherStk.Enabled = True
                txtAccPostOtherStk.Visible = True
            Else
                lblAccPostOtherStk.Enabled = False
                txtAccPostOtherStk.Visible = False
            End If
            If txtSpcHereStk.TextBox1.Text = "Specify Acc. Here" Then
                lblSpcAccHeadStk.Enabled = True
                txtSpcAccHeadStk.Visible = True
            Else
                lblSpcAccHeadStk.Enabled = False
                txtSpcAccHeadStk.Visible = False
            End If
            ' As in the other sections, this final check decides whether the Stk party choice
            ' stays visible.
            If txtAdjPartyStk.TextBox1.Text = "Y" Then
                lblSpcHereStk.Enabled = False
                txtSpcHereStk.Visible = False
                lblSpcAccHeadStk.Enabled = False
                txtSpcAccHeadStk.Visible = False
            Else
                lblSpcHereStk.Enabled = True
                txtSpcHereStk.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing N for the sale amount adjustment forces the specify answer to Y before the
    ''' recompute, so the newly shown specify field opens with its posting head visible. Trace: N
    ''' sets txtSpcSaleAcc to Y, then AllChangeSetting takes the inner Else branch and shows
    ''' lblAccHeadSale and txtSaleHeadPost.
    ''' </summary>
    Private Sub txtAdjSaleAmt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjSaleAmt.Text_Change
        If txtAdjSaleAmt.TextBox1.Text = "N" Then txtSpcSaleAcc.TextBox1.Text = "Y"
        AllChangeSetting()
    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' The duplicate and alias checks are skipped entirely when CompInfo.bValidateTextBox is
        ' False.
        If CompInfo.bValidateTextBox = False Then Exit Sub
        Dim Msg As String
        ' Single quotes are doubled before each lookup, the usual escaping for a quoted SQL
        ' literal, and the same lookup can run up to three times. A name clashes when its code is
        ' positive and differs from ModMasterCode, so saving the record being modified under its
        ' own name is allowed; a code of 0 or less means not found.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), Type_Enum.MasterType.BSundry, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), Type_Enum.MasterType.BSundry, 0) Then
            ' A deactivated master still blocks the name; only the wording of the message changes.
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), Type_Enum.MasterType.BSundry, 0)) Then
                Msg = "Master Name Already Exists as Deactivated Master."
            Else
                Msg = "Master Name Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            ' ShowDialog blocks until the message is closed. The default instance is then
            ' disposed, so the next reference to frmMsgOk creates a fresh form.
            frmMsgOk.Dispose()
            ' Focus moves back to the name, but Validated cannot cancel the move, so the user can
            ' still leave the field with the clash in place.
            txtName.Focus()
        End If
        ' This check is independent of the duplicate check, so a duplicate name that also equals
        ' the alias shows two messages one after the other.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    Private Sub txtAlias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Load

    End Sub

    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim Msg As String
        ' Mirrors the name check but ignores the bValidateTextBox switch. VB And does not
        ' short-circuit, so the lookups still run on an empty alias; the empty test only keeps
        ' that case from being reported.
        If txtAlias.TextBox1.Text <> "" And GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), Type_Enum.MasterType.BSundry, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), Type_Enum.MasterType.BSundry, 0) Then
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), Type_Enum.MasterType.BSundry, 0)) Then
                Msg = "Master Alias Already Exists as Deactivated Master."
            Else
                Msg = "Master Alias Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        ' An empty alias never counts as equal to the name, even when the name is empty too.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    Private Sub txtSpcSaleAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcSaleAcc.Load

    End Sub

    Private Sub txtSpcSaleAcc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcSaleAcc.Text_Change
        ' Toggles only the posting head directly and does not call AllChangeSetting; any text
        ' other than N, including empty, shows it.
        If txtSpcSaleAcc.TextBox1.Text = "N" Then
            lblAccHeadSale.Enabled = False
            txtSaleHeadPost.Visible = False
        Else
            lblAccHeadSale.Enabled = True
            txtSaleHeadPost.Visible = True
        End If
    End Sub

    Private Sub txtSpcPurcAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcPurcAcc.Load

    End Sub

    Private Sub txtSpcPurcAcc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcPurcAcc.Text_Change
        If txtSpcPurcAcc.TextBox1.Text = "N" Then
            lblAccHeadPur.Enabled = False
            txtPurcHeadPost.Visible = False
        Else
            lblAccHeadPur.Enabled = True
            txtPurcHeadPost.Visible = True
        End If
    End Sub

    Private Sub txtAdjPartySale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjPartySale.Load

    End Sub

    ''' <summary>
    ''' N forces the party specify answer to Y, Y hides the party fields at once, and the recompute
    ''' then applies the full rule to every section.
    ''' </summary>
    Private Sub txtAdjPartySale_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjPartySale.Text_Change
        If txtAdjPartySale.TextBox1.Text = "N" Then txtSpcPartyHere.TextBox1.Text = "Y"
        If txtAdjPartySale.TextBox1.Text = "Y" Then
            lblSaleAccPost.Enabled = False
            txtPartyHeadPost.Visible = False
            lblSalePartyAcc.Enabled = False
            txtSpcPartyHere.Visible = False
        End If
        AllChangeSetting()
    End Sub

    Private Sub txtAdjPartyPurc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjPartyPurc.Load

    End Sub

    Private Sub txtAdjPartyPurc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjPartyPurc.Text_Change
        ' Same pattern as the sale party answer, but without the direct hiding, which is left
        ' entirely to AllChangeSetting.
        If txtAdjPartyPurc.TextBox1.Text = "N" Then txtSpcPartyPurcHere.TextBox1.Text = "Y"
        AllChangeSetting()
    End Sub

    Private Sub txtSpcPartyPurcHere_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcPartyPurcHere.Load

    End Sub

    Private Sub txtSpcPartyPurcHere_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcPartyPurcHere.Text_Change
        ' Only an explicit N hides the purchase party posting head, consistent with the purchase
        ' chain in AllChangeSetting.
        If txtSpcPartyPurcHere.TextBox1.Text = "N" Then
            txtPartyHeadPurPost.Visible = False
            lblPurAccPost.Enabled = False
        Else
            txtPartyHeadPurPost.Visible = True
            lblPurAccPost.Enabled = True
        End If
    End Sub

    Private Sub txtSpcPartyHere_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcPartyHere.Load

    End Sub

    Private Sub txtSpcPartyHere_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcPartyHere.Text_Change
        ' This direct toggle shows the head for any text other than N, while AllChangeSetting
        ' shows it only for Y, so the two can disagree until the next recompute.
        If txtSpcPartyHere.TextBox1.Text = "N" Then
            txtPartyHeadPost.Visible = False
            lblSaleAccPost.Enabled = False
        Else
            txtPartyHeadPost.Visible = True
            lblSaleAccPost.Enabled = True
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Each tab index moves focus to that page's first input. On the last three pages, when the
        ' first input is hidden the page's next button takes focus instead, since a hidden control
        ' cannot receive focus.
        If TabControl1.SelectedIndex = 0 Then
            txtDefValue.Focus()
        End If
        If TabControl1.SelectedIndex = 1 Then
            txtAffSale.Focus()
        End If
        If TabControl1.SelectedIndex = 2 Then
            txtCGinSale.Focus()
        End If
        If TabControl1.SelectedIndex = 3 Then
            If txtAccAffectMI.Visible = True Then
                txtAccAffectMI.Focus()
            Else
                cmdNextMI.Focus()
            End If
        End If

        If TabControl1.SelectedIndex = 4 Then
            If txtAccAffectRec.Visible = True Then
                txtAccAffectRec.Focus()
            Else
                cmdNextRec.Focus()
            End If
        End If

        If TabControl1.SelectedIndex = 5 Then
            If txtAccAffectStk.Visible = True Then
                txtAccAffectStk.Focus()
            Else
                cmdNextStk.Focus()
            End If
        End If
    End Sub

    Private Sub txtAdjPurcAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjPurcAmt.Load

    End Sub

    Private Sub txtAdjPurcAmt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjPurcAmt.Text_Change
        ' Updates the purchase specify pair directly instead of calling AllChangeSetting, with the
        ' same result as the purchase amount branch there. Trace: N forces txtSpcPurcAcc to Y, and
        ' because the head tests against N, lblAccHeadPur and txtPurcHeadPost become visible.
        If txtAdjPurcAmt.TextBox1.Text = "N" Then txtSpcPurcAcc.TextBox1.Text = "Y"
        If txtAdjPurcAmt.TextBox1.Text = "Y" Then
            lblSpcAccPurc.Enabled = False
            lblAccHeadPur.Enabled = False
            txtSpcPurcAcc.Visible = False
            txtPurcHeadPost.Visible = False
        Else
            lblSpcAccPurc.Enabled = True
            txtSpcPurcAcc.Visible = True
            lblAccHeadPur.Enabled = txtSpcPurcAcc.TextBox1.Text <> "N"
            txtPurcHeadPost.Visible = txtSpcPurcAcc.TextBox1.Text <> "N"
        End If
    End Sub

    Private Sub txtAffPurc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAffPurc.Load

    End Sub

    Private Sub txtAffPurc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAffPurc.Text_Change
        ' Any change to the purchase answer recomputes every section through AllChangeSetting,
        ' just as the sale answer does.
        AllChangeSetting()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Both globals are cleared before the question is asked, so they stay empty even if the
        ' user then chooses not to quit.
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' YesNoClick was set to 0 before the dialog opened; if it is still 0 afterwards the form
        ' stays open, and any other value closes it.
        If CompInfo.YesNoClick = 0 Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Tab indexes are zero-based, so 1 selects the second page and the handler below selects
        ' the third.
        TabControl1.SelectTab(1)
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub txtAmtFedAs_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmtFedAs.Text_Change

        ' Matches exact text. "Percentage" shows both the percentage and applies-on fields,
        ' "Amount Equal To." with its trailing period shows only applies-on, and anything else,
        ' including empty, hides both.
        If txtAmtFedAs.TextBox1.Text = "Percentage" Then
            lblPerOf.Enabled = True
            txtPerOf.Visible = True
            lblPer.Enabled = True
            lblPerAppOn.Enabled = True
            txtPerAppOn.Visible = True
        ElseIf txtAmtFedAs.TextBox1.Text = "Amount Equal To." Then
            lblPerOf.Enabled = False
            txtPerOf.Visible = False
            lblPer.Enabled = False
            lblPerAppOn.Enabled = True
            txtPerAppOn.Visible = True
        Else
            lblPerOf.Enabled = False
            txtPerOf.Visible = False
            lblPer.Enabled = False
            lblPerAppOn.Enabled = False
            txtPerAppOn.Visible = False
        End If
    End Sub

    Private Sub txtBSRoffAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSRoffAmt.Load

    End Sub

    Private Sub txtBSRoffAmt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSRoffAmt.Text_Change
        ' Any text other than N, including empty, shows the round-off limit and the nearest-to
        ' fields along with their labels.
        If txtBSRoffAmt.TextBox1.Text = "N" Then
            txtRoffLimit.Visible = False
            txtBSRoffNear.Visible = False
            lblBSNerTo.Enabled = False
            lblRoffType.Enabled = False
        Else
            txtRoffLimit.Visible = True
            lblBSNerTo.Enabled = True
            txtBSRoffNear.Visible = True
            lblRoffType.Enabled = True
        End If
    End Sub

    Private Sub txtAffMIAccounting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccAffectStk.Load

    End Sub
End Class
