' Keeps a voucher's payment split across cash, card 1 to card 10, cheque and party amounts in step
' with the voucher total. tmpBalance holds tmpVchAmt less the sum of all thirteen amount fields.
' The Validate handlers here recompute it directly, and the Leave and focus handlers call
' recalculate. Editing a card amount while a balance remains resets every later field to 0.00, in
' the order card, cheque, party, and focusing a zero field prefills it with the remaining balance.
' The change handlers do nothing while FirstActive is False, so text set during that time leaves
' the other fields alone. Account boxes are copied into matching labels.
Partial Public Class frmVchSettlement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Card 8 comes after cash and cards 1 to 7, so a change here clears card 9, card 10, cheque
    ''' and party. This handler does not recompute tmpBalance; it reads the value last stored by
    ''' recalculate or a Validate handler.
    ''' </summary>
    Private Sub txtCard8Amt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Text_Change
        If FirstActive = False Then Exit Sub
        ' Example: a 1000 voucher with 600 in cash leaves tmpBalance at 400, so typing in card 8
        ' resets the later fields. Once the split matches the voucher, tmpBalance is 0 and those
        ' fields are kept.
        If tmpBalance <> 0 Then
            txtCard9Amt.TextBox1.Text = "0.00"
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Leaving the field calls recalculate, so the next field's change and focus handlers read a
    ''' current tmpBalance.
    ''' </summary>
    Private Sub txtCard9Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard9Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Load

    End Sub

    ''' <summary>
    ''' This is the same rule one step further on: only card 10, cheque and party come after card 9.
    ''' </summary>
    Private Sub txtCard9Amt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance <> 0 Then
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    Private Sub txtCard10Amt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Leave
        recalculate()
    End Sub

    Private Sub txtCard10Amt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Load

    End Sub

    ''' <summary>
    ''' Card 10 is the last card field, so only cheque and party follow it.
    ''' </summary>
    Private Sub txtCard10Amt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Text_Change
        If FirstActive = False Then Exit Sub
        If tmpBalance <> 0 Then
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub
    ''' <summary>
    ''' A field that reads zero is prefilled with the unpaid balance on focus. With a 1000 voucher
    ''' and 600 in cash, the next field gets 400.00. The comparison converts the text to a number,
    ''' a blank field reading zero.
    ''' </summary>
    Private Sub txtCard4Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard4Amt.Text_GotFocus
        If KP_DoubleValue(txtCard4Amt.TextBox1.Text) = 0 Then txtCard4Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        ' recalculate runs after the prefill, so it sees the amount just placed in the field.
        recalculate()
    End Sub
    Private Sub txtCard5Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard5Amt.Text_GotFocus
        If KP_DoubleValue(txtCard5Amt.TextBox1.Text) = 0 Then txtCard5Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        recalculate()
    End Sub
    Private Sub txtCard6Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard6Amt.Text_GotFocus
        If KP_DoubleValue(txtCard6Amt.TextBox1.Text) = 0 Then txtCard6Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        recalculate()
    End Sub
    Private Sub txtCard7Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard7Amt.Text_GotFocus
        If KP_DoubleValue(txtCard7Amt.TextBox1.Text) = 0 Then txtCard7Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        recalculate()
    End Sub
    Private Sub txtCard8Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Text_GotFocus
        If KP_DoubleValue(txtCard8Amt.TextBox1.Text) = 0 Then txtCard8Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        recalculate()
    End Sub
    Private Sub txtCard9Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Text_GotFocus
        If KP_DoubleValue(txtCard9Amt.TextBox1.Text) = 0 Then txtCard9Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        recalculate()
    End Sub
    Private Sub txtCard10Amt_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Text_GotFocus
        If KP_DoubleValue(txtCard10Amt.TextBox1.Text) = 0 Then txtCard10Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        recalculate()
    End Sub

    Private Sub txtChequeAmt_Text_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChequeAmt.Text_KeyPress
    End Sub

    Private Sub txtChequeAmt_Text_Validate(ByVal sender As Object) Handles txtChequeAmt.Text_Validate
        ' A blank amount field counts as 0. Party is the only field after cheque, so it alone is
        ' reset.
        tmpBalance = tmpVchAmt - (KP_DoubleValue(txtCashAmt.TextBox1.Text) + KP_DoubleValue(txtCardAmt.TextBox1.Text) + KP_DoubleValue(txtCard2Amt.TextBox1.Text) + KP_DoubleValue(txtCard3Amt.TextBox1.Text) + KP_DoubleValue(txtCard4Amt.TextBox1.Text) + KP_DoubleValue(txtCard5Amt.TextBox1.Text) + KP_DoubleValue(txtCard6Amt.TextBox1.Text) + KP_DoubleValue(txtCard7Amt.TextBox1.Text) + KP_DoubleValue(txtCard8Amt.TextBox1.Text) + KP_DoubleValue(txtCard9Amt.TextBox1.Text) + KP_DoubleValue(txtCard10Amt.TextBox1.Text) + KP_DoubleValue(txtChequeAmt.TextBox1.Text) + KP_DoubleValue(txtPartyAmt.TextBox1.Text))
        If tmpBalance <> 0 Then
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    Private Sub txtChequeAmt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Validated

    End Sub

    Private Sub txtCard10Amt_Text_Validate(ByVal sender As Object) Handles txtCard10Amt.Text_Validate
        ' This uses the same sum as the cheque validation. For example, a 1000 voucher with 600 in
        ' cash and 300 on card 10 leaves tmpBalance at 100, so cheque and party are reset. A total
        ' of exactly 1000 leaves them as they are.
        tmpBalance = tmpVchAmt - (KP_DoubleValue(txtCashAmt.TextBox1.Text) + KP_DoubleValue(txtCardAmt.TextBox1.Text) + KP_DoubleValue(txtCard2Amt.TextBox1.Text) + KP_DoubleValue(txtCard3Amt.TextBox1.Text) + KP_DoubleValue(txtCard4Amt.TextBox1.Text) + KP_DoubleValue(txtCard5Amt.TextBox1.Text) + KP_DoubleValue(txtCard6Amt.TextBox1.Text) + KP_DoubleValue(txtCard7Amt.TextBox1.Text) + KP_DoubleValue(txtCard8Amt.TextBox1.Text) + KP_DoubleValue(txtCard9Amt.TextBox1.Text) + KP_DoubleValue(txtCard10Amt.TextBox1.Text) + KP_DoubleValue(txtChequeAmt.TextBox1.Text) + KP_DoubleValue(txtPartyAmt.TextBox1.Text))
        If tmpBalance <> 0 Then
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub
    Private Sub txtAccCash_Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCash.Text_Validate
        ' The cash and card 1 account labels change only when the box validates, while the card 4
        ' and card 5 labels below follow every text change.
        lblAccCash.Text = txtAccCash.TextBox1.Text
    End Sub
    Private Sub txtAccCard1_Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccCard1.Text_Validate
        lblAccCard1.Text = txtAccCard1.TextBox1.Text
    End Sub

    Private Sub txtAccCard4_Load(sender As Object, e As EventArgs) Handles txtAccCard4.Load

    End Sub

    Private Sub txtAccCard4_Text_Change(sender As Object, e As EventArgs) Handles txtAccCard4.Text_Change
        lblAccCard4.Text = txtAccCard4.TextBox1.Text
    End Sub

    Private Sub txtAccCard5_Load(sender As Object, e As EventArgs) Handles txtAccCard5.Load

    End Sub

    Private Sub txtAccCard5_Text_Change(sender As Object, e As EventArgs) Handles txtAccCard5.Text_Change
        lblAccCard5.Text = txtAccCard5.TextBox1.Text
    End Sub


End Class
