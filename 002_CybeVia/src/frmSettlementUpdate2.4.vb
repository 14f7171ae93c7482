' Splits an invoice amount across thirteen payment boxes (cash, cards 1 to 10, cheque and party)
' and keeps a running summary of what is adjusted and what is still due. recalculate reads every
' amount box, stores the outstanding amount in tmpBalance and the allocated total in tmpAdjAmt,
' and rewrites lblAdjust; the amount boxes' leave and focus handlers call it. When a box is
' entered while it holds zero, it is prefilled with the last computed tmpBalance. While a balance
' remains, editing cash, a card box or the cheque box resets the boxes after it in the order cash,
' cards, cheque, party, so the invoice is allocated front to back. The account boxes open the
' shared frmAccount dialog to add (F3 or Alt+C) or modify (Alt+M or Ctrl+M) an account, and take
' the result from the shared Master_F3 or Master_AltM value.
Partial Public Class frmSettlementUpdate2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Recomputes the settlement from scratch on every call, so it gives the same result whichever
    ''' box triggered it. tmpBalance and tmpAdjAmt are form-level values that the focus and
    ''' text-change handlers read afterwards, so this must run before those handlers can see an
    ''' up-to-date balance.
    ''' </summary>
    Private Sub recalculate()
        tmpBalance = 0
        tmpAdjAmt = 0
        ' Balance is the invoice amount minus all thirteen amount boxes: cash, cards 1 to 10,
        ' cheque and party. For example, with an invoice of 1000, cash of 600 and card 1 of 250,
        ' the balance is 150. Each box's text is converted by KP_DoubleValue, an empty box counting as
        ' zero.
        tmpBalance = tmpVchAmt - (KP_DoubleValue(txtCashAmt.TextBox1.Text) + KP_DoubleValue(txtCardAmt.TextBox1.Text) + KP_DoubleValue(txtCard2Amt.TextBox1.Text) + KP_DoubleValue(txtCard3Amt.TextBox1.Text) + KP_DoubleValue(txtCard4Amt.TextBox1.Text) + KP_DoubleValue(txtCard5Amt.TextBox1.Text) + KP_DoubleValue(txtCard6Amt.TextBox1.Text) + KP_DoubleValue(txtCard7Amt.TextBox1.Text) + KP_DoubleValue(txtCard8Amt.TextBox1.Text) + KP_DoubleValue(txtCard9Amt.TextBox1.Text) + KP_DoubleValue(txtCard10Amt.TextBox1.Text) + KP_DoubleValue(txtChequeAmt.TextBox1.Text) + KP_DoubleValue(txtPartyAmt.TextBox1.Text))
        ' The adjusted amount is simply the sum of all the boxes, obtained as invoice minus
        ' balance: with an invoice of 1000 and a balance of 150, adjusted is 850. If the boxes add
        ' up to more than the invoice, the balance goes negative and adjusted exceeds the invoice.
        tmpAdjAmt = tmpVchAmt - tmpBalance
        ' The label shows all three figures together, so the user sees the invoice, the allocated
        ' total and the remainder after every recalculation, e.g. 1000, 850 and 150 for the
        ' example above.
        lblAdjust.Text = "Invoice Amt. = " & GlobalConstant.KPCurrencyFormat(tmpVchAmt, 2) & "; Adjusted = " & GlobalConstant.KPCurrencyFormat(tmpAdjAmt, 2) & "; Balance Amt. = " & GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
    End Sub

    Private Sub txtCashAmt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashAmt.GotFocus

    End Sub

    ''' <summary>
    ''' Leaving the cash box refreshes the balance so that the next box entered is prefilled with
    ''' the up-to-date remainder.
    ''' </summary>
    Private Sub txtCashAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashAmt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCashAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashAmt.Load

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Clicking Label4 closes the form, with no other step.
        Me.Close()
    End Sub


    ''' <summary>
    ''' Changing the cash amount invalidates whatever was allocated after it, so every later box
    ''' (cards 1 to 10, cheque, party) is put back to zero. It uses the tmpBalance from the last
    ''' recalculate, not a fresh one.
    ''' </summary>
    Private Sub txtCashAmt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCashAmt.Text_Change
        ' Nothing is reset while FirstActive is False.
        If FirstActive = False Then Exit Sub
        ' A balance of exactly zero means the invoice was fully allocated at the last
        ' recalculation, so edits then leave the other boxes alone; a positive or negative balance
        ' lets the reset go ahead.
        If tmpBalance = 0 Then Exit Sub
        txtCardAmt.TextBox1.Text = "0.00"
        txtCard2Amt.TextBox1.Text = "0.00"
        txtCard3Amt.TextBox1.Text = "0.00"
        txtCard4Amt.TextBox1.Text = "0.00"
        txtCard5Amt.TextBox1.Text = "0.00"
        txtCard6Amt.TextBox1.Text = "0.00"
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"

    End Sub

    Private Sub txtCashAmt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCashAmt.Text_GotFocus
        ' Only a box that converts to exactly zero (including an empty one) is prefilled, so a
        ' typed amount is never overwritten. Example: invoice 1000 with cash 600 already entered
        ' leaves tmpBalance at 400, so entering an empty cash box after clearing it would show 400
        ' plus the 600 removed only after the next recalculate; the fill uses the balance as it
        ' stood before this call.
        If KP_DoubleValue(txtCashAmt.TextBox1.Text) = 0.0 Then txtCashAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)

        ' Recalculating right after the prefill makes the label reflect the amount just placed in
        ' the box; with the prefill equal to the balance, the balance becomes zero.
        Call recalculate()
    End Sub


    Private Sub txtCardAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCardAmt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCardAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCardAmt.Load

    End Sub


    ''' <summary>
    ''' Same pattern as the cash box, one step further down: editing card 1 resets cards 2 to 10,
    ''' cheque and party, but leaves cash untouched.
    ''' </summary>
    Private Sub txtCardAmt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCardAmt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard2Amt.TextBox1.Text = "0.00"
        txtCard3Amt.TextBox1.Text = "0.00"
        txtCard4Amt.TextBox1.Text = "0.00"
        txtCard5Amt.TextBox1.Text = "0.00"
        txtCard6Amt.TextBox1.Text = "0.00"
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Example: invoice 1000, cash 600, card 1 empty. tmpBalance is 400, so card 1 is filled with
    ''' 400 and the following recalculate gives adjusted 1000 and balance 0.
    ''' </summary>
    Private Sub txtCardAmt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCardAmt.Text_GotFocus
        If KP_DoubleValue(txtCardAmt.TextBox1.Text) = 0.0 Then txtCardAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)

        Call recalculate()
    End Sub

    Private Sub txtCard2Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard2Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard2Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard2Amt.Load

    End Sub

    ''' <summary>
    ''' Editing card 2 resets cards 3 to 10, cheque and party; cash and card 1 keep their amounts.
    ''' </summary>
    Private Sub txtCard2Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard2Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard3Amt.TextBox1.Text = "0.00"
        txtCard4Amt.TextBox1.Text = "0.00"
        txtCard5Amt.TextBox1.Text = "0.00"
        txtCard6Amt.TextBox1.Text = "0.00"
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Prefills card 2 with the current balance only when it holds zero, then recalculates.
    ''' </summary>
    Private Sub txtCard2Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard2Amt.Text_GotFocus
        If KP_DoubleValue(txtCard2Amt.TextBox1.Text) = 0.0 Then txtCard2Amt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        Call recalculate()
    End Sub

    Private Sub txtCard3Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard3Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard3Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard3Amt.Load

    End Sub


    ''' <summary>
    ''' Editing card 3 resets cards 4 to 10, cheque and party; the boxes before it keep their
    ''' amounts.
    ''' </summary>
    Private Sub txtCard3Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard3Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard4Amt.TextBox1.Text = "0.00"
        txtCard5Amt.TextBox1.Text = "0.00"
        txtCard6Amt.TextBox1.Text = "0.00"
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Prefills card 3 with the current balance only when it holds zero, then recalculates.
    ''' </summary>
    Private Sub txtCard3Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard3Amt.Text_GotFocus
        If KP_DoubleValue(txtCard3Amt.TextBox1.Text) = 0.0 Then txtCard3Amt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        Call recalculate()
    End Sub

    ''' <summary>
    ''' Leaving the cheque box refreshes the balance used by the party box prefill.
    ''' </summary>
    Private Sub txtChequeAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Leave
        Call recalculate()
    End Sub

    Private Sub txtChequeAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Load

    End Sub

    ''' <summary>
    ''' The cheque box only resets the party box, the one box after it. This handler checks only the
    ''' balance, so it does its reset regardless of FirstActive.
    ''' </summary>
    Private Sub txtChequeAmt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Text_Change
        If tmpBalance = 0 Then Exit Sub
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub


    ''' <summary>
    ''' Prefills the cheque box with the current balance only when it holds zero, then recalculates.
    ''' </summary>
    Private Sub txtChequeAmt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Text_GotFocus
        If KP_DoubleValue(txtChequeAmt.TextBox1.Text) = 0.0 Then txtChequeAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        Call recalculate()


    End Sub

    Private Sub txtPartyAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartyAmt.Leave
        Call recalculate()
    End Sub

    Private Sub txtPartyAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartyAmt.Load

    End Sub

    ''' <summary>
    ''' Party is the last box in the order, so prefilling it with the balance takes whatever the
    ''' earlier boxes left over, which can be negative when they already exceed the invoice.
    ''' </summary>
    Private Sub txtPartyAmt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartyAmt.Text_GotFocus
        If KP_DoubleValue(txtPartyAmt.TextBox1.Text) = 0.0 Then txtPartyAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        Call recalculate()
    End Sub

    ''' <summary>
    ''' Enter in the cash box recalculates without leaving the box, so the label updates while the
    ''' cursor stays there.
    ''' </summary>
    Private Sub txtCashAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCashAmt.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Call recalculate()
        End If
    End Sub

    Private Sub txtNarrCheque_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCheque.KeyDown

    End Sub

    Private Sub txtNarrCheque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrCheque.Load

    End Sub

    Private Sub txtNarrCash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrCash.Load

    End Sub

    Private Sub txtNarrCash_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCash.Text_KeyDown

    End Sub

    Private Sub txtNarrCard1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard1.KeyDown

    End Sub

    Private Sub txtNarrCard1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrCard1.Load

    End Sub

    Private Sub txtNarrCard2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard2.KeyDown

    End Sub

    Private Sub txtNarrCard2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrCard2.Load

    End Sub

    Private Sub txtNarrCard3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard3.KeyDown

    End Sub

    Private Sub txtNarrCard3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarrCard3.Load

    End Sub

    Private Sub txtNarrCard1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard1.Text_KeyDown

    End Sub

    Private Sub txtNarrCard2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard2.Text_KeyDown

    End Sub

    Private Sub txtNarrCard3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard3.Text_KeyDown

    End Sub

    Private Sub txtNarrCheque_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCheque.Text_KeyDown

    End Sub

    Private Sub txtAccCash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccCash.Load

    End Sub

    Private Sub txtAccCash_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCash.Text_Change

    End Sub

    Private Sub txtAccCard1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccCard1.Load

    End Sub

    ''' <summary>
    ''' The label beside card 1's account box always shows the same text as the box, updated on each
    ''' text change.
    ''' </summary>
    Private Sub txtAccCard1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCard1.Text_Change
        lblAccCard1.Text = txtAccCard1.TextBox1.Text
    End Sub

    Private Sub txtAccCard2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccCard2.Load

    End Sub

    ''' <summary>
    ''' Mirrors card 2's account text into its label on every change.
    ''' </summary>
    Private Sub txtAccCard2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCard2.Text_Change
        lblAccCard2.Text = txtAccCard2.TextBox1.Text
    End Sub

    Private Sub txtAccCard3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccCard3.Load

    End Sub

    ''' <summary>
    ''' Mirrors card 3's account text into its label on every change.
    ''' </summary>
    Private Sub txtAccCard3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCard3.Text_Change
        lblAccCard3.Text = txtAccCard3.TextBox1.Text
    End Sub

    Private Sub txtAccCheque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccCheque.Load

    End Sub

    ''' <summary>
    ''' Mirrors the cheque account text into its label on every change.
    ''' </summary>
    Private Sub txtAccCheque_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCheque.Text_Change
        lblAccCheque.Text = txtAccCheque.TextBox1.Text
    End Sub

    Private Sub txtAccParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccParty.Load

    End Sub

    Private Sub txtAccParty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccParty.Text_Change

    End Sub

    Private Sub txtCashTenered_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtCashTenered_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmp As Double
        If Val(txtCashAmt.TextBox1.Text) = 0 Then
            tmp = "0.00"
        Else
            tmp = txtCashAmt.TextBox1.Text
        End If
    End Sub
    ''' <summary>
    ''' F3 or Alt+C adds an account through frmAccount; Alt+M or Ctrl+M modifies the account
    ''' currently named in the box. Both branches hand the result back through the shared Master_F3
    ''' and Master_AltM values rather than a return value.
    ''' </summary>
    Private Sub txtAccCash_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCash.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the add right the handler ends at once, so the modify branch below is not
            ' reached either; the two key combinations never match together, so that has no
            ' effect.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that any value found after it closes comes
            ' from this dialog session, not an earlier one.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            ' ShowDialog blocks until frmAccount closes, so the lines below run only after the
            ' user has finished with it.
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_F3 after the dialog leaves the cash account box exactly as it was.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced with the single returned name and that entry selected, so the
            ' list selection and the box text name the same account.
            txtAccCash.ListBox1.Items.Clear()
            txtAccCash.ListBox1.Items.Add(Master_F3)
            txtAccCash.ListBox1.SelectedIndex = 0
            txtAccCash.TextBox1.Text = Master_F3
            ' Both shared values are cleared after use so that the next dialog on any account box
            ' starts from empty.
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' And binds looser than =, so each half reads as a modifier key held together with M.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            ' Cleared first so an empty value after the dialog can be read as no change.
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog gets the code matching the name now in the box; MasterName2Code does the
            ' name-to-code lookup.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtAccCash.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' With Master_AltM still empty the box keeps its current account.
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtAccCash.ListBox1.Items.Clear()
            txtAccCash.ListBox1.Items.Add(Master_AltM)
            txtAccCash.ListBox1.SelectedIndex = 0
            txtAccCash.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub
    ''' <summary>
    ''' Same add and modify flow as the cash account box, applied to card 1's account box; the text
    ''' change that follows also updates lblAccCard1.
    ''' </summary>
    Private Sub txtAccCard1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCard1.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the add right the whole handler ends, including the modify check.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' No returned name means the card 1 account box keeps its current value.
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtAccCard1.ListBox1.Items.Clear()
            txtAccCard1.ListBox1.Items.Add(Master_F3)
            txtAccCard1.ListBox1.SelectedIndex = 0
            txtAccCard1.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The code passed to the modify dialog comes from card 1's current account name.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtAccCard1.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtAccCard1.ListBox1.Items.Clear()
            txtAccCard1.ListBox1.Items.Add(Master_AltM)
            txtAccCard1.ListBox1.SelectedIndex = 0
            txtAccCard1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same add and modify flow for card 2's account box; here Master_AltM is cleared before the
    ''' add dialog as well as after.
    ''' </summary>
    Private Sub txtAccCard2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCard2.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' No returned name means the card 2 account box keeps its current value.
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtAccCard2.ListBox1.Items.Clear()
            txtAccCard2.ListBox1.Items.Add(Master_F3)
            txtAccCard2.ListBox1.SelectedIndex = 0
            txtAccCard2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The code passed to the modify dialog comes from card 2's current account name.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtAccCard2.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtAccCard2.ListBox1.Items.Clear()
            txtAccCard2.ListBox1.Items.Add(Master_AltM)
            txtAccCard2.ListBox1.SelectedIndex = 0
            txtAccCard2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same add and modify flow for card 3's account box, with both shared values cleared before
    ''' the add dialog.
    ''' </summary>
    Private Sub txtAccCard3_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCard3.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' No returned name means the card 3 account box keeps its current value.
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtAccCard3.ListBox1.Items.Clear()
            txtAccCard3.ListBox1.Items.Add(Master_F3)
            txtAccCard3.ListBox1.SelectedIndex = 0
            txtAccCard3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The code passed to the modify dialog comes from card 3's current account name.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtAccCard3.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtAccCard3.ListBox1.Items.Clear()
            txtAccCard3.ListBox1.Items.Add(Master_AltM)
            txtAccCard3.ListBox1.SelectedIndex = 0
            txtAccCard3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify flow for the party account box; its text change handler does nothing, so
    ''' there is no label to update.
    ''' </summary>
    Private Sub txtAccParty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccParty.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' No returned name means the party account box keeps its current value.
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtAccParty.ListBox1.Items.Clear()
            txtAccParty.ListBox1.Items.Add(Master_F3)
            txtAccParty.ListBox1.SelectedIndex = 0
            txtAccParty.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The code passed to the modify dialog comes from the party account name now in the
            ' box.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtAccParty.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtAccParty.ListBox1.Items.Clear()
            txtAccParty.ListBox1.Items.Add(Master_AltM)
            txtAccParty.ListBox1.SelectedIndex = 0
            txtAccParty.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPartyAmt_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyAmt.Text_KeyDown


    End Sub

    ''' <summary>
    ''' Leaving card 4 refreshes the balance for the next box's prefill.
    ''' </summary>
    Private Sub txtCard4Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard4Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard4Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard4Amt.Load

    End Sub

    ''' <summary>
    ''' Editing card 4 resets cards 5 to 10, cheque and party while a balance remains and
    ''' FirstActive is True.
    ''' </summary>
    Private Sub txtCard4Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard4Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard5Amt.TextBox1.Text = "0.00"
        txtCard6Amt.TextBox1.Text = "0.00"
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Leaving card 5 refreshes the balance for the next box's prefill.
    ''' </summary>
    Private Sub txtCard5Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard5Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard5Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard5Amt.Load

    End Sub

    ''' <summary>
    ''' Editing card 5 resets cards 6 to 10, cheque and party under the same two conditions.
    ''' </summary>
    Private Sub txtCard5Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard5Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard6Amt.TextBox1.Text = "0.00"
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Leaving card 6 refreshes the balance for the next box's prefill.
    ''' </summary>
    Private Sub txtCard6Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard6Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard6Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard6Amt.Load

    End Sub

    ''' <summary>
    ''' Editing card 6 resets cards 7 to 10, cheque and party under the same two conditions.
    ''' </summary>
    Private Sub txtCard6Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard6Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard7Amt.TextBox1.Text = "0.00"
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Leaving card 7 refreshes the balance for the next box's prefill.
    ''' </summary>
    Private Sub txtCard7Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard7Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard7Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard7Amt.Load

    End Sub

    ''' <summary>
    ''' Editing card 7 resets cards 8 to 10, cheque and party under the same two conditions.
    ''' </summary>
    Private Sub txtCard7Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard7Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance = 0 Then Exit Sub
        txtCard8Amt.TextBox1.Text = "0.00"
        txtCard9Amt.TextBox1.Text = "0.00"
        txtCard10Amt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
        txtChequeAmt.TextBox1.Text = "0.00"
        txtPartyAmt.TextBox1.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Leaving card 8 refreshes the balance shown in lblAdjust.
    ''' </summary>
    Private Sub txtCard8Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard8Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Load

    End Sub
End Class
