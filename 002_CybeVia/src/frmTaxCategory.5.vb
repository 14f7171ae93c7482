' Validates, builds and saves a tax category master from this form's fields and its dated rate
' grid, then resets the form for another entry or closes it. cmdSave_Click runs the permission and
' field checks first, asks for confirmation, then fills one MasterConfig record (header fields
' plus one Info entry per grid row) and passes it to SetTaxCategoryMaster. The form-level flag
' bValidateTextBox is shared with txtName_Validated: saving clears it, which switches off the name
' checks that handler would otherwise repeat. The remaining handlers move between tabs or show and
' hide the basis and MRP controls as the user's choices change.
Imports GALRAZO
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim MstDet As MasterConfig.udtMasterTaxCategory
        Dim LastRow, idx As Integer
        ' The modify permission is checked only when an existing master is being edited
        ' (ModMasterCode > 0), so creating a new master is not blocked here.
        If NewGlobalConstant.ConfUserControl.MasterDetails.TaxCategory_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ''name must be filled
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Master Name is Blank. " : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtName.Focus() : cmdSave.Enabled = True
            Exit Sub
        End If


        ' A name is a duplicate only if it resolves to some code other than the one being edited.
        ' For example, editing master 7 under a name that resolves to 7 passes, but a name
        ' resolving to 9 is rejected. A new master has ModMasterCode 0, so any match rejects it.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 25, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 25, 0) Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Master Name Already Exists." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtName.Focus() : cmdSave.Enabled = True
            Exit Sub
        End If

        If txtType.TextBox1.Text = "" Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Type Name is Blank. " : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtType.Focus()
            Exit Sub
        End If

        ' The stock account is required only while its box is visible, so hidden layouts save
        ' without it.
        If txtStkAccount.TextBox1.Text = "" And txtStkAccount.Visible = True Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Stock Account Name is Blank. " : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtStkAccount.Focus()
            Exit Sub
        End If

        ' The dialog reports the user's answer through the shared YesNoClick, which is reset to 0
        ' first. Both 0 and 27 abort, so closing the dialog without an answer also cancels.
        YesNoClick = 0 : frmMsgYesNo.MsgImg.Image = My.Resources.save : frmMsgYesNo.lblTitle.Text = "Save ?" : frmMsgYesNo.lblMsg.Text = "Save this Master ?" : frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
        If YesNoClick = 27 Or YesNoClick = 0 Then
            txtName.Focus() : cmdSave.Enabled = True
            Exit Sub
        End If
        ' Save and Quit stay disabled until the end of the handler, so the save cannot be started
        ' twice or the form quit midway. They are re-enabled only if the form stays open.
        cmdSave.Enabled = False : cmdQuit.Enabled = False
        MstDet.MasterCode = ModMasterCode
        ' Type stores the list's selected index rather than its text, so the order of items in
        ' that list is what gets saved.
        MstDet.Type = txtType.ListBox1.SelectedIndex
        MstDet.Name = (txtName.TextBox1).Text
        MstDet.TaxIGST = txtIGSTRate.TextBox1.Text
        MstDet.TaxCGST = txtCGSTRate.TextBox1.Text
        MstDet.TaxSGST = txtSGSTRate.TextBox1.Text

        ' The zero-tax text maps to codes 0 to 4. Text matching none of the five labels leaves
        ' ZeroTaxType unassigned.
        If txtZeroTax.TextBox1.Text = "Exempt" Then MstDet.ZeroTaxType = 0
        If txtZeroTax.TextBox1.Text = "Zero Rated" Then MstDet.ZeroTaxType = 1
        If txtZeroTax.TextBox1.Text = "Nil Rated" Then MstDet.ZeroTaxType = 2
        If txtZeroTax.TextBox1.Text = "Non GST" Then MstDet.ZeroTaxType = 3
        If txtZeroTax.TextBox1.Text = "Taxable" Then MstDet.ZeroTaxType = 4


        MstDet.TaxOnMRP = MasterYesNo2TrueFalse(txtOnMRP.TextBox1.Text)
        MstDet.TaxChange = MasterYesNo2TrueFalse(txtChangeTax.TextBox1.Text)
        MstDet.TaxMRPName = txtTaxMRP.TextBox1.Text
        MstDet.BasisAmt = txtBasisAmt.TextBox1.Text
        MstDet.BasisIGST = txtBasisIGST.TextBox1.Text
        MstDet.BasisCGST = txtBasisCGST.TextBox1.Text
        MstDet.BasisSGST = txtBasisSGST.TextBox1.Text
        MstDet.CalTaxOn = txtCalTaxOn.TextBox1.Text
        MstDet.BasisAppOn = MasterString2Constant(txtBasisAppOn.TextBox1.Text)
        MstDet.BasisCondition = MasterString2Constant(txtBasisCondition.TextBox1.Text)
        ' The stock account is stored as a code looked up from its displayed name, not as the name
        ' itself.
        MstDet.StockAccount = GlobalConstant.C_MS.MasterName2Code(txtStkAccount.TextBox1.Text, 2, 0)
        MstDet.EnableCess = MasterYesNo2TrueFalse(txtSpecifyCess.TextBox1.Text)
        MstDet.SpecifyCessRate = txtCessPer.TextBox1.Text
        ' Cess basis labels map to codes 0 to 3 in this order. The same mapping is repeated below
        ' for additional cess and for each grid row, so all copies must stay in step if a label
        ' changes.
        If lstCessBasis.TextBox1.Text = "Percentage" Then MstDet.CessBasis = 0
        If lstCessBasis.TextBox1.Text = "Per Main Unit" Then MstDet.CessBasis = 1
        If lstCessBasis.TextBox1.Text = "Per Alt Unit" Then MstDet.CessBasis = 2
        If lstCessBasis.TextBox1.Text = "Per Sub Unit" Then MstDet.CessBasis = 3
        MstDet.EnableACess = MasterYesNo2TrueFalse(txtSpecifyACess.TextBox1.Text)
        MstDet.SpecifyACessRate = txtACessPer.TextBox1.Text
        If lstACessBasis.TextBox1.Text = "Percentage" Then MstDet.ACessBasis = 0
        If lstACessBasis.TextBox1.Text = "Per Main Unit" Then MstDet.ACessBasis = 1
        If lstACessBasis.TextBox1.Text = "Per Alt Unit" Then MstDet.ACessBasis = 2
        If lstACessBasis.TextBox1.Text = "Per Sub Unit" Then MstDet.ACessBasis = 3

        ' Additional cess depends on cess. When cess is off, the additional cess flag, rate and
        ' basis are forced to off and zero, whatever the user entered for them.
        If MstDet.EnableCess = False Then
            MstDet.EnableACess = False
            MstDet.SpecifyACessRate = 0
            MstDet.ACessBasis = 0
        End If

        MstDet.EnableGrid = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        ' Grid rows are read from the top until the first row whose first cell is blank; rows
        ' below a blank row are ignored. For example, with rows 0 and 1 filled and row 2 blank,
        ' Info gets entries with SrNo 1 and 2, and the loop exits at row 2.
        For LastRow = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(LastRow).Cells(0).Value = "" Then Exit For
            ' ReDim Preserve grows Info as each row is read and keeps the entries already filled.
            ReDim Preserve MstDet.Info(LastRow + 1)
            MstDet.Info(LastRow).SrNo = LastRow + 1
            MstDet.Info(LastRow).MasterCode = ModMasterCode
            MstDet.Info(LastRow).WEF = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_wef).Value
            ' Every numeric and flag field is first set to zero or False, so an empty cell below
            ' (Nothing) leaves that default in place instead of a value from an earlier row.
            MstDet.Info(LastRow).IGSTPer = 0
            MstDet.Info(LastRow).CGSTPer = 0
            MstDet.Info(LastRow).SGSTPer = 0
            MstDet.Info(LastRow).CessPer = 0
            MstDet.Info(LastRow).ACessPer = 0
            MstDet.Info(LastRow).PriceBaseTaxPrice = 0
            MstDet.Info(LastRow).PriceBaseTaxIGST = 0
            MstDet.Info(LastRow).PriceBaseTaxCGST = 0
            MstDet.Info(LastRow).PriceBaseTaxSGST = 0
            MstDet.Info(LastRow).TaxType = 0
            MstDet.Info(LastRow).CessReq = False
            MstDet.Info(LastRow).CessBasis = 0
            MstDet.Info(LastRow).ACessReq = False
            MstDet.Info(LastRow).ACessBasis = 0
            MstDet.Info(LastRow).PriceBaseTaxReq = False
            MstDet.Info(LastRow).PriceBaseTaxBasis = 0
            MstDet.Info(LastRow).PriceBaseTaxOperator = 0


            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_IGSTPer).Value <> Nothing Then
                MstDet.Info(LastRow).IGSTPer = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_IGSTPer).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CGSTPer).Value <> Nothing Then
                MstDet.Info(LastRow).CGSTPer = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CGSTPer).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_SGSTPer).Value <> Nothing Then
                MstDet.Info(LastRow).SGSTPer = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_SGSTPer).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessPer).Value <> Nothing Then
                MstDet.Info(LastRow).CessPer = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessPer).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessPer).Value <> Nothing Then
                MstDet.Info(LastRow).ACessPer = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessPer).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_Price).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxPrice = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_Price).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_IGSTPer1).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxIGST = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_IGSTPer1).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CGSTPer1).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxCGST = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CGSTPer1).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_SGSTPer1).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxSGST = KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_SGSTPer1).Value
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_TaxType).Value <> Nothing Then
                ' Tax type, basis and operator cells hold display text and are turned into stored
                ' codes by MasterString2Constant. Yes/no cells go through MasterYesNo2TrueFalse.
                MstDet.Info(LastRow).TaxType = MasterString2Constant(KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_TaxType).Value)
            End If

            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessReq).Value <> Nothing Then
                MstDet.Info(LastRow).CessReq = MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessReq).Value)
            End If

            ' Grid cess basis uses the same four labels and codes as the header; unmatched text
            ' keeps the default 0 set above.
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessBasis).Value <> Nothing Then
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessBasis).Value = "Percentage" Then MstDet.Info(LastRow).CessBasis = 0
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessBasis).Value = "Per Main Unit" Then MstDet.Info(LastRow).CessBasis = 1
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessBasis).Value = "Per Alt Unit" Then MstDet.Info(LastRow).CessBasis = 2
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_CessBasis).Value = "Per Sub Unit" Then MstDet.Info(LastRow).CessBasis = 3
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessReq).Value <> Nothing Then
                MstDet.Info(LastRow).ACessReq = MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessReq).Value)
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessBasis).Value <> Nothing Then
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessBasis).Value = "Percentage" Then MstDet.Info(LastRow).ACessBasis = 0
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessBasis).Value = "Per Main Unit" Then MstDet.Info(LastRow).ACessBasis = 1
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessBasis).Value = "Per Alt Unit" Then MstDet.Info(LastRow).ACessBasis = 2
                If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_AcessBasis).Value = "Per Sub Unit" Then MstDet.Info(LastRow).ACessBasis = 3
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_PriceBasedTax).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxReq = MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_PriceBasedTax).Value)
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_Basis).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxBasis = MasterString2Constant(KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_Basis).Value)
            End If
            If KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_Operator).Value <> Nothing Then
                MstDet.Info(LastRow).PriceBaseTaxOperator = MasterString2Constant(KpGridW1.Grid.Rows(LastRow).Cells(GrdTag_Operator).Value)
            End If

        Next
        ' The finished record and the current user go to the config layer in one call; everything
        ' after this point only resets the form.
        GlobalConstant.C_MConfig.SetTaxCategoryMaster(MstDet, CurrentUser)
        ' Clearing this flag makes txtName_Validated return at once, so blanking and refocusing
        ' the name below does not trigger the blank-name or duplicate messages.
        bValidateTextBox = False

        MstDet.Info = Nothing

        ' Clearing stops at the same first blank row the save loop stopped at, and every column of
        ' each filled row is set to Nothing.
        For idx = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(idx).Cells(0).Value) = 0 Then Exit For
            For colidx As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(idx).Cells(colidx).Value = Nothing
            Next
        Next

        txtName.TextBox1.Text = "" : txtType.TextBox1.Text = "" : txtIGSTRate.TextBox1.Text = "" : txtCGSTRate.TextBox1.Text = "" : txtSGSTRate.TextBox1.Text = ""
        ' These reset values match the defaults txtChangeTax_Text_Change writes when the
        ' change-tax basis is switched on.
        txtOnMRP.TextBox1.Text = "N" : txtCalTaxOn.TextBox1.Text = "100.00" : txtTaxMRP.TextBox1.Text = "Inclusive" : txtZeroTax.TextBox1.Text = "" : txtChangeTax.TextBox1.Text = "N"
        txtBasisAmt.TextBox1.Text = "0.00" : txtBasisIGST.TextBox1.Text = "0.00" : txtBasisCGST.TextBox1.Text = "0.00" : txtBasisSGST.TextBox1.Text = "0.00"
        txtBasisAppOn.TextBox1.Text = "Nett. Price (Main Unit)" : txtBasisCondition.TextBox1.Text = "<="
        TabControl1.SelectTab(0)
        txtName.Focus()
        ' In a single-line If, every statement after Then is conditional. So only when editing is
        ' the saved name published to Master_AltM and the form closed.
        If ModMasterCode > 0 Then GlobalConstant.Master_AltM = MstDet.Name : Me.Close()
        ' When the form was opened through the F3 new-master path, the saved name is handed back
        ' in Master_F3, the flag is cleared and the form closes. Otherwise the form stays open,
        ' cleared for the next master.
        If Master_F3New Then GlobalConstant.Master_F3 = MstDet.Name : Master_F3New = False : Me.Close()
        cmdSave.Enabled = True : cmdQuit.Enabled = True
    End Sub


    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' Does nothing while bValidateTextBox is False, which the save handler sets after saving.
        If bValidateTextBox = False Then Exit Sub
        Dim MsgStr As String
        ' The blank-name warning appears only when refreshTest is also True. Unlike the save
        ' handler, this leaves Save's enabled state unchanged.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Master Name is Blank. " : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' Same duplicate rule as in the save handler: a match on the code being edited is allowed.
        If (GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 25, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 25, 0)) Then
            ' The deactivation check looks up the name with single quotes doubled. It then chooses
            ' the stronger message when the existing master is deactivated.
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 25, 0)) Then MsgStr = "Master Name Already Exists as Deactivated Master." Else MsgStr = "Master Name Already Exists."
            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = MsgStr : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Button3 and Button4 both go to the tab at index 1, Button1 to index 2, and cmdBack returns
    ''' to the first tab.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)
    End Sub


    Private Sub txtChangeTax_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChangeTax.Load

    End Sub

    Private Sub txtChangeTax_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChangeTax.Text_Change
        ' Only the exact text "N" hides the price-basis controls; any other text shows them.
        If txtChangeTax.TextBox1.Text = "N" Then
            Label11.Visible = False
            txtBasisAppOn.Visible = False
            txtBasisCondition.Visible = False
            txtBasisAmt.Visible = False
            Label15.Visible = False
            Label14.Visible = False
            Label13.Visible = False
            txtBasisIGST.Visible = False
            txtBasisCGST.Visible = False
            txtBasisSGST.Visible = False
        Else
            Label11.Visible = True
            txtBasisAppOn.Visible = True
            txtBasisCondition.Visible = True
            txtBasisAmt.Visible = True
            Label15.Visible = True
            Label14.Visible = True
            Label13.Visible = True
            txtBasisIGST.Visible = True
            txtBasisCGST.Visible = True
            txtBasisSGST.Visible = True


            ' Each time the text changes to something other than "N", the basis amount, rates,
            ' applies-on and condition are reset to defaults. Values typed earlier are lost.
            txtBasisAmt.TextBox1.Text = "0.00"
            txtBasisIGST.TextBox1.Text = "0.00"
            txtBasisCGST.TextBox1.Text = "0.00"
            txtBasisSGST.TextBox1.Text = "0.00"
            txtBasisAppOn.TextBox1.Text = "Nett. Price (Main Unit)"
            txtBasisCondition.TextBox1.Text = "<="

            ' For a company whose GSTType is "VAT", the CGST basis box and its label stay hidden
            ' even while the rest of the basis is shown.
            If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
                Label14.Visible = False
                txtBasisCGST.Visible = False
            End If
        End If
    End Sub

    Private Sub txtCalTaxOn_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCalTaxOn.Text_Change
        ' The MRP tax option is shown only when the percentage is above zero and tax on MRP is
        ' "Y". For example, Val("100.00") gives 100, which passes, while "0.00" or non-numeric
        ' text gives 0 and hides it.
        If Val(txtCalTaxOn.TextBox1.Text) > 0 And txtOnMRP.TextBox1.Text = "Y" Then
            lblTaxMRP.Visible = True
            txtTaxMRP.Visible = True
        Else
            lblTaxMRP.Visible = False
            txtTaxMRP.Visible = False
        End If
    End Sub


End Class
