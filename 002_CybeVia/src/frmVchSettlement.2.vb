' Collects how a voucher is settled across cash, ten card accounts, cheque and party, and hands
' the result back through udtVchSettlementDetail_DLL and YesNoClick. Saving recalculates the
' balance, refuses a nonzero one, then turns each displayed account name into a code and copies
' amounts and narrations before closing with YesNoClick set to 1. Escape closes with YesNoClick at
' 0, while Alt+S and F2 run the same save path. On first activation the focus can be moved to the
' party amount.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmVchSettlement
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Saving is refused unless tmpBalance is exactly 0. YesNoClick stays 0 and the form stays
        ' open, so the caller sees no save. The balance is worked again first, so an amount typed
        ' in a box not yet left (F2 or Alt+S) counts.
        recalculate()
        If tmpBalance <> 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total of Settelment Adjusment is not matching"
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default message form after showing it lets the next access to frmMsgOk
            ' create a fresh instance.
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' The cash account is read from whichever control is shown: the fixed label when visible,
        ' otherwise the editable box.
        If lblAccCash.Visible = True Then
            udtVchSettlementDetail_DLL.AccountCash = C_MS.MasterName2Code(lblAccCash.Text, 2, 0)
        Else
            udtVchSettlementDetail_DLL.AccountCash = C_MS.MasterName2Code(txtAccCash.TextBox1.Text, 2, 0)
        End If
        ' Card, cheque and party accounts are always read from their labels and turned into codes
        ' by the same lookup as the cash account.
        udtVchSettlementDetail_DLL.AccountCard1 = C_MS.MasterName2Code(lblAccCard1.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard2 = C_MS.MasterName2Code(lblAccCard2.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard3 = C_MS.MasterName2Code(lblAccCard3.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard4 = C_MS.MasterName2Code(lblAccCard4.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard5 = C_MS.MasterName2Code(lblAccCard5.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard6 = C_MS.MasterName2Code(lblAccCard6.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard7 = C_MS.MasterName2Code(lblAccCard7.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard8 = C_MS.MasterName2Code(lblAccCard8.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard9 = C_MS.MasterName2Code(lblAccCard9.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCard10 = C_MS.MasterName2Code(lblAccCard10.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountCheque = C_MS.MasterName2Code(lblAccCheque.Text, 2, 0)
        udtVchSettlementDetail_DLL.AccountParty = C_MS.MasterName2Code(lblAccParty.Text, 2, 0)
        ' A blank amount box is saved as 0.
        udtVchSettlementDetail_DLL.AmtCash = KP_DoubleValue(txtCashAmt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard1 = KP_DoubleValue(txtCardAmt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard2 = KP_DoubleValue(txtCard2Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard3 = KP_DoubleValue(txtCard3Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard4 = KP_DoubleValue(txtCard4Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard5 = KP_DoubleValue(txtCard5Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard6 = KP_DoubleValue(txtCard6Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard7 = KP_DoubleValue(txtCard7Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard8 = KP_DoubleValue(txtCard8Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard9 = KP_DoubleValue(txtCard9Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCard10 = KP_DoubleValue(txtCard10Amt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtCheque = KP_DoubleValue(txtChequeAmt.TextBox1.Text)
        udtVchSettlementDetail_DLL.AmtParty = KP_DoubleValue(txtPartyAmt.TextBox1.Text)
        ' Narrations are copied as typed. Party has an account and an amount but no narration
        ' here.
        udtVchSettlementDetail_DLL.NarrCash = txtNarrCash.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard1 = txtNarrCard1.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard2 = txtNarrCard2.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard3 = txtNarrCard3.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard4 = txtNarrCard4.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard5 = txtNarrCard5.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard6 = txtNarrCard6.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard7 = txtNarrCard7.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard8 = txtNarrCard8.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard9 = txtNarrCard9.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCard10 = txtNarrCard10.TextBox1.Text
        udtVchSettlementDetail_DLL.NarrCheque = txtNarrCheque.TextBox1.Text
        ' This is set only after every field is filled, so a caller seeing 1 gets a complete
        ' record.
        YesNoClick = 1
        Me.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Quit closes without touching YesNoClick, so it keeps whatever value it already held.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub frmVchSettlement_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' FirstActive limits the focus step to the first activation, so later reactivations do not
        ' pull the cursor back.
        If FirstActive Then Exit Sub
        FirstActive = True
        ' When Party_Focus is set, typing starts in the party amount box instead of the form's
        ' default control.
        If Party_Focus Then txtPartyAmt.Focus()
        Exit Sub
    End Sub

    Private Sub frmVchSettlement_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape counts as a cancel: YesNoClick is 0 before closing, so the caller sees no save.
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            YesNoClick = 0
            Me.Close()
            e.Handled = True
        End If
        ' Alt+S or F2 calls the save handler directly, passing the key arguments as plain
        ' EventArgs. The save handler's balance check still applies, so an unbalanced form stays
        ' open.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
            Exit Sub
        End If

    End Sub
End Class
