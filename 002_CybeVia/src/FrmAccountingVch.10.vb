Partial Public Class FrmAccountingVch

    ' The pop-ups the grid opens over a cell (D/C, account, amount, instrument type): Enter writes the pick into the
    ' cell, hides the pop-up and hands the Enter on to the grid's own Enter handling for that column (checks,
    ' balances, totals, the next cell), as an Enter typed on the filled cell would.
    Private Sub GridCellPicked(ByVal Col As Integer, ByVal Value As Object, ByVal PopUp As Control)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Col)
        KpGridW1.Grid.CurrentCell.Value = Value
        PopUp.Visible = False
        KpGridW1.Focus()
        KpGridW1_RowColEnter(KpGridW1.Grid, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub lstDC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDC.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        EnterKey_NotValid = True : EnterKey_GridList = True
        If lstDC.TextBox1.Text <> "D" And lstDC.TextBox1.Text <> "C" Then Exit Sub
        ' A row carries an amount on its own side only.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(If(lstDC.TextBox1.Text = "C", GrdTag_Debit, GrdTag_Credit)).Value = ""
        GridCellPicked(GrdTag_DC, lstDC.TextBox1.Text, lstDC)
        lstDC.TextBox1.Text = ""
    End Sub

    ' F3 (or Alt+C) adds an account and Alt+M / Ctrl+M modifies the one typed, as in the grid; Enter takes the highlighted
    ' account, by the name the master has, unless the voucher's currency refuses it.
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear() : ListMaster.ListBox1.Items.Add(Master_F3) : ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        ElseIf (e.Alt Or e.Control) And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear() : ListMaster.ListBox1.Items.Add(Master_AltM) : ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            EnterKey_NotValid = True : EnterKey_GridList = True
            If ListMaster.ListBox1.SelectedIndex >= 0 Then ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
            Dim Code As Long = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0)
            If Code <= 0 Then Exit Sub
            If IsCurrencyEnabledAct(ListMaster.TextBox1.Text) = False Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This Voucher can accept accounts which are 'Multi Currency' enabled."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                Exit Sub
            End If
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            getBal = C_MS.GetAccountBal(Code, txtDateNepali.TextBox1.Text, 0, tmpCurrencyCode, ModVchCode, CompanyInfoIxdatix.FYBegin, LoadDetails)
            TempBaseCurrency = getBal.AccountBalance : TempMultiCurrency = getBal.AccountCurrencyBalance
            ListMaster.ListBox1.Items.Clear()
            GridCellPicked(GrdTag_Account, C_MS.MasterCode2Name(Code), ListMaster)
            ListMaster.TextBox1.Text = ""
        End If
    End Sub

    ' The amount goes to the row's own side.
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        Dim DC As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value & ""
        If DC <> "D" And DC <> "C" Then Exit Sub
        GridCellPicked(If(DC = "D", GrdTag_Debit, GrdTag_Credit), KPCurrencyFormat(KP_DoubleValue(txtNumber.TextBox1.Text), 2), txtNumber)
    End Sub

    Private Sub ListInstType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListInstType.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        If ListInstType.TextBox1.Text = "--N.A.--" Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
        GridCellPicked(GrdTag_InstType, ListInstType.TextBox1.Text, ListInstType)
        ListInstType.TextBox1.Text = ""
    End Sub

    ' Delete of a saved voucher, as the inventory voucher's: the user's delete right, then no reference of it adjusted
    ' elsewhere, then a confirmation; the voucher goes with its lines and references and the form closes.
    Private Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If ModVchCode <= 0 Then Exit Sub
        If UserVchDeleteBlock(Vchtype) Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "You are not allowed to Delete this Voucher."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        Dim RefAdjusted As String = Trim(C_MS.RistrictRefModify(ModVchCode, False))
        If Len(RefAdjusted) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Voucher ?"
            frmMsgOk.lblMsg.Text = RefAdjusted
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        YesNoClick = 0
        frmMsgYesNo.tmpfocusNo = True
        frmMsgYesNo.MsgImg.Image = My.Resources.delete
        frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
        DeleteInvTransaction(ModVchCode, False)
        Me.Close()
    End Sub
End Class
