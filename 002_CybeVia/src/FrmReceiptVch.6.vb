' Handles keyboard input for the pop-up pickers and text boxes that fill the receipt voucher's
' entry grid. The account picker is the main path: a chosen, newly added or modified account, or
' the row's last saved account on Alt/Ctrl+R, is checked against the voucher currency, its balance
' is fetched, the grid cell is filled, an opposite-side amount is suggested and the cursor moves
' to an amount column. The debit/credit, instrument type and transaction type pickers write their
' choice back and step the grid's current cell forward. The narration boxes fill from dialogs or
' from stored values. Dialogs hand results back through shared variables such as Master_F3,
' Master_AltM and SelectedNarr, which are read once each ShowDialog call returns.
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Alt/Ctrl+R, F3, Alt/Ctrl+M and Enter go on to commit an account to the current grid
    ''' row; any other key returns without changing anything.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        'On customers go to the last account they made entry, these can be pressent for sundry debtors, creditors, cash & bank
        If KpGridV1.Grid.CurrentCell.ColumnIndex = Me.GrdTag_Account And ((e.Alt = True And e.KeyCode = Keys.R) Or (e.Control = True And e.KeyCode = Keys.R)) Then
            ' The row's first cell is passed with the constant type 14. A result of 0 or less
            ' means no last account, so control falls through to the checks below; since R is
            ' neither F3, M nor Enter, the handler then exits.
            Dim xLastAccount As Long = C_MS.GetLastSavedAct(CType(14, Short), KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value)
            If xLastAccount > 0 Then
                ' Jumping to jmp skips the copy from the list box below, so the last account's
                ' name, not the list selection, is what gets validated and stored.
                ListMaster.TextBox1.Text = C_MS.MasterCode2Name(xLastAccount) : GoTo jmp
            End If
        End If
        'If master exists then, F3 add master
        If e.KeyCode = Keys.F3 Then
            ' Users without add rights get no response to F3.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Cleared before the dialog so that an empty value afterwards means the add form
            ' handed back no name and the picker stays as it was.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the new account alone and selected, so the later copy of
            ' ListBox1.Text into the text box yields the same name.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            ' Both shared result variables are reset after use, so a later dialog does not find a
            ' stale name in them.
            Master_F3 = ""
            Master_AltM = ""
            'If master exists then, Control M modify master
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Dim tempName As String = ""
            ' When the drop-down is showing, the highlighted entry is the account to modify;
            ' otherwise the typed text is used.
            If ListMaster.ListBox1.Visible = True Then
                tempName = ListMaster.ListBox1.SelectedItem.ToString
            Else
                tempName = ListMaster.TextBox1.Text
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The name is turned into a code with master type 2, the same type the currency query
            ' below filters on.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(tempName, CType(2, Short), 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            ' The modify form hands back a name through Master_AltM; if it is empty, the picker is
            ' left as it was.
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
            'If Enter is pressed
        ElseIf e.KeyCode <> Keys.Return Then
            ' F3 and Alt/Ctrl+M have already returned early if nothing came back from their
            ' dialogs.
            Exit Sub
        End If
' On Enter and after a successful F3 add or Alt/Ctrl+M modify, the picker's current list text
' is committed to the grid as the chosen account. A found last account joins at jmp.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
jmp:
        ' A rejected account returns with the picker still open and still holding the name, so
        ' nothing is written to the grid and the user can pick again.
        If (IsCurrencyEnabledAct(ListMaster.TextBox1.Text) = False) Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "This Voucher can accept accounts which are 'Multi Currency' enabled."
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Dim currBalance As Double = 0
        lblCurBalance.Visible = True
        ' CDate parses the voucher date text, so an unparsable date raises an error here. The
        ' lookup uses the voucher currency code and ModVchCode, and both the base and the
        ' account-currency figures come back in getBal.
        getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0), CDate(txtDate.TextBox1.Text), 0.0, tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")

        ' When the voucher currency is the company's own symbol, the base balance is chosen;
        ' otherwise the account-currency balance is used.
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            currBalance = getBal.AccountBalance
        Else
            currBalance = getBal.AccountCurrencyBalance
        End If
        ' Both figures are stored in form-level fields ahead of the AccountBalance() call.
        TempBaseCurrency = getBal.AccountBalance
        TempMultiCurrency = getBal.AccountCurrencyBalance
        AccountBalance()
        ' Converting the text to a code and back stores the account's name as held in the masters,
        ' not the text as typed.
        KpGridV1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0))
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
        If GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = True Then
            SetDefaultSalesman(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value)
        End If
        KpGridV1.Focus()

        ' An empty instrument type defaults to "--N.A.--", the same marker the instrument picker
        ' treats as having no instrument number.
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
        End If
        ' ReCalculate runs once before the suggestion below reads tmpAccountAmt and
        ' tmpAccountAmtCr, and again after the suggestion fills an amount.
        ReCalculate()
        ' For a credit row on column 1 with no amount yet, column 3 gets the surplus of
        ' tmpAccountAmt over tmpAccountAmtCr, never a negative figure. For example, 500 and 200
        ' give 300, passed to KPCurrencyFormat with 2, while 200 and 500 give 0. A row that
        ' already has an amount keeps it.
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "C" Then
            If (KpGridV1.Grid.CurrentCell.ColumnIndex = 1 And Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3).Value) = 0) Then
                If tmpAccountAmt - tmpAccountAmtCr > 0 Then
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3).Value = KPCurrencyFormat(tmpAccountAmt - tmpAccountAmtCr, 2)
                    KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
                Else
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3).Value = KPCurrencyFormat(0, 2)
                    KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
                End If
            End If
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
            ' Debit rows mirror this in column 2, using tmpAccountAmtCr minus tmpAccountAmt; for
            ' example, 800 and 300 give 500.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 And Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
                If tmpAccountAmtCr - tmpAccountAmt > 0 Then
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat(tmpAccountAmtCr - tmpAccountAmt, 2)
                    KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2)
                Else
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat(0, 2)
                    KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2)
                End If
            End If
        End If

        ReCalculate()

        Dim CUR_ROW_INDEX As Integer = 0
        Dim NEXT_COL_INDEX As Integer = 0
        NEXT_COL_INDEX = KpGridV1.Grid.CurrentCell.ColumnIndex + 2
        ' If the cursor is still on a filled account cell because the amount step above did not
        ' move it, it goes to column 3 for a credit row and to column 2 otherwise, judged by the
        ' GrdTag_DC cell.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2)
            End If
        End If

        ' The picker is emptied and hidden only on this success path; every early exit above
        ' leaves it showing.
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
    End Sub

    ''' <summary>
    ''' Returns True without a query when multi-currency is switched off or the voucher uses the
    ''' company's base symbol. Otherwise the B6 flag of the type-2 master with exactly this name
    ''' decides. The ByRef name is only read.
    ''' </summary>
    Private Function IsCurrencyEnabledAct(ByRef Master_Name As String) As Boolean
        If GlobalConstant.ConfAcctVij.MultiCurrency = False Then Return True
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            Return True
        End If

        Dim rs As New ADODB.Recordset
        ' Single quotes in the name are doubled, so an apostrophe stays inside the SQL string
        ' literal.
        rs = C_EQ.RunSqlQueryReturn("SELECT B6 FROM Master1 where MasterType=2 and Name='" & Replace(Master_Name, "'", "''") & "'  ", 1)
        ' The name must match an existing account. With no row, the recordset is at EOF and
        ' the account is treated as not enabled.
        Dim result As Boolean = False
        ' The field value is converted to Boolean implicitly, so a null B6 would fail that
        ' conversion.
        If Not rs.EOF Then result = rs.Fields("B6").Value
        rs.Close()
        Return result
    End Function

    '--------------------------------------- code for Credit combo
    Private Sub ListDrCr_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' On Enter, this briefly selects the column after GrdTag_DC, then settles on column 1 of the
    ''' same row and hides the account picker. It carries no Handles clause.
    ''' </summary>
    Private Sub ListDrCr_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'If enter key is pressed
        If e.KeyCode = Keys.Return Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC + 1)
            KpGridV1.Focus()
            Dim CUR_ROW_INDEX As Integer = 0
            Dim NEXT_COL_INDEX As Integer = 0
            NEXT_COL_INDEX = KpGridV1.Grid.CurrentCell.ColumnIndex + 1
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1)
            ListMaster.TextBox1.Text = ""
            ListMaster.Visible = False
        End If
    End Sub
    Private Sub txtGSTNature_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGSTNature.Load
    End Sub
    Private Sub txtTranType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTranType.Load
        ' Clearing first stops repeated loads from listing the two types twice.
        txtTranType.ListBox1.Items.Clear()
        txtTranType.ListBox1.Items.Add("Regular")
        txtTranType.ListBox1.Items.Add("PDC")
    End Sub
    ''' <summary>
    ''' On Enter, the highlighted choice is committed when the list is open. "Regular" disables the
    ''' PDC label and hides the date. Any other choice shows the date only when post-dated entry is
    ''' on in configuration; otherwise it hides the whole type selector and the PDC controls.
    ''' </summary>
    Private Sub txtTranType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTranType.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            If txtTranType.ListBox1.Visible = True Then
                txtTranType.TextBox1.Text = txtTranType.ListBox1.Text
            End If
            If txtTranType.TextBox1.Text = "Regular" Then
                lblPdcDate.Enabled = False
                txtPDCDate.Visible = False
                txtPDCDate.Visible = False
                txtTranType.TextBox1.Text = "Regular"
            Else
                If GlobalConstant.ConfAcctVij.PostDated = False Then
                    lblType.Visible = False
                    txtTranType.Visible = False
                    lblPdcDate.Visible = False
                    txtPDCDate.Visible = False
                Else
                    txtPDCDate.Visible = True
                    lblPdcDate.Enabled = True
                End If
            End If
        End If
    End Sub
    '--------------------------------------- code for instrument type 
    Private Sub ListInstType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListInstType.Text_KeyDown
        'If enter key is pressed
        If e.KeyCode = Keys.Return Then
            ' SuppressKeyPress stops this Enter from also being processed as a key press by the
            ' control.
            e.SuppressKeyPress = True
            ListInstType.TextBox1.Text = ListInstType.ListBox1.Text
            KpGridV1.Grid.CurrentCell.Value = ListInstType.TextBox1.Text
            ' With "--N.A.--", the instrument number is blanked and the cursor jumps two columns
            ' past the instrument type. Any other type moves just one column on.
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 2)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 1)
            End If
            KpGridV1.Focus()
            Dim CUR_ROW_INDEX As Integer = 0
            Dim NEXT_COL_INDEX As Integer = 0
            ListInstType.TextBox1.Text = ""
            ListInstType.Visible = False
        End If
    End Sub
    Private Sub lstDC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListDC.Text_KeyDown
        ' Both shared Enter flags are raised before the grid's current cell changes below.
        If e.KeyCode = Keys.Return Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListDC.TextBox1.Text = ListDC.ListBox1.Text
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC)
            KpGridV1.Grid.CurrentCell.Value = ListDC.TextBox1.Text
            ' Choosing C empties the debit cell and any other choice empties the credit cell, so
            ' the row keeps an amount only on its chosen side.
            If KpGridV1.Grid.CurrentCell.Value = "C" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = ""
            Else
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = ""
            End If
            ' The current cell is the D/C column here, so this normally moves one column right.
            ' Only when that column equals GrdTag_ShortNarr does it go to column 0 of the next
            ' row.
            If KpGridV1.Grid.CurrentCell.ColumnIndex <> GrdTag_ShortNarr Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(KpGridV1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridV1.Focus()
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridV1.Focus()
            End If
        End If
    End Sub
    Private Sub ListMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    Private Sub txtVchNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.GotFocus
    End Sub
#Region "NEW CODE"

    Private Sub KpGridV1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub ListInstType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListInstType.Load

    End Sub

    Private Sub txtNarration1_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtNarration1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration1.Text_KeyDown
        ' F4 opens the standard narration picker for master voucher type 116 with the first
        ' long-narration flag. The text box then takes whatever the shared SelectedNarr holds once
        ' the picker closes.
        If e.KeyCode = Keys.F4 Then
            frmF4StdNarr.MasterVchType = 116
            frmF4StdNarr.LongNar1 = True
            frmF4StdNarr.tmpVchtype = VchType.ReceiptVoucher
            frmF4StdNarr.ShowDialog()
            frmF4StdNarr.Dispose()
            txtNarration1.TextBox1.Text = SelectedNarr
        End If
        ' F7 or Alt+R replaces the typed text with the value from C_MS.GetLongNarration1 for the
        ' receipt voucher type.
        If e.KeyCode = Keys.F7 Or (e.Alt = True And e.KeyCode = Keys.R) Then
            txtNarration1.TextBox1.Text = C_MS.GetLongNarration1(CType(VchType.ReceiptVoucher, Short))
        End If
        ' F3 opens the narration add form only for users allowed to add one, then fills the box
        ' from Master_F3_LongNarr1.
        If e.KeyCode = Keys.F3 Then
            If ConfUserControl.MasterDetails.StandardNarration_Add = False Then Exit Sub
            Master_F3_ShortNarr = ""
            frmStdNarration.KpBackScreen1.lblTitle.Text = "Standard Narration Master - Add"
            frmStdNarration.F3CreateMaster = True
            frmStdNarration.ShowDialog()
            frmStdNarration.Dispose()
            txtNarration1.TextBox1.Text = Master_F3_LongNarr1
        Else
        End If
    End Sub

    Private Sub txtNarration2_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Uses the same shortcuts as the first narration box, but with the LongNar2 flag,
    ''' GetLongNarration2 and Master_F3_LongNarr2.
    ''' </summary>
    Private Sub txtNarration2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration2.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4StdNarr.MasterVchType = 116
            frmF4StdNarr.LongNar2 = True
            frmF4StdNarr.tmpVchtype = VchType.ReceiptVoucher
            frmF4StdNarr.ShowDialog()
            frmF4StdNarr.Dispose()
            txtNarration2.TextBox1.Text = SelectedNarr
        End If
        If e.KeyCode = Keys.F7 Or (e.Alt = True And e.KeyCode = Keys.R) Then
            txtNarration2.TextBox1.Text = C_MS.GetLongNarration2(CType(VchType.ReceiptVoucher, Short))
        End If
        If e.KeyCode = Keys.F3 Then
            If ConfUserControl.MasterDetails.StandardNarration_Add = False Then Exit Sub
            Master_F3_ShortNarr = ""
            frmStdNarration.KpBackScreen1.lblTitle.Text = "Standard Narration Master - Add"
            frmStdNarration.F3CreateMaster = True
            frmStdNarration.ShowDialog()
            frmStdNarration.Dispose()
            txtNarration2.TextBox1.Text = Master_F3_LongNarr2
        Else
        End If
    End Sub

#End Region
    ''' <summary>
    ''' The PDC date box's leave, key, lost-focus and validated events are wired but take no action.
    ''' </summary>
    Private Sub txtPDCDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPDCDate.Leave
    End Sub
    Private Sub txtPDCDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDCDate.Text_KeyDown
    End Sub
    Private Sub txtPDCDate_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPDCDate.Text_LostFocus
    End Sub
    Private Sub txtPDCDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPDCDate.Validated

    End Sub

End Class
