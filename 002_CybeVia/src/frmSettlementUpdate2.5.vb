' Keeps a settlement split across thirteen amount fields (cash, card through card10, cheque and
' party) in line with the voucher amount in tmpVchAmt. The form-level tmpBalance holds the amount
' still to be allocated. Focusing an empty card field fills it with tmpBalance, and leaving or
' focusing a field calls recalculate. When a card field's text changes or a field validates while
' tmpBalance is nonzero, the fields after it in the cash-to-party order are reset to "0.00", so
' amounts are spread again from the edited field onward. The Text_Change clearing waits until
' FirstActive is True.
Partial Public Class frmSettlementUpdate2
    Inherits System.Windows.Forms.Form

    Private Sub txtCard8Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Text_Change
        ' While FirstActive is False the handler does nothing, so text set before then never
        ' clears the later fields.
        If FirstActive = False Then Exit Sub

        ' The test uses tmpBalance as it was last computed; the new text in this field is not
        ' added in here. Only the fields after card8 are reset, and cash through card8 keep their
        ' values.
        If tmpBalance <> 0 Then
            txtCard9Amt.TextBox1.Text = "0.00"
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    Private Sub txtCard9Amt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Leave
        ' Leaving card9 or card10 only calls recalculate and never fills the field, unlike the
        ' GotFocus handlers.
        Call recalculate()
    End Sub

    Private Sub txtCard9Amt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Load

    End Sub

    Private Sub txtCard9Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Text_Change
        If FirstActive = False Then Exit Sub

        ' This is the same rule one position later: card10, cheque and party are reset, while
        ' card9 and the fields before it keep their values.
        If tmpBalance <> 0 Then
            txtCard10Amt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    Private Sub txtCard10Amt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Leave
        Call recalculate()
    End Sub

    Private Sub txtCard10Amt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Load

    End Sub

    Private Sub txtCard10Amt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Text_Change
        If FirstActive = False Then Exit Sub

        ' Only cheque and party come after card10, so only those two are reset.
        If tmpBalance <> 0 Then
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
        End If
    End Sub

    Private Sub txtCard4Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard4Amt.Text_GotFocus
        ' The text is converted to a number before comparing, so "", "0", "0.00" and "0.0" all
        ' count as an empty field.
        If KP_DoubleValue(txtCard4Amt.TextBox1.Text) = 0 Then
            ' For example, with a voucher of 500, cash of 200 and card of 150, tmpBalance is 150
            ' when it was last computed. Focusing an empty card4 then fills it with that 150,
            ' formatted by KPCurrencyFormat. A field that already holds a nonzero amount is left
            ' alone. If tmpBalance is negative, the fill is negative too.
            txtCard4Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        ' recalculate runs whether or not the field was filled, so it sees any amount just filled
        ' in.
        Call recalculate()

    End Sub

    Private Sub txtCard5Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard5Amt.Text_GotFocus
        ' This is the same fill as card4; each card field from 4 to 10 follows this pattern.
        If KP_DoubleValue(txtCard5Amt.TextBox1.Text) = 0 Then
            txtCard5Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        Call recalculate()
    End Sub

    Private Sub txtCard6Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard6Amt.Text_GotFocus
        If KP_DoubleValue(txtCard6Amt.TextBox1.Text) = 0 Then
            txtCard6Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        Call recalculate()
    End Sub

    Private Sub txtCard7Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard7Amt.Text_GotFocus
        If KP_DoubleValue(txtCard7Amt.TextBox1.Text) = 0 Then
            txtCard7Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        Call recalculate()
    End Sub

    Private Sub txtCard8Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard8Amt.Text_GotFocus
        If KP_DoubleValue(txtCard8Amt.TextBox1.Text) = 0 Then
            txtCard8Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        Call recalculate()
    End Sub

    Private Sub txtCard9Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard9Amt.Text_GotFocus
        If KP_DoubleValue(txtCard9Amt.TextBox1.Text) = 0 Then
            txtCard9Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        Call recalculate()
    End Sub

    Private Sub txtCard10Amt_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard10Amt.Text_GotFocus
        If KP_DoubleValue(txtCard10Amt.TextBox1.Text) = 0 Then
            txtCard10Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        Call recalculate()
    End Sub


    Private Sub txtChequeAmt_Text_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChequeAmt.Text_KeyPress

    End Sub


    Private Sub txtChequeAmt_Text_Validate(ByVal sender) Handles txtChequeAmt.Text_Validate
        ' The balance is the voucher amount minus all thirteen fields, so it goes negative when
        ' the fields add up to more than the voucher. An empty field counts as zero. For example,
        ' 500 - (200 cash + 250 card) = 50.
        tmpBalance = tmpVchAmt - (KP_DoubleValue(txtCashAmt.TextBox1.Text) + KP_DoubleValue(txtCardAmt.TextBox1.Text) + KP_DoubleValue(txtCard2Amt.TextBox1.Text) + KP_DoubleValue(txtCard3Amt.TextBox1.Text) + KP_DoubleValue(txtCard4Amt.TextBox1.Text) + KP_DoubleValue(txtCard5Amt.TextBox1.Text) + KP_DoubleValue(txtCard6Amt.TextBox1.Text) + KP_DoubleValue(txtCard7Amt.TextBox1.Text) + KP_DoubleValue(txtCard8Amt.TextBox1.Text) + KP_DoubleValue(txtCard9Amt.TextBox1.Text) + KP_DoubleValue(txtCard10Amt.TextBox1.Text) + KP_DoubleValue(txtChequeAmt.TextBox1.Text) + KP_DoubleValue(txtPartyAmt.TextBox1.Text))
        ' Only party comes after cheque, so only it is reset. When the thirteen fields add up to
        ' exactly the voucher, nothing is cleared.
        If tmpBalance <> 0 Then
            txtPartyAmt.TextBox1.Text = "0.00"

        End If
    End Sub

    Private Sub txtChequeAmt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChequeAmt.Validated

    End Sub

    Private Sub txtCard10Amt_Text_Validate(ByVal sender) Handles txtCard10Amt.Text_Validate
        ' This is the same sum as the cheque validation, taken after card10 has been edited, so it
        ' includes the new card10 amount.
        tmpBalance = tmpVchAmt - (KP_DoubleValue(txtCashAmt.TextBox1.Text) + KP_DoubleValue(txtCardAmt.TextBox1.Text) + KP_DoubleValue(txtCard2Amt.TextBox1.Text) + KP_DoubleValue(txtCard3Amt.TextBox1.Text) + KP_DoubleValue(txtCard4Amt.TextBox1.Text) + KP_DoubleValue(txtCard5Amt.TextBox1.Text) + KP_DoubleValue(txtCard6Amt.TextBox1.Text) + KP_DoubleValue(txtCard7Amt.TextBox1.Text) + KP_DoubleValue(txtCard8Amt.TextBox1.Text) + KP_DoubleValue(txtCard9Amt.TextBox1.Text) + KP_DoubleValue(txtCard10Amt.TextBox1.Text) + KP_DoubleValue(txtChequeAmt.TextBox1.Text) + KP_DoubleValue(txtPartyAmt.TextBox1.Text))
        ' With a voucher of 500, cash of 200, card10 of 250 and cheque of 50, the balance is 0 and
        ' cheque stays. If card10 drops to 200, the balance is 50, so cheque and party are reset
        ' to "0.00".
        If tmpBalance <> 0 Then
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"
            txtChequeAmt.TextBox1.Text = "0.00"
            txtPartyAmt.TextBox1.Text = "0.00"

        End If
    End Sub
End Class
