' Form for editing one voucher series' settlement settings for cash, ten cards, cheque and cash
' credit. Load copies each value from ConfVoucherSeries.udtConfigEnaSettle into its field: flags
' become Y/N text, captions are copied as stored, and account codes are turned into account names.
' The enable fields for cards 2 and 3 and for cheque show or hide their related fields. The
' account fields open frmAccount as a modal dialog to add or modify an account, then read the name
' back from Master_F3 or Master_AltM. The form's own key handler confirms before quitting, maps
' keys to cmdSave_Click, and steps between tabs.
Partial Public Class frmConfigSettlement
    Inherits Form

    ''' <summary>
    ''' The four related fields for the second card are shown only when the enable text is exactly
    ''' "Y". Any other text, such as "N", an empty string or a lowercase "y", hides them.
    ''' </summary>
    Private Sub txtEnableCard2_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard2.Text_Change

        If txtEnableCard2.TextBox1.Text = "Y" Then
            txtAccCard2.Visible = True
            txtChngCard2.Visible = True
            txtCaptionCard2.Visible = True
            txtEnableNarr2.Visible = True
        Else
            txtAccCard2.Visible = False
            txtChngCard2.Visible = False
            txtCaptionCard2.Visible = False
            txtEnableNarr2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the second card, applied to the third card's account, change, caption
    ''' and narration fields.
    ''' </summary>
    Private Sub txtEnableCard3_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard3.Text_Change

        If txtEnableCard3.TextBox1.Text = "Y" Then
            txtAccCard3.Visible = True
            txtChngCard3.Visible = True
            txtCaptionCard3.Visible = True
            txtEnableNarr3.Visible = True
        Else
            txtAccCard3.Visible = False
            txtChngCard3.Visible = False
            txtCaptionCard3.Visible = False
            txtEnableNarr3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule, applied to the cheque fields. The cheque caption and narration fields
    ''' stay hidden unless the cheque enable text is exactly "Y".
    ''' </summary>
    Private Sub txtEnableCheque_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCheque.Text_Change

        If txtEnableCheque.TextBox1.Text = "Y" Then
            txtAccCheque.Visible = True
            txtChngCheque.Visible = True
            txtCaptionCheque.Visible = True
            txtEnableNarrCheque.Visible = True
        Else
            txtAccCheque.Visible = False
            txtChngCheque.Visible = False
            txtCaptionCheque.Visible = False
            txtEnableNarrCheque.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Two shortcuts act on the cash account field. F3 or Alt+C adds a new account and puts it in
    ''' the field. Alt+M or Ctrl+M opens the account currently named in the field for editing.
    ''' </summary>
    Private Sub txtAccCash_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAccCash.Text_KeyDown
        'F3
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' Without the add right, the key press is ignored. A single key press cannot match
            ' both this branch and the modify branch, so exiting here skips nothing else.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a name left over from an earlier
            ' add is not mistaken for this one.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            ' frmAccount is used through its default instance. Disposing it after the modal run
            ' means the next reference creates a new form, so the flag and title set before each
            ' ShowDialog start on fresh state.
            frmAccount.Dispose()

            ' An empty value means no account name came back, and the field keeps its old
            ' contents.
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by one item, which is then selected, so the list and the text
            ' agree. For example, if Master_F3 is "Petty Cash", the list holds only "Petty Cash"
            ' at index 0 and the text shows "Petty Cash".
            txtAccCash.ListBox1.Items.Clear()
            txtAccCash.ListBox1.Items.Add(Master_F3)
            txtAccCash.ListBox1.SelectedIndex = 0
            txtAccCash.TextBox1.Text = Master_F3

            ' Both values are cleared after use, so no later handler picks up this name.
            Master_F3 = ""
            Master_AltM = ""
        End If

        'Alt+M / Ctrl+M
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Without the modify right, Alt+M and Ctrl+M do nothing.
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog gets the account by code. The code is looked up from the name now shown
            ' in the field, using the same arguments that every account field on this form passes.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCash.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' If Master_AltM is empty after the dialog closes, the field is not touched.
            If Master_AltM = "" Then Exit Sub

            txtAccCash.ListBox1.Items.Clear()
            txtAccCash.ListBox1.Items.Add(Master_AltM)
            txtAccCash.ListBox1.SelectedIndex = 0
            txtAccCash.TextBox1.Text = Master_AltM

            ' Only Master_AltM is cleared here; this branch does not touch Master_F3.
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Same add and modify flow as the cash account field, applied to the second card's account
    ''' field.
    ''' </summary>
    Private Sub txtAccCard2_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAccCard2.Text_KeyDown
        'F3
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtAccCard2.ListBox1.Items.Clear()
            txtAccCard2.ListBox1.Items.Add(Master_F3)
            txtAccCard2.ListBox1.SelectedIndex = 0
            txtAccCard2.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If

        'Alt+M / Ctrl+M
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The name typed or chosen for the second card is converted back to a code so the
            ' dialog opens that account.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard2.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtAccCard2.ListBox1.Items.Clear()
            txtAccCard2.ListBox1.Items.Add(Master_AltM)
            txtAccCard2.ListBox1.SelectedIndex = 0
            txtAccCard2.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Same add and modify flow, applied to the third card's account field.
    ''' </summary>
    Private Sub txtAccCard3_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAccCard3.Text_KeyDown
        'F3
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtAccCard3.ListBox1.Items.Clear()
            txtAccCard3.ListBox1.Items.Add(Master_F3)
            txtAccCard3.ListBox1.SelectedIndex = 0
            txtAccCard3.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If

        'Alt+M / Ctrl+M
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' Lookup of the third card's account code from its displayed name, with the same
            ' arguments as the other fields.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard3.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtAccCard3.ListBox1.Items.Clear()
            txtAccCard3.ListBox1.Items.Add(Master_AltM)
            txtAccCard3.ListBox1.SelectedIndex = 0
            txtAccCard3.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Same add and modify flow, applied to the cheque account field.
    ''' </summary>
    Private Sub txtAccCheque_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAccCheque.Text_KeyDown
        'F3
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtAccCheque.ListBox1.Items.Clear()
            txtAccCheque.ListBox1.Items.Add(Master_F3)
            txtAccCheque.ListBox1.SelectedIndex = 0
            txtAccCheque.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If

        'Alt+M / Ctrl+M
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' Lookup of the cheque account code from its displayed name before the modify dialog
            ' opens.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCheque.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtAccCheque.ListBox1.Items.Clear()
            txtAccCheque.ListBox1.Items.Add(Master_AltM)
            txtAccCheque.ListBox1.SelectedIndex = 0
            txtAccCheque.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Handles the form's key shortcuts. Escape asks before quitting. Ctrl+S, Alt+S, or F2 while
    ''' Button2 is visible saves. Otherwise F2 and F1 move to the next or previous tab.
    ''' </summary>
    Private Sub frmConfigSettlement_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

        'Escape
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset to 0 before the dialog opens. The form closes only if the value
            ' is non-zero after the dialog.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' A zero result means the quit was not confirmed, and the form stays open.
            If YesNoClick = 0 Then Exit Sub

            Me.Close()
            e.Handled = True
        End If

        ' All remaining shortcuts, including F1/F2 tab moves, are ignored while cmdSave is
        ' disabled, because they all follow this check.
        If cmdSave.Enabled = False Then Exit Sub

        '//==========================================================================
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button2.Visible = True And cmdSave.Enabled = True) Then
            ' cmdSave_Click receives the key event's sender and arguments in place of a click.
            ' Because the save test comes first, F2 saves rather than changing tab whenever
            ' Button2 is visible.
            cmdSave_Click(sender, e)

            'F1 F2 RunTime---
        ElseIf e.KeyCode = Keys.F2 And TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
            ' F2 moves one tab forward but stops at the last tab. For example, with three tabs the
            ' index goes 0, 1, 2, and further F2 presses do nothing.
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)

        ElseIf (e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0) Then
            ' F1 moves one tab back and stops at index 0.
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

        End If

    End Sub

    ''' <summary>
    ''' Fills every field from ConfVoucherSeries.udtConfigEnaSettle. Before that, it decides whether
    ''' the cash credit enable field may be edited.
    ''' </summary>
    Private Sub frmConfigSettlement_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim rs As New ADODB.Recordset
        Dim SqlStr As String

        ' Looks for at most one tran1 row of this series (ModMasterCode) with v12 equal to 0. Only
        ' whether such a row exists matters, not its contents.
        SqlStr = "select top 1 vchcode  from tran1 where SeriesCode =" & ModMasterCode & " and v12=0"
        rs = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        ' Any matching row locks the cash credit enable field, and no match unlocks it.
        If rs.RecordCount > 0 Then
            txtCashCreditEnable.TextLocked = TextLocked.LockTrue
        Else
            txtCashCreditEnable.TextLocked = TextLocked.LockFalse
        End If
        ' The recordset is closed before the fields are filled, since it is not needed again.
        rs.Close()

        ' Each stored true/false flag is shown as Y/N text. The show/hide handlers above compare
        ' this text with "Y".
        txtCashEnable.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCash)
        txtEnableCard1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard1)
        txtEnableCard2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard2)
        txtEnableCard3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard3)
        txtEnableCard4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard4)
        txtEnableCard5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard5)
        txtEnableCard6.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard6)
        txtEnableCard7.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard7)
        txtEnableCard8.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard8)
        txtEnableCard9.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard9)
        txtEnableCard10.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCard10)
        txtEnableCheque.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCheque)
        txtCashCreditEnable.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableCashCredit)
        ' The lock set by the query is released when cash credit is currently off. So the field
        ' stays locked only when cash credit is on and a matching tran1 row exists. For example,
        ' if a row exists but EnableCashCredit is false, the text is "N" and the field is
        ' unlocked.
        If txtCashCreditEnable.TextBox1.Text = "N" Then
            txtCashCreditEnable.TextLocked = TextLocked.LockFalse
        End If

        txtShowCashWindow.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableShowCashSettlement)
        txtShowCreditWindow.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableShowCreditSettlement)

        ' Narration flags follow the same Y/N conversion, one per settlement mode, with the cheque
        ' flag last.
        txtEnableNarrCash.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCash)
        txtEnableNarr1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard1)
        txtEnableNarr2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard2)
        txtEnableNarr3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard3)
        txtEnableNarr4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard4)
        txtEnableNarr5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard5)
        txtEnableNarr6.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard6)
        txtEnableNarr7.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard7)
        txtEnableNarr8.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard8)
        txtEnableNarr9.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard9)
        txtEnableNarr10.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCard10)
        txtEnableNarrCheque.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableNarrCheque)

        ' The settlement party account flag is shown with the same Y/N conversion. The two window
        ' flags are assigned again here with the same values as earlier.
        txtSettlePartyAccount.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableSettlementPartyAccount)
        txtShowCashWindow.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableShowCashSettlement)
        txtShowCreditWindow.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.EnableShowCreditSettlement)

        ' The change-in-voucher flags for cash, each card and cheque, converted to Y/N text.
        txtChngCash.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCash)
        txtChngCard1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard1)
        txtChngCard2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard2)
        txtChngCard3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard3)
        txtChngCard4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard4)
        txtChngCard5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard5)
        txtChngCard6.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard6)
        txtChngCard7.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard7)
        txtChngCard8.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard8)
        txtChngCard9.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard9)
        txtChngCard10.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCard10)
        txtChngCheque.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigEnaSettle.ChangeInVchCheque)

        ' Captions are copied as stored text, with no conversion.
        txtCaptionCash.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCash
        txtCaptionCard1.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard1
        txtCaptionCard2.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard2
        txtCaptionCard3.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard3
        txtCaptionCard4.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard4
        txtCaptionCard5.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard5
        txtCaptionCard6.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard6
        txtCaptionCard7.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard7
        txtCaptionCard8.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard8
        txtCaptionCard9.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard9
        txtCaptionCard10.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCard10
        txtCaptionCheque.TextBox1.Text = ConfVoucherSeries.udtConfigEnaSettle.CaptionCheque

        ' Account fields hold account names, not codes. The key handlers above turn a displayed
        ' name back into a code with MasterName2Code when an account is opened for editing.
        txtAccCash.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCash)
        txtAccCard1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard1)
        txtAccCard2.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard2)
        txtAccCard3.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard3)
        txtAccCard4.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard4)
        txtAccCard5.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard5)
        txtAccCard6.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard6)
        txtAccCard7.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard7)
        txtAccCard8.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard8)
        txtAccCard9.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard9)
        txtAccCard10.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard10)
        txtAccCheque.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCheque)

        ' txtSpcCashAccount is filled from the cash credit account code, converted to a name like
        ' the other account fields.
        txtSpcCashAccount.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCashCredit)

    End Sub

End Class
