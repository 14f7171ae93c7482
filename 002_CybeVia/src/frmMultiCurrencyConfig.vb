''' <summary>
''' Edits the multi-currency settings held in
''' GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet. Load copies each field into its text
''' box, passing the Boolean fields through MasterTrueFalse2YesNo and the gain/loss account code
''' through MasterCode2Name, and cmdSave_Click writes them back through the reverse helpers. Save
''' writes straight into that shared structure. The visibility of txtForex, set from the
''' txtEnableForex text, decides whether save demands an account. Mouse handlers on the title label
''' drag the window, and keyboard shortcuts close, save, and add or modify the chosen account.
''' </summary>
Public Class frmMultiCurrencyConfig

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner; for example, cursor X 500
        ' with Left 300 gives mousex 200, so moving the cursor to 650 sets Left to 450 and the
        ' grab point stays under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Every field is written before the account check below, so if that check stops the save,
        ' the shared structure already holds the edited values.
        GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal = txtCurrDecimal.TextBox1.Text
        GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ImpExportCode = txtImpExpCode.TextBox1.Text
        GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor = MasterYesNo2TrueFalse(txtCalConFactor.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.EnableForex = MasterYesNo2TrueFalse(txtEnableForex.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ForexGainLossAccount = MasterName2Code(txtForex.TextBox1.Text, 2)
        ' A zero account code while the account box is visible keeps the form open and moves focus
        ' to that box; when the box is hidden, a zero code is accepted.
        If GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ForexGainLossAccount = 0 And txtForex.Visible = True Then
            txtForex.Focus()
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmMultiCurrencyConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' F2, Ctrl+S and Alt+S all call the save handler. This check still runs after the Escape
        ' branch calls Close.
        If (e.KeyCode = Keys.F2) Or (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmMultiCurrencyConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEnableForex.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.EnableForex)

        txtForex.TextBox1.Text = MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ForexGainLossAccount)
        txtCurrDecimal.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        txtImpExpCode.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ImpExportCode
        txtCalConFactor.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor)
    End Sub

    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableForex.Text_Change
        ' Only the exact text "Y" shows the account box and enables Label3; any other text,
        ' including empty, hides the box and disables the label.
        If txtEnableForex.TextBox1.Text = "Y" Then
            Label3.Enabled = True
            txtForex.Visible = True
        Else
            Label3.Enabled = False
            txtForex.Visible = False
        End If
    End Sub

    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForex.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' F3 or Alt+C opens the account form in add mode. Master_F3 is cleared first, so a
            ' non-empty value after the dialog means an account name was returned. That name then
            ' replaces the list contents and the text, and is cleared again.
            If ConfUserControl.MasterDetails.Account_Add <> True Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtForex.ListBox1.Items.Clear()
            txtForex.ListBox1.Items.Add(Master_F3)
            txtForex.ListBox1.SelectedIndex = 0
            txtForex.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        If ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.Account_Modify <> True Then Exit Sub
            Dim MyMasterCode As Int64
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            MyMasterCode = 0
            ' Ctrl+M or Alt+M passes the code for the typed account name to the account form. A
            ' non-empty Master_AltM after the dialog becomes the new list entry and text.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtForex.TextBox1.Text, 2, MyMasterCode)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtForex.ListBox1.Items.Clear()
            txtForex.ListBox1.Items.Add(Master_AltM)
            txtForex.ListBox1.SelectedIndex = 0
            txtForex.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
End Class
