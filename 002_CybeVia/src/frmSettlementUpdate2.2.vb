' Lets the user change the settlement amounts of an existing voucher and writes them back to the
' database. Saving is refused if MasterOpening has any row for the voucher or if tmpBalance is not
' zero. Otherwise the account codes, amounts and narrations are gathered into
' udtVchSettlementDetail, the Settlement row for ModVchCode is updated, and the voucher is
' regenerated through the sale or purchase routine chosen by InventryVchtype. YesNoClick reports
' the result to the caller: 1 after a save, 0 after a rejected save or Escape. Alt+S and F2 also
' save, and Escape also closes.
Imports ADODB
Imports GALRAZO

Partial Public Class frmSettlementUpdate2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both checks run before anything is written, so a rejected save leaves the Settlement row
    ''' unchanged.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim Rs As New Recordset
        Rs.CursorLocation = CursorLocationEnum.adUseClient


        ' Only the row count is used, and no field is read. ModVchCode is joined into the SQL
        ' without quotes, so it must be a number.
        Rs = C_EQ.RunSqlQueryReturn("SELECT *  FROM MasterOpening where vchcode = " & ModVchCode & " ", 1)
        If Rs.RecordCount > 0 Then
            ' A YesNoClick of 0 tells the caller that nothing was saved.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Cant be Update. Bill By Bill Reference in this Voucher."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' The recordset is closed before the early exit, so this return path does not leave it
            ' open.
            Rs.Close()
            Exit Sub

        End If
        Rs.Close()


        ' tmpBalance is kept up to date outside this method. Any remainder other than zero,
        ' positive or negative (even 0.01), stops the save.
        If Not tmpBalance = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total of Settelment Adjusment is not matching"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' The labels hold account names, and each name is turned into a code with the arguments 2,
        ' 0. The UPDATE below writes only the amount columns.
        udtVchSettlementDetail.AccountCash = C_MS.MasterName2Code(lblAccCash.Text, 2, 0)
        udtVchSettlementDetail.AccountCard1 = C_MS.MasterName2Code(lblAccCard1.Text, 2, 0)
        udtVchSettlementDetail.AccountCard2 = C_MS.MasterName2Code(lblAccCard2.Text, 2, 0)
        udtVchSettlementDetail.AccountCard3 = C_MS.MasterName2Code(lblAccCard3.Text, 2, 0)
        udtVchSettlementDetail.AccountCard4 = C_MS.MasterName2Code(lblAccCard4.Text, 2, 0)
        udtVchSettlementDetail.AccountCard5 = C_MS.MasterName2Code(lblAccCard5.Text, 2, 0)
        udtVchSettlementDetail.AccountCard6 = C_MS.MasterName2Code(lblAccCard6.Text, 2, 0)
        udtVchSettlementDetail.AccountCard7 = C_MS.MasterName2Code(lblAccCard7.Text, 2, 0)
        udtVchSettlementDetail.AccountCard8 = C_MS.MasterName2Code(lblAccCard8.Text, 2, 0)
        udtVchSettlementDetail.AccountCard9 = C_MS.MasterName2Code(lblAccCard9.Text, 2, 0)
        udtVchSettlementDetail.AccountCard10 = C_MS.MasterName2Code(lblAccCard10.Text, 2, 0)
        udtVchSettlementDetail.AccountCheque = C_MS.MasterName2Code(lblAccCheque.Text, 2, 0)

        udtVchSettlementDetail.AccountParty = C_MS.MasterName2Code(lblAccParty.Text, 2, 0)

        ' An empty amount box is saved as zero.
        udtVchSettlementDetail.AmtCash = KP_DoubleValue(txtCashAmt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard1 = KP_DoubleValue(txtCardAmt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard2 = KP_DoubleValue(txtCard2Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard3 = KP_DoubleValue(txtCard3Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard4 = KP_DoubleValue(txtCard4Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard5 = KP_DoubleValue(txtCard5Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard6 = KP_DoubleValue(txtCard6Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard7 = KP_DoubleValue(txtCard7Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard8 = KP_DoubleValue(txtCard8Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard9 = KP_DoubleValue(txtCard9Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCard10 = KP_DoubleValue(txtCard10Amt.TextBox1.Text)
        udtVchSettlementDetail.AmtCheque = KP_DoubleValue(txtChequeAmt.TextBox1.Text)
        udtVchSettlementDetail.AmtParty = KP_DoubleValue(txtPartyAmt.TextBox1.Text)

        ' Narrations are copied exactly as typed, without trimming or checks.
        udtVchSettlementDetail.NarrCash = txtNarrCash.TextBox1.Text
        udtVchSettlementDetail.NarrCard1 = txtNarrCard1.TextBox1.Text
        udtVchSettlementDetail.NarrCard2 = txtNarrCard2.TextBox1.Text
        udtVchSettlementDetail.NarrCard3 = txtNarrCard3.TextBox1.Text
        udtVchSettlementDetail.NarrCard4 = txtNarrCard4.TextBox1.Text
        udtVchSettlementDetail.NarrCard5 = txtNarrCard5.TextBox1.Text
        udtVchSettlementDetail.NarrCard6 = txtNarrCard6.TextBox1.Text
        udtVchSettlementDetail.NarrCard7 = txtNarrCard7.TextBox1.Text
        udtVchSettlementDetail.NarrCard8 = txtNarrCard8.TextBox1.Text
        udtVchSettlementDetail.NarrCard9 = txtNarrCard9.TextBox1.Text
        udtVchSettlementDetail.NarrCard10 = txtNarrCard10.TextBox1.Text
        udtVchSettlementDetail.NarrCheque = txtNarrCheque.TextBox1.Text

        ' Each Double is added to the SQL as text. This one statement sets all thirteen amount
        ' columns on every Settlement row with this Vchcode.
        C_EQ.RunSqlQueryExecute("UPDATE Settlement SET " & _
                                " CashAmt = " & udtVchSettlementDetail.AmtCash & _
                                " , Card1Amt = " & udtVchSettlementDetail.AmtCard1 & _
                                " , Card2Amt = " & udtVchSettlementDetail.AmtCard2 & _
                                ", Card3Amt = " & udtVchSettlementDetail.AmtCard3 & _
                                ", Card4Amt = " & udtVchSettlementDetail.AmtCard4 & _
                                ", Card5Amt = " & udtVchSettlementDetail.AmtCard5 & _
                                ", Card6Amt = " & udtVchSettlementDetail.AmtCard6 & _
                                ", Card7Amt = " & udtVchSettlementDetail.AmtCard7 & _
                                ", Card8Amt = " & udtVchSettlementDetail.AmtCard8 & _
                                ", Card9Amt = " & udtVchSettlementDetail.AmtCard9 & _
                                ", Card10Amt = " & udtVchSettlementDetail.AmtCard10 & _
                                ", ChequeAmt = " & udtVchSettlementDetail.AmtCheque & _
                                ", PartyAmt = " & udtVchSettlementDetail.AmtParty & _
                                " where  Vchcode = " & ModVchCode & "", 1, 0, "")
        ' Voucher types 9, 10, 12 and 26 use the sale regeneration, and every other type uses the
        ' purchase one. Both calls get the same arguments.
        If InventryVchtype = 9 Or InventryVchtype = 10 Or InventryVchtype = 12 Or InventryVchtype = 26 Then
            Regenrate.Regenrate_SaleType(Me.ModVchCode, Me.VchSeriCode, False, Nothing, "", True)
        Else
            Regenrate.Regenrate_PurchType(Me.ModVchCode, Me.VchSeriCode, False, Nothing, "", True)
        End If


        ' This is reached only after the update and the regeneration have both returned.
        YesNoClick = 1
        Me.Close()


    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Quit closes the form without setting YesNoClick, so that value stays whatever it was
        ' before.
        Me.Close()
    End Sub

    Private Sub frmVchSettlement_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' FirstActive makes the focus change happen only on the first activation. Later
        ' activations, such as coming back from the message dialog, leave at this line.
        If FirstActive = True Then Exit Sub
        FirstActive = True
        If Party_Focus = True Then txtPartyAmt.Focus()

    End Sub

    Private Sub frmVchSettlement_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Escape marks the result as not saved and closes the form. Setting Handled stops the key
        ' from being processed further.
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            YesNoClick = 0
            Me.Close()
            e.Handled = True

        ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            ' Alt+S and F2 run the same handler as the Save button, so both checks still apply
            ' before anything is written.
            cmdSave_Click(sender, e)
        End If

    End Sub

End Class
