' Handles keyboard shortcuts, tab buttons and Y/N flag changes on the settlement configuration
' form, mostly for choosing the ledger account tied to each payment card. Each account field's key
' handler opens the account master form as a modal dialog. F3 or Alt+C adds an account, and Alt+M
' or Ctrl+M modifies the account currently named in the field. Once the dialog closes, the handler
' reads the shared Master_F3 or Master_AltM value to fill the field. The enable flags for cards 4
' to 9 show or hide that card's companion fields, while card 10 is driven from the cash/credit
' settings: its enable text copies the cash/credit flag and its account text copies the special
' cash account.
Imports GALRAZO.GlobalConstants
Imports CybeVia.GlobleDeclaration
Imports CybeVia.GlobalConstant
Imports GALRAZO
Partial Public Class frmConfigSettlement
    Inherits Form

    ''' <summary>
    ''' Every account-field key handler in this file follows this pattern. Each branch stops at once
    ''' when the user's master permissions deny the action, so the key then does nothing. Because of
    ''' that early Exit Sub, a denied add also skips the modify check, though the two key
    ''' combinations never occur together.
    ''' </summary>
    Private Sub txtAccCard1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            ' Master_F3 is blanked before the dialog opens, so an empty value afterwards means no
            ' account came back, for example when the user cancels. The guard below then leaves
            ' the field unchanged.
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            ' ShowDialog(Me) blocks until the account form closes. The check that follows
            ' therefore sees Master_F3 as it stands after the dialog, and the form is disposed
            ' before the field is touched.
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the single returned name and selected at index 0. This keeps
            ' the list selection and the visible text box agreeing on that one account.
            txtAccCard1.ListBox1.Items.Clear()
            txtAccCard1.ListBox1.Items.Add(Master_F3)
            txtAccCard1.ListBox1.SelectedIndex = 0
            txtAccCard1.TextBox1.Text = Master_F3
            ' Both shared return values are cleared after use, so a later shortcut on any account
            ' field starts without a leftover name.
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The displayed account name is turned into its master code through
            ' C_MS.MasterName2Code and handed to the account form as the record to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard1.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Unlike the add branch, Master_AltM is not blanked before the dialog opens. The field
            ' updates whenever Master_AltM holds any text once the dialog closes, and the value is
            ' emptied only after being copied in.
            If Master_AltM = "" Then Exit Sub
            txtAccCard1.ListBox1.Items.Clear()
            txtAccCard1.ListBox1.Items.Add(Master_AltM)
            txtAccCard1.ListBox1.SelectedIndex = 0
            txtAccCard1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the special cash account field and Label9 only while the cash/credit enable flag reads
    ''' "Y". It tests txtCashCreditEnable, not its own control, and any other text, including empty,
    ''' hides both.
    ''' </summary>
    Private Sub txtCashAccount_Text_Change(sender As Object, e As EventArgs)
        If txtCashCreditEnable.TextBox1.Text = "Y" Then
            txtSpcCashAccount.Visible = True
            Label9.Visible = True
        Else
            txtSpcCashAccount.Visible = False
            Label9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same add and modify shortcuts to the special cash account field.
    ''' txtSpcCashAccount_Text_Change mirrors this field's text into card 10's account field.
    ''' </summary>
    Private Sub txtSpcCashAccount_Text_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSpcCashAccount.ListBox1.Items.Clear()
            txtSpcCashAccount.ListBox1.Items.Add(Master_F3)
            txtSpcCashAccount.ListBox1.SelectedIndex = 0
            txtSpcCashAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Clears both shared values after an add, as the card 1 and card 9 handlers do.
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSpcCashAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSpcCashAccount.ListBox1.Items.Clear()
            txtSpcCashAccount.ListBox1.Items.Add(Master_AltM)
            txtSpcCashAccount.ListBox1.SelectedIndex = 0
            txtSpcCashAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Button1 and Button3 move between the first two tabs; the index is zero-based, so
    ''' SelectTab(1) is the second page and SelectTab(0) the first.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Saves through the same routine as cmdSave, passing this button's sender and event arguments
    ''' along unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' For cards 4 to 9, one enable flag governs four companion fields together: account, change,
    ''' caption and narration flag. Only the text "Y" shows them, and any other value, including
    ''' empty, hides them. Hiding does not clear the fields, so their values remain while out of
    ''' view.
    ''' </summary>
    Private Sub txtEnableCard4_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard4.Text_Change
        If txtEnableCard4.TextBox1.Text = "Y" Then
            txtAccCard4.Visible = True
            txtChngCard4.Visible = True
            txtCaptionCard4.Visible = True
            txtEnableNarr4.Visible = True
        Else
            txtAccCard4.Visible = False
            txtChngCard4.Visible = False
            txtCaptionCard4.Visible = False
            txtEnableNarr4.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Card 5 applies the same show/hide rule to its own four fields.
    ''' </summary>
    Private Sub txtEnableCard5_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard5.Text_Change
        If txtEnableCard5.TextBox1.Text = "Y" Then
            txtAccCard5.Visible = True
            txtChngCard5.Visible = True
            txtCaptionCard5.Visible = True
            txtEnableNarr5.Visible = True
        Else
            txtAccCard5.Visible = False
            txtChngCard5.Visible = False
            txtCaptionCard5.Visible = False
            txtEnableNarr5.Visible = False
        End If
    End Sub
    Private Sub txtEnableCard6_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard6.Text_Change
        If txtEnableCard6.TextBox1.Text = "Y" Then
            txtAccCard6.Visible = True
            txtChngCard6.Visible = True
            txtCaptionCard6.Visible = True
            txtEnableNarr6.Visible = True
        Else
            txtAccCard6.Visible = False
            txtChngCard6.Visible = False
            txtCaptionCard6.Visible = False
            txtEnableNarr6.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Card 7 applies the same show/hide rule to its own four fields.
    ''' </summary>
    Private Sub txtEnableCard7_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard7.Text_Change
        If txtEnableCard7.TextBox1.Text = "Y" Then
            txtAccCard7.Visible = True
            txtChngCard7.Visible = True
            txtCaptionCard7.Visible = True
            txtEnableNarr7.Visible = True
        Else
            txtAccCard7.Visible = False
            txtChngCard7.Visible = False
            txtCaptionCard7.Visible = False
            txtEnableNarr7.Visible = False
        End If
    End Sub
    Private Sub txtEnableCard8_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard8.Text_Change
        If txtEnableCard8.TextBox1.Text = "Y" Then
            txtAccCard8.Visible = True
            txtChngCard8.Visible = True
            txtCaptionCard8.Visible = True
            txtEnableNarr8.Visible = True
        Else
            txtAccCard8.Visible = False
            txtChngCard8.Visible = False
            txtCaptionCard8.Visible = False
            txtEnableNarr8.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Card 9 is the last card with this toggle. Card 10 has no show/hide logic here and is instead
    ''' fed from the cash/credit settings.
    ''' </summary>
    Private Sub txtEnableCard9_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard9.Text_Change
        If txtEnableCard9.TextBox1.Text = "Y" Then
            txtAccCard9.Visible = True
            txtChngCard9.Visible = True
            txtCaptionCard9.Visible = True
            txtEnableNarr9.Visible = True
        Else
            txtAccCard9.Visible = False
            txtChngCard9.Visible = False
            txtCaptionCard9.Visible = False
            txtEnableNarr9.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Left empty, so card 10's enable text, written by txtCashCreditEnable_Text_Change, changes no
    ''' visibility in this file.
    ''' </summary>
    Private Sub txtEnableCard10_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCard10.Text_Change

    End Sub

    ''' <summary>
    ''' Clicking this label closes the form; this handler does not call the save routine itself.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts as the central switch for cash/credit settlement. The flag is copied into card 10's
    ''' enable field first, which keeps card 10's enable value equal to this flag whenever it
    ''' changes. Then the special cash account field and the cash and credit window fields are shown
    ''' only for "Y".
    ''' </summary>
    Private Sub txtCashCreditEnable_Text_Change(sender As Object, e As EventArgs) Handles txtCashCreditEnable.Text_Change
        txtEnableCard10.TextBox1.Text = txtCashCreditEnable.TextBox1.Text
        If txtCashCreditEnable.TextBox1.Text = "Y" Then
            txtSpcCashAccount.Visible = True
            txtShowCashWindow.Visible = True
            txtShowCreditWindow.Visible = True
            ' The three labels are enabled or disabled rather than hidden, so they stay on screen
            ' greyed out while their fields disappear. txtCashAccount_Text_Change hides Label9
            ' instead.
            Label9.Enabled = True
            Label23.Enabled = True
            Label24.Enabled = True
        Else
            txtSpcCashAccount.Visible = False
            txtShowCashWindow.Visible = False
            txtShowCreditWindow.Visible = False
            Label9.Enabled = False
            Label23.Enabled = False
            Label24.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Card 9's account shortcuts are identical to card 1's, including clearing both shared values
    ''' after an add.
    ''' </summary>
    Private Sub txtAccCard9_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard9.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard9.ListBox1.Items.Clear()
            txtAccCard9.ListBox1.Items.Add(Master_F3)
            txtAccCard9.ListBox1.SelectedIndex = 0
            txtAccCard9.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard9.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard9.ListBox1.Items.Clear()
            txtAccCard9.ListBox1.Items.Add(Master_AltM)
            txtAccCard9.ListBox1.SelectedIndex = 0
            txtAccCard9.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Card 10's account text is also overwritten from the special cash account field by
    ''' txtSpcCashAccount_Text_Change. A name chosen here is therefore replaced the next time that
    ''' field changes.
    ''' </summary>
    Private Sub txtAccCard10_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard10.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard10.ListBox1.Items.Clear()
            txtAccCard10.ListBox1.Items.Add(Master_F3)
            txtAccCard10.ListBox1.SelectedIndex = 0
            txtAccCard10.TextBox1.Text = Master_F3
            ' After an add, only Master_F3 is cleared here and Master_AltM keeps whatever it held,
            ' unlike the card 1 and card 9 handlers.
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard10.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard10.ListBox1.Items.Clear()
            txtAccCard10.ListBox1.Items.Add(Master_AltM)
            txtAccCard10.ListBox1.SelectedIndex = 0
            txtAccCard10.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Card 8 follows the card 1 pattern, except that the add branch clears only Master_F3; cards
    ''' 7, 6, 5 and 4 below behave the same way.
    ''' </summary>
    Private Sub txtAccCard8_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard8.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard8.ListBox1.Items.Clear()
            txtAccCard8.ListBox1.Items.Add(Master_F3)
            txtAccCard8.ListBox1.SelectedIndex = 0
            txtAccCard8.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard8.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard8.ListBox1.Items.Clear()
            txtAccCard8.ListBox1.Items.Add(Master_AltM)
            txtAccCard8.ListBox1.SelectedIndex = 0
            txtAccCard8.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Card 7 uses the same add and modify shortcuts, with its add branch clearing only Master_F3.
    ''' </summary>
    Private Sub txtAccCard7_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard7.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard7.ListBox1.Items.Clear()
            txtAccCard7.ListBox1.Items.Add(Master_F3)
            txtAccCard7.ListBox1.SelectedIndex = 0
            txtAccCard7.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard7.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard7.ListBox1.Items.Clear()
            txtAccCard7.ListBox1.Items.Add(Master_AltM)
            txtAccCard7.ListBox1.SelectedIndex = 0
            txtAccCard7.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Card 6 uses the same add and modify shortcuts, with its add branch clearing only Master_F3.
    ''' </summary>
    Private Sub txtAccCard6_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard6.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard6.ListBox1.Items.Clear()
            txtAccCard6.ListBox1.Items.Add(Master_F3)
            txtAccCard6.ListBox1.SelectedIndex = 0
            txtAccCard6.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard6.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard6.ListBox1.Items.Clear()
            txtAccCard6.ListBox1.Items.Add(Master_AltM)
            txtAccCard6.ListBox1.SelectedIndex = 0
            txtAccCard6.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Card 5 uses the same add and modify shortcuts, with its add branch clearing only Master_F3.
    ''' </summary>
    Private Sub txtAccCard5_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard5.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard5.ListBox1.Items.Clear()
            txtAccCard5.ListBox1.Items.Add(Master_F3)
            txtAccCard5.ListBox1.SelectedIndex = 0
            txtAccCard5.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard5.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard5.ListBox1.Items.Clear()
            txtAccCard5.ListBox1.Items.Add(Master_AltM)
            txtAccCard5.ListBox1.SelectedIndex = 0
            txtAccCard5.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Card 4, the lowest card with an enable toggle in this file, uses the same shortcuts, with
    ''' its add branch clearing only Master_F3.
    ''' </summary>
    Private Sub txtAccCard4_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccCard4.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccCard4.ListBox1.Items.Clear()
            txtAccCard4.ListBox1.Items.Add(Master_F3)
            txtAccCard4.ListBox1.SelectedIndex = 0
            txtAccCard4.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccCard4.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccCard4.ListBox1.Items.Clear()
            txtAccCard4.ListBox1.Items.Add(Master_AltM)
            txtAccCard4.ListBox1.SelectedIndex = 0
            txtAccCard4.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the special cash account name into card 10's account field on every change, so card
    ''' 10 carries the cash account. Emptying this field empties card 10's account text too, because
    ''' the empty text is copied across.
    ''' </summary>
    Private Sub txtSpcCashAccount_Text_Change(sender As Object, e As EventArgs) Handles txtSpcCashAccount.Text_Change
        txtAccCard10.TextBox1.Text = txtSpcCashAccount.TextBox1.Text
    End Sub

End Class
