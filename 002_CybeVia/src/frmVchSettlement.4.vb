' Splits one invoice amount (tmpVchAmt) across cash, ten card slots, cheque and party, and shows
' the invoice, adjusted and balance figures in lblAdjust. Leaving an amount box recalculates. The
' cash, card 1 to 3, cheque and party boxes also recalculate on focus, and first fill themselves
' with the balance left by the previous recalculation when they hold zero, so tabbing forward
' hands the unpaid rest to the next mode. Typing in cash, card 1 to 7 or cheque resets only the
' boxes after it, in the order cash, card 1 to 10, cheque, party, as long as the last balance was
' nonzero. The cash, card 1 to 3 and party account boxes open frmAccount to add (F3 or Alt+C) or
' modify (Alt+M or Ctrl+M) an account, and take the saved name back through the Master_F3 and
' Master_AltM globals.
Partial Public Class frmVchSettlement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds tmpBalance and tmpAdjAmt from all thirteen amount boxes and refreshes lblAdjust.
    ''' The leave, focus and Enter handlers call it so the Text_Change handlers compare against a
    ''' balance that is current as of the last focus change. Both fields are zeroed first so nothing
    ''' from the previous pass carries over.
    ''' </summary>
    Private Sub recalculate()
        tmpBalance = 0
        tmpAdjAmt = 0

        ' A blank amount box counts as 0 (KP_DoubleValue): a box emptied and left must not end the
        ' dialog with an error the sale's save never reports. For example, invoice 1000 with cash 600 and card 250 gives a balance of 150; a
        ' negative balance means the modes exceed the invoice.
        tmpBalance = tmpVchAmt - (KP_DoubleValue(txtCashAmt.TextBox1.Text) + KP_DoubleValue(txtCardAmt.TextBox1.Text) + KP_DoubleValue(txtCard2Amt.TextBox1.Text) + KP_DoubleValue(txtCard3Amt.TextBox1.Text) + KP_DoubleValue(txtCard4Amt.TextBox1.Text) + KP_DoubleValue(txtCard5Amt.TextBox1.Text) + KP_DoubleValue(txtCard6Amt.TextBox1.Text) + KP_DoubleValue(txtCard7Amt.TextBox1.Text) + KP_DoubleValue(txtCard8Amt.TextBox1.Text) + KP_DoubleValue(txtCard9Amt.TextBox1.Text) + KP_DoubleValue(txtCard10Amt.TextBox1.Text) + KP_DoubleValue(txtChequeAmt.TextBox1.Text) + KP_DoubleValue(txtPartyAmt.TextBox1.Text))
        ' Adjusted is the invoice minus the balance, which equals the sum of the mode amounts.
        ' With the 1000 / 600 / 250 example the result is 1000 - 150 = 850.
        tmpAdjAmt = tmpVchAmt - tmpBalance

        ' Every figure goes through KPCurrencyFormat with the same arguments that the focus
        ' handlers use when they prefill a box, so the label and the boxes show amounts in one
        ' format.
        lblAdjust.Text = "Invoice Amt. = " & GlobalConstant.KPCurrencyFormat(tmpVchAmt, 2) & "; Adjusted = " & GlobalConstant.KPCurrencyFormat(tmpAdjAmt, 2) & "; Balance Amt. = " & GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
    End Sub

    Private Sub txtCashAmt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashAmt.GotFocus

    End Sub

    ''' <summary>
    ''' Recomputing on leave means the box that takes focus next prefills from a balance that
    ''' already counts this cash amount.
    ''' </summary>
    Private Sub txtCashAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashAmt.Leave
        recalculate()
    End Sub

    Private Sub txtCashAmt_Load(sender As System.Object, e As System.EventArgs) Handles txtCashAmt.Load

    End Sub

    ''' <summary>
    ''' Clicking this label closes the settlement form.
    ''' </summary>
    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changing cash makes any split entered after it stale. So once FirstActive is True and the
    ''' last recalculation left a nonzero balance, every card, cheque and party box goes back to
    ''' 0.00, and the cash amount is then redistributed from scratch. tmpBalance here comes from the
    ''' last recalculate and does not yet include the text being typed.
    ''' </summary>
    Private Sub txtCashAmt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCashAmt.Text_Change
        ' Until FirstActive is True, text changes cause no resets, so amounts placed in the boxes
        ' before then are kept.
        If FirstActive = False Then
            Exit Sub
        End If

        ' A balance of exactly 0 means the modes matched the invoice at the last recalculation, so
        ' the other boxes are kept. A positive or negative balance triggers the reset. For
        ' example, with invoice 1000 and cash 1000 already left, the balance is 0, and editing
        ' cash again does not touch the cards.
        If tmpBalance <> 0 Then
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
        End If
    End Sub

    ''' <summary>
    ''' Prefills an empty or zero cash box with the outstanding balance, then recalculates so
    ''' tmpBalance and the label include the new amount.
    ''' </summary>
    Private Sub txtCashAmt_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtCashAmt.Text_GotFocus
        ' The text is converted to a number for this comparison, so "0.00" and a blank box count as
        ' zero. A typed amount is never overwritten.
        If KP_DoubleValue(txtCashAmt.TextBox1.Text) = 0 Then
            ' This uses the balance from before this handler's recalculate. For example, invoice
            ' 1000 after a recalculation with every box at zero gives 1000, so cash shows 1000.00
            ' and the following recalculate brings the balance to 0. A negative balance is written
            ' as a negative amount.
            txtCashAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        End If
        recalculate()
    End Sub

    ''' <summary>
    ''' Updates the totals once card 1 is left, so the box that takes focus next prefills from what
    ''' remains.
    ''' </summary>
    Private Sub txtCardAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCardAmt.Leave
        recalculate()
    End Sub

    Private Sub txtCardAmt_Load(sender As System.Object, e As System.EventArgs) Handles txtCardAmt.Load

    End Sub

    ''' <summary>
    ''' Same reset as cash, but one step further along. Card 1 clears cards 2 to 10, cheque and
    ''' party, and never the cash box before it, so earlier modes keep their amounts.
    ''' </summary>
    Private Sub txtCardAmt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCardAmt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If

        If tmpBalance <> 0 Then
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
        End If
    End Sub

    ''' <summary>
    ''' Hands card 1 whatever cash left unpaid. For example, invoice 1000 with cash 600 gives a
    ''' balance of 400 on leaving cash, so an empty card 1 becomes 400.00, and recalculate then
    ''' shows adjusted 1000 and balance 0.
    ''' </summary>
    Private Sub txtCardAmt_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtCardAmt.Text_GotFocus
        If KP_DoubleValue(txtCardAmt.TextBox1.Text) = 0 Then
            txtCardAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        End If
        recalculate()
    End Sub

    Private Sub txtCard2Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard2Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard2Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard2Amt.Load

    End Sub

    ''' <summary>
    ''' Card 2 clears only the boxes after it (cards 3 to 10, cheque and party) when the last
    ''' balance was nonzero.
    ''' </summary>
    Private Sub txtCard2Amt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCard2Amt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If

        If tmpBalance <> 0 Then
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
        End If
    End Sub

    ''' <summary>
    ''' Follows the same prefill rule as the earlier boxes: a nonzero amount already in card 2 is
    ''' left alone and only recalculated.
    ''' </summary>
    Private Sub txtCard2Amt_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtCard2Amt.Text_GotFocus
        If KP_DoubleValue(txtCard2Amt.TextBox1.Text) = 0 Then
            txtCard2Amt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        End If
        recalculate()
    End Sub

    Private Sub txtCard3Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard3Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard3Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard3Amt.Load

    End Sub

    ''' <summary>
    ''' Card 3 clears cards 4 to 10, cheque and party under the same FirstActive and nonzero-balance
    ''' conditions.
    ''' </summary>
    Private Sub txtCard3Amt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCard3Amt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If

        If tmpBalance <> 0 Then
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
        End If
    End Sub

    ''' <summary>
    ''' An empty or zero card 3 takes the remaining balance when it gains focus.
    ''' </summary>
    Private Sub txtCard3Amt_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtCard3Amt.Text_GotFocus
        If KP_DoubleValue(txtCard3Amt.TextBox1.Text) = 0 Then
            txtCard3Amt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        End If
        recalculate()
    End Sub

    ''' <summary>
    ''' Leaving cheque updates the totals, so party prefills from what cheque left unpaid.
    ''' </summary>
    Private Sub txtChequeAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Leave
        recalculate()
    End Sub

    Private Sub txtChequeAmt_Load(sender As System.Object, e As System.EventArgs) Handles txtChequeAmt.Load

    End Sub

    ''' <summary>
    ''' Unlike the cash and card handlers, this one has no FirstActive check. Any Text_Change on
    ''' cheque after a nonzero balance resets party, the only mode after cheque.
    ''' </summary>
    Private Sub txtChequeAmt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtChequeAmt.Text_Change

        If tmpBalance <> 0 Then
            txtPartyAmt.TextBox1.Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' Cheque takes the remaining balance when it gains focus empty or zero, like the boxes before
    ''' it.
    ''' </summary>
    Private Sub txtChequeAmt_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtChequeAmt.Text_GotFocus
        If KP_DoubleValue(txtChequeAmt.TextBox1.Text) = 0 Then
            txtChequeAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        End If
        recalculate()
    End Sub

    Private Sub txtPartyAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartyAmt.Leave
        recalculate()
    End Sub

    Private Sub txtPartyAmt_Load(sender As System.Object, e As System.EventArgs) Handles txtPartyAmt.Load
    End Sub

    ''' <summary>
    ''' Party is last in the order, so prefilling it on focus settles whatever the other modes
    ''' leave. For example, with a balance of 150 left, party becomes 150.00 and the balance becomes
    ''' 0.
    ''' </summary>
    Private Sub txtPartyAmt_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtPartyAmt.Text_GotFocus
        If KP_DoubleValue(txtPartyAmt.TextBox1.Text) = 0 Then
            txtPartyAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpBalance, 2)
        End If
        recalculate()
    End Sub

    ''' <summary>
    ''' Pressing Enter recalculates without leaving the box, so lblAdjust reflects a confirmed cash
    ''' amount at once.
    ''' </summary>
    Private Sub txtCashAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCashAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            recalculate()
        End If
    End Sub

    Private Sub txtNarrCheque_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCheque.KeyDown

    End Sub

    Private Sub txtNarrCheque_Load(sender As System.Object, e As System.EventArgs) Handles txtNarrCheque.Load

    End Sub

    Private Sub txtNarrCash_Load(sender As System.Object, e As System.EventArgs) Handles txtNarrCash.Load

    End Sub

    Private Sub txtNarrCash_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCash.Text_KeyDown

    End Sub

    Private Sub txtNarrCard1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard1.KeyDown

    End Sub

    Private Sub txtNarrCard1_Load(sender As System.Object, e As System.EventArgs) Handles txtNarrCard1.Load

    End Sub

    Private Sub txtNarrCard2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard2.KeyDown

    End Sub

    Private Sub txtNarrCard2_Load(sender As System.Object, e As System.EventArgs) Handles txtNarrCard2.Load

    End Sub

    Private Sub txtNarrCard3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard3.KeyDown

    End Sub

    Private Sub txtNarrCard3_Load(sender As System.Object, e As System.EventArgs) Handles txtNarrCard3.Load

    End Sub

    Private Sub txtNarrCard1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard1.Text_KeyDown

    End Sub

    Private Sub txtNarrCard2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard2.Text_KeyDown

    End Sub

    Private Sub txtNarrCard3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCard3.Text_KeyDown

    End Sub

    Private Sub txtNarrCheque_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarrCheque.Text_KeyDown

    End Sub

    Private Sub txtAccCash_Load(sender As System.Object, e As System.EventArgs) Handles txtAccCash.Load

    End Sub

    Private Sub txtAccCash_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtAccCash.Text_Change

    End Sub

    Private Sub txtAccCard1_Load(sender As System.Object, e As System.EventArgs) Handles txtAccCard1.Load

    End Sub

    ''' <summary>
    ''' Copies the card 1 account text into lblAccCard1 on each text change, so the label always
    ''' shows the current account name.
    ''' </summary>
    Private Sub txtAccCard1_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtAccCard1.Text_Change
        lblAccCard1.Text = txtAccCard1.TextBox1.Text
    End Sub


    Private Sub txtAccCard2_Load(sender As System.Object, e As System.EventArgs) Handles txtAccCard2.Load

    End Sub

    ''' <summary>
    ''' Keeps lblAccCard2 equal to the card 2 account text.
    ''' </summary>
    Private Sub txtAccCard2_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtAccCard2.Text_Change
        lblAccCard2.Text = txtAccCard2.TextBox1.Text
    End Sub

    Private Sub txtAccCard3_Load(sender As System.Object, e As System.EventArgs) Handles txtAccCard3.Load

    End Sub

    ''' <summary>
    ''' Keeps lblAccCard3 equal to the card 3 account text.
    ''' </summary>
    Private Sub txtAccCard3_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtAccCard3.Text_Change
        lblAccCard3.Text = txtAccCard3.TextBox1.Text
    End Sub

    Private Sub txtAccCheque_Load(sender As System.Object, e As System.EventArgs) Handles txtAccCheque.Load

    End Sub

    ''' <summary>
    ''' Keeps lblAccCheque equal to the cheque account text.
    ''' </summary>
    Private Sub txtAccCheque_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtAccCheque.Text_Change
        lblAccCheque.Text = txtAccCheque.TextBox1.Text
    End Sub

    Private Sub txtAccParty_Load(sender As System.Object, e As System.EventArgs) Handles txtAccParty.Load

    End Sub

    ''' <summary>
    ''' Keeps lblAccParty equal to the party account text.
    ''' </summary>
    Private Sub txtAccParty_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtAccParty.Text_Change
        lblAccParty.Text = txtAccParty.TextBox1.Text
    End Sub

    Private Sub txtCashTenered_Load(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub txtCashTenered_Text_Change(sender As System.Object, e As System.EventArgs)
        Dim TenAmt As Double
        If Val(txtCashAmt.TextBox1.Text) = 0 Then
            TenAmt = "0.00"
        Else
            TenAmt = txtCashAmt.TextBox1.Text
        End If
    End Sub



    ''' <summary>
    ''' Two independent key paths: F3 or Alt+C opens frmAccount to add an account, and Alt+M or
    ''' Ctrl+M opens it to modify the account named in the box. Each path runs only if the user's
    ''' matching add or modify right in ConfUserControl.MasterDetails is set. The saved name comes
    ''' back in Master_F3 or Master_AltM.
    ''' </summary>
    Private Sub txtAccCash_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCash.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add right, the handler returns here and the box keeps its text.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            ' Cleared before the dialog, so an empty value afterwards means no account was saved
            ' rather than a leftover name from an earlier add.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            ' ShowDialog blocks until the account form closes. Disposing the default instance
            ' afterwards means the next use of frmAccount creates a new form, not the closed one.
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Nothing was saved, so the box is left as it was.
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the single new name and that entry is selected, so the box's
            ' list and its text agree.
            Me.txtAccCash.ListBox1.Items.Clear()
            Me.txtAccCash.ListBox1.Items.Add(Master_F3)

            Me.txtAccCash.ListBox1.SelectedIndex = 0
            Me.txtAccCash.TextBox1.Text = Master_F3
            ' Both globals are emptied so a later add or modify on any account box starts clean.
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' In VB, And binds tighter than Or, so this condition reads (Alt and M) or (Ctrl and M).
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account to edit is found from the name currently in the box, and its code is
            ' passed to frmAccount through ModMasterCode before the dialog opens.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAccCash.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' If Master_AltM is still empty after the dialog, the box keeps its current name.
            If Master_AltM = "" Then Exit Sub
            Me.txtAccCash.ListBox1.Items.Clear()
            Me.txtAccCash.ListBox1.Items.Add(Master_AltM)

            Me.txtAccCash.ListBox1.SelectedIndex = 0
            Me.txtAccCash.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify flow as the cash account box, applied to the card 1 account box and its
    ''' label through txtAccCard1_Text_Change.
    ''' </summary>
    Private Sub txtAccCard1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCard1.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtAccCard1.ListBox1.Items.Clear()
            Me.txtAccCard1.ListBox1.Items.Add(Master_F3)

            Me.txtAccCard1.ListBox1.SelectedIndex = 0
            Me.txtAccCard1.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAccCard1.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtAccCard1.ListBox1.Items.Clear()
            Me.txtAccCard1.ListBox1.Items.Add(Master_AltM)

            Me.txtAccCard1.ListBox1.SelectedIndex = 0
            Me.txtAccCard1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify flow for the card 2 account box.
    ''' </summary>
    Private Sub txtAccCard2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCard2.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""
            ' Here Master_AltM is also cleared before the add dialog, so a modify name from
            ' earlier cannot outlive this add.
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtAccCard2.ListBox1.Items.Clear()
            Me.txtAccCard2.ListBox1.Items.Add(Master_F3)

            Me.txtAccCard2.ListBox1.SelectedIndex = 0
            Me.txtAccCard2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAccCard2.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtAccCard2.ListBox1.Items.Clear()
            Me.txtAccCard2.ListBox1.Items.Add(Master_AltM)

            Me.txtAccCard2.ListBox1.SelectedIndex = 0
            Me.txtAccCard2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify flow for the card 3 account box, including the early clearing of both
    ''' globals.
    ''' </summary>
    Private Sub txtAccCard3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccCard3.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtAccCard3.ListBox1.Items.Clear()
            Me.txtAccCard3.ListBox1.Items.Add(Master_F3)

            Me.txtAccCard3.ListBox1.SelectedIndex = 0
            Me.txtAccCard3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAccCard3.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtAccCard3.ListBox1.Items.Clear()
            Me.txtAccCard3.ListBox1.Items.Add(Master_AltM)

            Me.txtAccCard3.ListBox1.SelectedIndex = 0
            Me.txtAccCard3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify flow for the party account box. A saved name also reaches lblAccParty
    ''' through txtAccParty_Text_Change.
    ''' </summary>
    Private Sub txtAccParty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccParty.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtAccParty.ListBox1.Items.Clear()
            Me.txtAccParty.ListBox1.Items.Add(Master_F3)

            Me.txtAccParty.ListBox1.SelectedIndex = 0
            Me.txtAccParty.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            Master_AltM = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAccParty.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtAccParty.ListBox1.Items.Clear()
            Me.txtAccParty.ListBox1.Items.Add(Master_AltM)

            Me.txtAccParty.ListBox1.SelectedIndex = 0
            Me.txtAccParty.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPartyAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyAmt.Text_KeyDown

    End Sub

    ''' <summary>
    ''' Leaving card 4 folds its amount into tmpBalance before the next box is entered.
    ''' </summary>
    Private Sub txtCard4Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard4Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard4Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard4Amt.Load

    End Sub

    ''' <summary>
    ''' Card 4 clears cards 5 to 10, cheque and party. The FirstActive and nonzero-balance rules are
    ''' the same as for cash.
    ''' </summary>
    Private Sub txtCard4Amt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCard4Amt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If
        If tmpBalance <> 0 Then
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
        End If
    End Sub

    ''' <summary>
    ''' Leaving card 5 updates the balance and lblAdjust.
    ''' </summary>
    Private Sub txtCard5Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard5Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard5Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard5Amt.Load

    End Sub

    ''' <summary>
    ''' Card 5 clears cards 6 to 10, cheque and party, leaving cash and cards 1 to 4 untouched.
    ''' </summary>
    Private Sub txtCard5Amt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCard5Amt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If

        If tmpBalance <> 0 Then
            txtCard6Amt.TextBox1.Text = "0.00"
            txtCard7Amt.TextBox1.Text = "0.00"
            txtCard8Amt.TextBox1.Text = "0.00"
            txtCard9Amt.TextBox1.Text = "0.00"
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub
    ''' <summary>
    ''' Leaving card 6 recalculates, like the other amount boxes.
    ''' </summary>
    Private Sub txtCard6Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard6Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard6Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard6Amt.Load

    End Sub

    ''' <summary>
    ''' Card 6 clears cards 7 to 10, cheque and party when the last balance was nonzero.
    ''' </summary>
    Private Sub txtCard6Amt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCard6Amt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If

        If tmpBalance <> 0 Then

            txtCard7Amt.TextBox1.Text = "0.00"
            txtCard8Amt.TextBox1.Text = "0.00"
            txtCard9Amt.TextBox1.Text = "0.00"
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Leaving card 7 recalculates so the totals include it.
    ''' </summary>
    Private Sub txtCard7Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard7Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard7Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard7Amt.Load

    End Sub

    ''' <summary>
    ''' Card 7 clears cards 8 to 10, cheque and party; the boxes before card 7 keep their amounts.
    ''' </summary>
    Private Sub txtCard7Amt_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCard7Amt.Text_Change
        If FirstActive = False Then
            Exit Sub
        End If

        If tmpBalance <> 0 Then
            txtCard8Amt.TextBox1.Text = "0.00"
            txtCard9Amt.TextBox1.Text = "0.00"
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Leaving card 8 folds its amount into the balance shown in lblAdjust.
    ''' </summary>
    Private Sub txtCard8Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Leave
        recalculate()
    End Sub


    Private Sub txtCard8Amt_Load(sender As System.Object, e As System.EventArgs) Handles txtCard8Amt.Load

    End Sub
End Class
