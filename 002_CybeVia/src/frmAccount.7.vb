' Drives the interactive behaviour of the account master form. On a tab change, focus goes to the
' first visible field on the new page. Option fields holding "Y" show or enable their dependent
' controls, and any other value hides them. Name and address text is copied into the cheque, print
' and alternate-address fields. The category grid and the floating txtAccCategory picker pass
' values back and forth, with category add and modify done through a modal frmAccCategory whose
' result comes back in Master_F3 or Master_AltM. Name and alias are checked for duplicates with
' C_MS.MasterName2Code under type 2, and warnings go through the shared frmMsgOk dialog.
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each page index has its own cascade. The first control in the list whose Visible is True
    ''' gets focus, and a button on that page is the fallback when none is, so hidden optional
    ''' fields are skipped. The indexes are separate If blocks, but only one can match a given
    ''' SelectedIndex.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim row As DataGridViewRow

        If TabControl1.SelectedIndex = 0 Then
            txtAdd1.Focus()
        End If

        If TabControl1.SelectedIndex = 1 Then
            ' Tab 1 prefers txtSpcDefSale, then txtTypeDealer, and ends at txtAadhar without
            ' testing its visibility.
            If txtSpcDefSale.Visible = True Then
                txtSpcDefSale.Focus()
            ElseIf txtTypeDealer.Visible = True Then
                txtTypeDealer.Focus()
            Else
                txtAadhar.Focus()
            End If

        End If

        If TabControl1.SelectedIndex = 2 Then
            ' The chain order is the order of preference. For example, with txtMaintainCr and
            ' txtMaxCr hidden and txtAllocateAmt shown, focus lands on txtAllocateAmt. Button7
            ' takes focus only when every listed field is hidden.
            If txtMaintainCr.Visible = True Then
                txtMaintainCr.Focus()
            ElseIf txtMaxCr.Visible = True Then
                txtMaxCr.Focus()
            ElseIf txtAllocateAmt.Visible = True Then
                txtAllocateAmt.Focus()
            ElseIf txtBranchOpnBal.Visible = True Then
                txtBranchOpnBal.Focus()
            ElseIf txtSpcSalesman.Visible = True Then
                txtSpcSalesman.Focus()
            ElseIf txtSalesman.Visible = True Then
                txtSalesman.Focus()
            ElseIf txtDefComm.Visible = True Then
                txtDefComm.Focus()
            ElseIf txtCommMode.Visible = True Then
                txtCommMode.Focus()
            ElseIf txtComPer.Visible = True Then
                txtComPer.Focus()
            ElseIf txtDefTarget.Visible = True Then
                txtDefTarget.Focus()
            ElseIf txtDefineBudget.Visible = True Then
                txtDefineBudget.Focus()
            ElseIf txtSerialNoSalePrice.Visible = True Then
                txtSerialNoSalePrice.Focus()
            ElseIf txtBatchSalePrice.Visible = True Then
                Call txtBatchSalePrice.Focus()
            ElseIf txtParameterSalePrice.Visible = True Then
                txtParameterSalePrice.Focus()
            ElseIf txtMRPSalePrice.Visible = True Then
                txtMRPSalePrice.Focus()
            ElseIf txtTagSalesPList.Visible = True Then
                txtTagSalesPList.Focus()
            ElseIf txtTagPurchasePList.Visible = True Then
                txtTagPurchasePList.Focus()
            ElseIf txtAllocateAmt.Visible = True Then
                txtAllocateAmt.Focus()
            ElseIf txtBundleSalePrice.Visible = True Then
                txtBundleSalePrice.Focus()
            ElseIf txtSpCalConfig.Visible = True Then
                txtSpCalConfig.Focus()
            ElseIf txtEnableItemCategory.Visible = True Then
                txtEnableItemCategory.Focus()
            Else
                Button7.Focus()
            End If

        End If
        If TabControl1.SelectedIndex = 3 Then
            ' Falls back to Button9 when both bank fields are hidden.
            If txtEnableCheque.Visible = True Then
                txtEnableCheque.Focus()
            ElseIf txtBankNameAcc.Visible = True Then
                txtBankNameAcc.Focus()
            Else
                Button9.Focus()
            End If

        End If

        If TabControl1.SelectedIndex = 4 Then
            Call txtNotes1.Focus()
        End If

        If TabControl1.SelectedIndex = 5 Then
            ' LM1 is tried only when txtOp1 is hidden, and Button13 is the last resort.
            If txtOp1.Visible = True Then
                txtOp1.Focus()
            ElseIf LM1.Visible = True Then
                LM1.Focus()
            Else
                Button13.Focus()
            End If

        End If
        If TabControl1.SelectedIndex = 6 Then
            If txtSpcContact.Visible = True Then
                txtSpcContact.Focus()
            Else
                Button4.Focus()
            End If
        End If

        If TabControl1.SelectedIndex = 7 Then         'Browse File
            cmdBrowse.Focus()
        End If

        ' The category grid page focuses the grid itself when it is shown, or Button17 otherwise.
        If TabControl1.SelectedIndex = 8 Then
            If KpGridW1.Visible = True Then
                KpGridW1.Focus()
                ' Row headers are renumbered from Index + 1 each time this page is selected, so
                ' three rows read 1, 2, 3 whatever rows were added or removed before.
                For Each row In KpGridW1.Grid.Rows
                    With row
                        row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
                    End With
                Next
            Else
                Button17.Focus()
            End If
        End If
    End Sub

    Private Sub TabPanInfo_Click(sender As System.Object, e As System.EventArgs) Handles TabPanInfo.Click

    End Sub

    ''' <summary>
    ''' Runs when focus enters TabAddFeature and sends it to txtChequeName without checking that
    ''' control's visibility.
    ''' </summary>
    Private Sub TabPage4_Enter(sender As Object, e As EventArgs) Handles TabAddFeature.Enter
        Call txtChequeName.Focus()
    End Sub

    ''' <summary>
    ''' Entering TabBankInfo puts focus on txtNotes1, the same field the cascade picks for index 4.
    ''' </summary>
    Private Sub TabPage5_Enter(sender As Object, e As EventArgs) Handles TabBankInfo.Enter
        Call txtNotes1.Focus()
    End Sub

    ''' <summary>
    ''' Entering TabAccOptFld focuses txtOp1 unconditionally, unlike the cascade, which falls back
    ''' to LM1 or Button13.
    ''' </summary>
    Private Sub TabPage6_Enter(sender As Object, e As EventArgs) Handles TabAccOptFld.Enter
        Call txtOp1.Focus()
    End Sub

    Private Sub TabPage3_Enter(sender As Object, e As EventArgs) Handles TabPanInfo.Enter
        Call txtTypeDealer.Focus()     'For vatTin Details
    End Sub

    ''' <summary>
    ''' Leaving the opening balance overwrites the previous-year balance with it. The paired Dr/Cr
    ''' fields below follow the same rule.
    ''' </summary>
    Private Sub txtOpnBal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpnBal.Leave
        txtPrvYrBal.TextBox1.Text = txtOpnBal.TextBox1.Text
    End Sub

    Private Sub txtOpDrCr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpDrCr.Leave
        txtPrvDrCr.TextBox1.Text = txtOpDrCr.TextBox1.Text
    End Sub

    Private Sub txtBillByBill_Leave(sender As Object, e As EventArgs) Handles txtBillByBill.Leave
        ' Pumps pending window messages as focus leaves txtBillByBill, so queued events run before
        ' the next control takes over.
        Application.DoEvents()
    End Sub

    Private Sub TabDealer_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub txtName_Load(sender As Object, e As EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtBillByBill_TextChange(sender As Object, e As EventArgs) Handles txtBillByBill.Text_Change
        ' Only an exact uppercase "Y" shows the two credit-day label and field pairs. The
        ' comparison is binary by default, so "y", "N" or empty text all hide them.
        If txtBillByBill.TextBox1.Text = "Y" Then
            lblCrDsale.Visible = True
            txtCrSaleDays.Visible = True
            lblCrDPur.Visible = True
            txtCrDaysPur.Visible = True
            Exit Sub
        End If

        lblCrDsale.Visible = False
        txtCrSaleDays.Visible = False
        lblCrDPur.Visible = False
        txtCrDaysPur.Visible = False
    End Sub

    Private Sub txtSpcDefSale_Load(sender As Object, e As EventArgs) Handles txtSpcDefSale.Load
    End Sub

    Private Sub txtSpcDefSale_Text_Change(sender As Object, e As EventArgs) Handles txtSpcDefSale.Text_Change
        ' With "Y" the sale-type labels are enabled rather than made visible. When the option is
        ' off they stay on screen greyed out, while the two input fields disappear.
        If txtSpcDefSale.TextBox1.Text = "Y" Then
            lblDefSaleType.Enabled = True
            txtDefSaleType.Visible = True
            lblFrzSaleType.Enabled = True
            txtFrSaleType.Visible = True

            ' Raises txtDefSaleType in the z-order so it is drawn above any control it overlaps.
            txtDefSaleType.BringToFront()

            Exit Sub
        End If
        lblDefSaleType.Enabled = False
        txtDefSaleType.Visible = False
        lblFrzSaleType.Enabled = False
        txtFrSaleType.Visible = False
    End Sub

    Private Sub txtAltSpcDefSale_Load(sender As Object, e As EventArgs) Handles txtSpcDefPurType.Load
    End Sub

    ''' <summary>
    ''' Wired to txtSpcDefPurType despite its name. It follows the same pattern as the sale side,
    ''' acting on the purchase type controls.
    ''' </summary>
    Private Sub txtAltSpcDefSale_Text_Change(sender As Object, e As EventArgs) Handles txtSpcDefPurType.Text_Change
        If txtSpcDefPurType.TextBox1.Text = "Y" Then            'Purchase Tab
            lblDefPurType.Enabled = True
            txtDefPurType.Visible = True
            lblFrzPurType.Enabled = True
            txtFrzPurType.Visible = True
            txtDefPurType.BringToFront()

            Exit Sub
        End If
        lblDefPurType.Enabled = False
        txtDefPurType.Visible = False
        lblFrzPurType.Enabled = False
        txtFrzPurType.Visible = False
    End Sub

    Private Sub txtTDSApplicable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTDSTCSApplicable.Load
    End Sub

    Private Sub txtTDSTCSApplicable_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTDSTCSApplicable.Text_KeyDown
        ' Enter on "Y" runs Button19_Click straight away and then shows Button19 so it can be
        ' reopened later. Enter on any other value hides the button, and other keys do nothing
        ' here.
        If e.KeyCode = Keys.Enter Then
            If txtTDSTCSApplicable.TextBox1.Text = "Y" Then
                Call Button19_Click(sender, e)
                Button19.Visible = True
                Exit Sub
            End If
            Button19.Visible = False
        End If
        Exit Sub
    End Sub

    Private Sub txtTDSApplicable_Text_Change(sender As Object, e As EventArgs) Handles txtTDSTCSApplicable.Text_Change
        ' Keeps Button19's visibility in step with the text as it changes, independent of the
        ' Enter handling above.
        If txtTDSTCSApplicable.TextBox1.Text = "Y" Then
            Button19.Visible = True
            Exit Sub
        End If

        Button19.Visible = False
    End Sub

    Private Sub txtSpcSalesman_Load(sender As Object, e As EventArgs) Handles txtSpcSalesman.Load
    End Sub

    Private Sub txtSpcSalesman_Text_Change(sender As Object, e As EventArgs) Handles txtSpcSalesman.Text_Change
        ' This first block syncs cmdConfigSaleman with the flag on every change. The rest of the
        ' handler runs only while FirstTime_Active is True.
        If txtSpcSalesman.TextBox1.Text = "Y" Then
            cmdConfigSaleman.Visible = True
        Else
            cmdConfigSaleman.Visible = False
        End If

        ' When FirstTime_Active is False the handler stops here, so the salesman and commission
        ' fields keep their current state and the configuration is not opened.
        If Not FirstTime_Active Then Exit Sub
        If txtSpcSalesman.TextBox1.Text = "Y" Then
            cmdConfigSaleman.Visible = True
            ' Turning the flag to "Y" opens the salesman configuration at once by calling its
            ' click handler.
            Call cmdConfigSaleman_Click(sender, e)

        Else
            txtSalesman.Visible = False
            lblSaleman.Enabled = False

            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            cmdConfigSaleman.Visible = False

        End If
        ' The empty Then branch leaves txtDefComm alone only when SMDefCommPick is 1 and the flag
        ' is "Y". Every other combination hides it; for example SMDefCommPick 0 with "Y" still
        ' hides it.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick = 1 And txtSpcSalesman.TextBox1.Text = "Y" Then
        Else
            txtDefComm.Visible = False : lblDefComm.Enabled = False
        End If
    End Sub

    Private Sub txtGSTApplicaple_Text_Change(sender As Object, e As EventArgs) Handles txtGSTApplicaple.Text_Change

        ' "Y" enables the four GST labels and shows the ITC, category, HSN and reverse fields. Any
        ' other value disables and hides the same set.
        If txtGSTApplicaple.TextBox1.Text = "Y" Then
            lblITC.Enabled = True
            lblGSTCategory.Enabled = True
            lblHSNCode.Enabled = True
            lblReverse.Enabled = True
            txtITCEligibilty.Visible = True
            txtGSTCate.Visible = True
            txtHSNCode.Visible = True
            txtReverse.Visible = True
            txtReverse.Visible = True
            Exit Sub
        End If
        lblITC.Enabled = False
        lblGSTCategory.Enabled = False
        lblHSNCode.Enabled = False
        lblReverse.Enabled = False
        txtITCEligibilty.Visible = False
        txtGSTCate.Visible = False
        txtHSNCode.Visible = False
        txtReverse.Visible = False
        txtReverse.Visible = False
    End Sub

    Private Sub txtGSTApplicaple_Load(sender As Object, e As EventArgs) Handles txtGSTApplicaple.Load
    End Sub

    Private Sub txtName_Text_Change(sender As Object, e As EventArgs) Handles txtName.Text_Change
        ' Each change to the name overwrites the cheque and print names, whatever ModMasterCode
        ' holds. Anything typed directly into those two fields is replaced on the next name edit.
        txtChequeName.TextBox1.Text = txtName.TextBox1.Text
        txtPrintName.TextBox1.Text = txtName.TextBox1.Text
    End Sub

    ''' <summary>
    ''' Escape empties the cell. F3 or Alt+C adds a category, but only when the user holds
    ''' AccountCategory_Add. Enter on an empty column-0 cell opens the txtAccCategory overlay. Any
    ''' other key that reaches the last test moves to column 0 of the next row, if one exists, including right
    ''' after a category was added.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Escape Then
            KpGridW1.Grid.CurrentCell.Value = ""
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is emptied before the dialog, so an empty value afterwards means no
            ' category was added and no earlier value is mistaken for a new one.
            frmAccCategory.Master_F3New = True
            Master_F3 = ""
            frmAccCategory.KpBackScreen1.lblTitle.Text = "Add Account Category Master"

            frmAccCategory.ShowDialog(Me)
            ' Disposing after ShowDialog means the next reference to frmAccCategory gets a fresh
            ' default instance, so title and mode must be set again before each show.
            frmAccCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ' Cuts the picker list down to the one new category and selects it, so a later Enter
            ' in the picker writes that name.
            txtAccCategory.ListBox1.Items.Clear()
            txtAccCategory.ListBox1.Items.Add(Master_F3)
            txtAccCategory.ListBox1.SelectedIndex = 0

            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""

        End If
        ' Column 0 with Enter on an empty cell opens the picker. Any other combination falls to
        ' the ElseIf and moves down a row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.Value = "" Then
            ' Places the overlay at the cell's display rectangle offset by the grid's own Left and
            ' Top, which assumes both share one parent. For example, a cell at x=40 in a grid at
            ' Left=100 puts the picker at Left=140.
            txtAccCategory.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAccCategory.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAccCategory.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' DoEvents around the Visible change lets the grid repaint and the picker appear
            ' before focus is moved into it.
            Application.DoEvents()
            txtAccCategory.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            txtAccCategory.Focus()
            txtAccCategory.TextBox1.Text = ""
            txtAccCategory.TextBox1.SelectionStart = 1
            ' Sending a space through SendKeys queues a real keystroke for the now focused picker,
            ' so it reacts as if the user had started typing.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then

            ' Moves to column 0 of the next row. On the last row nothing changes; with 4 rows, row
            ' index 3 gives 4 < 4, which is false.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9), Enter (13) and Escape (27) are left to RowColEnter and the grid itself, so only
        ' other characters open the picker.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' A character typed in column 0 opens the picker over the cell, seeded with that character
        ' and the caret after it. Typing "S" shows the picker holding "S".
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

            txtAccCategory.TextBox1.Text = ""
            txtAccCategory.TextBox1.SelectionStart = 1

            txtAccCategory.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAccCategory.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAccCategory.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAccCategory.Visible = True

            txtAccCategory.Focus()
            txtAccCategory.TextBox1.Text = e.KeyChar
            txtAccCategory.TextBox1.SelectionStart = 1

        End If
    End Sub

    Private Sub txtAccCategory_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCategory.Text_KeyDown
        ' Enter copies the list's current text into the picker box and writes it into column 0 of
        ' the current row, whichever column was current. It then hides the picker and returns
        ' focus to the grid. e.Handled keeps the key from reaching the text box.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            e.Handled = True
            txtAccCategory.TextBox1.Text = txtAccCategory.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtAccCategory.TextBox1.Text
            txtAccCategory.Visible = False

            If e.KeyCode = Keys.Enter Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            End If
            KpGridW1.Focus()

            txtAccCategory.ListBox1.Text = ""
            Exit Sub
        End If

        ' Escape only empties the search text and leaves the picker open.
        If e.KeyCode = Keys.Escape Then
            txtAccCategory.TextBox1.Text = ""
            Exit Sub
        End If

        ' Same add flow as the grid handler. Here the new name goes into the picker text rather
        ' than the cell, so the user still confirms it with Enter.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Add = False Then
                Exit Sub
            End If
            frmAccCategory.Master_F3New = True
            Master_F3 = ""
            frmAccCategory.KpBackScreen1.lblTitle.Text = "Add Account Category Master"

            frmAccCategory.ShowDialog(Me)
            frmAccCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            txtAccCategory.ListBox1.Items.Clear()
            txtAccCategory.ListBox1.Items.Add(Master_F3)
            txtAccCategory.ListBox1.SelectedIndex = 0
            txtAccCategory.TextBox1.Text = Master_F3
            Master_F3 = ""

        End If

        ' Alt+M or Ctrl+M opens frmAccCategory in modify mode, but only for users with
        ' AccountCategory_Modify. The category is identified by the picker text turned into a code
        ' with MasterName2Code under type 101.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Modify = False Then
                Exit Sub
            End If

            frmAccCategory.KpBackScreen1.lblTitle.Text = "Modify Account Category Master"
            frmAccCategory.ModMasterCode = C_MS.MasterName2Code(txtAccCategory.TextBox1.Text, 101)
            frmAccCategory.ShowDialog(Me)
            frmAccCategory.Dispose()
            ' An empty Master_AltM after the dialog means nothing changed. Otherwise it replaces
            ' the list and text as in the add flow and is then cleared.
            If Master_AltM = "" Then
                Exit Sub
            End If

            txtAccCategory.ListBox1.Items.Clear()
            txtAccCategory.ListBox1.Items.Add(Master_AltM)
            txtAccCategory.ListBox1.SelectedIndex = 0
            txtAccCategory.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' bValidateTextBox gates all three checks. The checks do not stop one another, so a name that
    ''' both exists and equals the alias produces two messages in a row, each returning focus to
    ''' txtName.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim ErrMSg As String

        If Not bValidateTextBox Then Exit Sub
        ' The blank-name message also needs refreshTest. Trim means a name made only of spaces
        ' counts as blank.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Apostrophes are doubled before each lookup. A match counts as a duplicate only when its
        ' code differs from ModMasterCode: editing code 57 and finding 57 passes, while a new
        ' record (ModMasterCode 0) finding 57 fails.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 2) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 2) Then
            ' A deactivated match gets its own message, so the user can tell it apart from an
            ' active duplicate.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 2)) = True Then
                ErrMSg = "Master Name Already Exists as Deactivated Master."
            Else
                ErrMSg = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrMSg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

        End If
        ' The comparison is exact and case-sensitive by default, so "Cash" and "cash" are accepted
        ' as different.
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

    Private Sub txtPrintName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrintName.Validated

    End Sub

    Private Sub txtAlias_Load(sender As Object, e As EventArgs) Handles txtAlias.Load

    End Sub

    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim ErrMSg As String
        ' Same duplicate test as the name, still under type 2, but only for a non-empty alias and
        ' without the bValidateTextBox gate.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 2) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 2) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 2)) = True Then
                ErrMSg = "Master Alias Already Exists as Deactivated Master."
            Else
                ErrMSg = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrMSg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()

        End If

        ' Repeats the name check from the alias side, so whichever field loses focus last still
        ' reports an equal pair.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()

        End If
    End Sub

    Private Sub txtNotes10_Load_1(sender As Object, e As EventArgs) Handles txtNotes10.Load

    End Sub

    Private Sub txtOp20_Leave(sender As Object, e As EventArgs) Handles txtOp20.Leave

    End Sub

    Private Sub txtOp20_Load(sender As Object, e As EventArgs) Handles txtOp20.Load

    End Sub

    Private Sub txtAdd1_Load(sender As Object, e As EventArgs) Handles txtAdd1.Load
    End Sub

    Private Sub txtAdd1_Text_Change(sender As Object, e As EventArgs) Handles txtAdd1.Text_Change
        ' The address line is mirrored into the alternate address only while ModMasterCode is 0,
        ' so a record being modified keeps its own alternate address. The other address lines
        ' follow the same rule.
        If ModMasterCode = 0 Then
            txtAltAdd1.TextBox1.Text = txtAdd1.TextBox1.Text
        End If
    End Sub

    Private Sub txtAdd2_Load(sender As Object, e As EventArgs) Handles txtAdd2.Load
    End Sub

    Private Sub txtAdd2_Text_Change(sender As Object, e As EventArgs) Handles txtAdd2.Text_Change
        If ModMasterCode = 0 Then
            txtAltAdd2.TextBox1.Text = txtAdd2.TextBox1.Text
        End If
    End Sub

    Private Sub txtAdd3_Load(sender As Object, e As EventArgs) Handles txtAdd3.Load
    End Sub

    Private Sub txtAdd3_Text_Change(sender As Object, e As EventArgs) Handles txtAdd3.Text_Change
        If ModMasterCode = 0 Then
            txtAltAdd3.TextBox1.Text = txtAdd3.TextBox1.Text
        End If
    End Sub

    Private Sub txtAdd4_Load(sender As Object, e As EventArgs) Handles txtAdd4.Load
    End Sub

    Private Sub txtAdd4_Text_Change(sender As Object, e As EventArgs) Handles txtAdd4.Text_Change
        If ModMasterCode = 0 Then
            txtAltAdd4.TextBox1.Text = txtAdd4.TextBox1.Text
        End If
    End Sub

    Private Sub txtDefComm_Load(sender As Object, e As EventArgs) Handles txtDefComm.Load
    End Sub

    Private Sub txtDefComm_Text_Change(sender As Object, e As EventArgs) Handles txtDefComm.Text_Change
        ' "Y" enables the commission labels and shows the mode and percentage fields. Any other
        ' value disables and hides them together.
        If txtDefComm.TextBox1.Text = "Y" Then
            lblCommAmt.Enabled = True
            lblComMode.Enabled = True
            txtCommMode.Visible = True
            lblCommAmt.Enabled = True
            txtComPer.Visible = True
            Exit Sub
        End If

        lblCommAmt.Enabled = False
        lblComMode.Enabled = False
        txtCommMode.Visible = False
        lblCommAmt.Enabled = False
        txtComPer.Visible = False
    End Sub

    Private Sub txtDefineBudget_Leave(sender As Object, e As EventArgs) Handles txtDefineBudget.Leave

    End Sub

    Private Sub txtDefineBudget_Load(sender As Object, e As EventArgs) Handles txtDefineBudget.Load
    End Sub

    Private Sub txtEnableCheque_Load(sender As Object, e As EventArgs) Handles txtEnableCheque.Load
    End Sub

    Private Sub txtEnableCheque_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCheque.Text_Change

        ' The cheque print field is shown, and its label enabled, only while cheque printing is
        ' set to "Y".
        If txtEnableCheque.TextBox1.Text = "Y" Then
            lblDefCheque.Enabled = True
            txtChequePrint.Visible = True
            Exit Sub
        End If
        lblDefCheque.Enabled = False
        txtChequePrint.Visible = False
    End Sub


    Private Sub txtCountry_Load(sender As Object, e As EventArgs) Handles txtCountry.Load

    End Sub


    Private Sub txtAddCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddCity.KeyDown
    End Sub

    Private Sub txtAddCity_Load(sender As Object, e As EventArgs) Handles txtAddCity.Load

    End Sub

    Private Sub txtAddCity_Text_Change(sender As Object, e As EventArgs) Handles txtAddCity.Text_Change
        ' The city is mirrored unconditionally, unlike the address lines, so the alternate city
        ' follows edits even on a record being modified.
        txtAltAddCity.TextBox1.Text = txtAddCity.TextBox1.Text
    End Sub


End Class
