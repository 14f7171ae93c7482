''' <summary>
''' Lets the user view and change the salesman settings held in
''' GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet. On load it fills the two pick lists and
''' then copies the stored values into the controls, using MasterTrueFalse2YesNo to turn flags into
''' Y/N text. While editing, the default commission source shows or hides the fields that depend on
''' it, and the salesman count is kept between 1 and 3. Saving runs two checks and writes one flag
''' to the OtherConfig table. It then converts every control back into the shared settings and
''' closes the form. The Save button, Ctrl+S, Alt+S and F2 all start a save, while Escape or Label9
''' closes the form without saving.
''' </summary>
Public Class frmConfigSalesman

    Private Sub KpListDefault3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label9.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim sStr As String
   
        ''check commission should be as per item level In case of only Item Wise Por / Invoicing Saleamn
        If txtDefCommision.TextBox1.Text = "Item Master" And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level" And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 = "Voucher Level" Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            sStr = "Item Wise Commission is Allowed only if Saleman is Configured Item Wise."
            frmMsgOk.lblMsg.Text = sStr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' At least one of the four Enable fields must be N-free before saving. Both checks exit
        ' before any write, so a rejected save leaves the table and the globals unchanged.
        If txtEnableSales.TextBox1.Text = "N" And txtEnablePurchase.TextBox1.Text = "N" And txtEnablePayment.TextBox1.Text = "N" And txtEnableReceipt.TextBox1.Text = "N" Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            sStr = "You have not Enable any one is Yes (Sales / Purchase / Payment / Receipt) ."
            frmMsgOk.lblMsg.Text = sStr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' The database flag is written before the globals, from the same field that later sets
        ' SMItemBBBRefSaleman, so after a save both hold the same value.
        sStr = "UPDATE OtherConfig SET  b2=  " & GlobalConstant.MasterYesNo2TrueFalse(Me.txtItemBRefSaleman.TextBox1.Text)
        GlobalConstant.C_EQ.RunSqlQueryExecute(sStr, 1, 0, "")

        ' Val takes the leading number of the text and yields 0 for text that is not numeric.
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = Val(txtNoofSaleman.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale = GlobalConstant.MasterYesNo2TrueFalse(txtEnableSales.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase = GlobalConstant.MasterYesNo2TrueFalse(txtEnablePurchase.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment = GlobalConstant.MasterYesNo2TrueFalse(txtEnablePayment.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = GlobalConstant.MasterYesNo2TrueFalse(txtEnableReceipt.TextBox1.Text)
        ' The two pick lists are stored as indexes, not texts, so their meaning depends on the
        ' item order set in Load. For example, SMDefCommPick 2 means Item Master and SMComMode 1
        ' means Lumpsum Amount.
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick = txtDefCommision.ListBox1.SelectedIndex
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMComMode = txtCommMode.ListBox1.SelectedIndex
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMRate = Val(txtCommRate.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = GlobalConstant.MasterYesNo2TrueFalse(txtSepCommVch.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = GlobalConstant.MasterYesNo2TrueFalse(txtPostComm.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemBBBRefSaleman = GlobalConstant.MasterYesNo2TrueFalse(txtItemBRefSaleman.TextBox1.Text)
        Me.Close()
    End Sub

    Private Sub frmConfigSalesman_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmConfigSalesman_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Every shortcut goes through cmdSave_Click, so keyboard saves pass the same two checks as
        ' the button.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigSalesman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDefCommision.ListBox1.Items.Clear()
        txtDefCommision.ListBox1.Items.Add("Salesman Master")
        txtDefCommision.ListBox1.Items.Add("Party Master")
        txtDefCommision.ListBox1.Items.Add("Item Master")
        txtDefCommision.ListBox1.Items.Add("As specified below")
        txtDefCommision.TextBox1.Text = "Salesman Master"
        txtDefCommision.ListBox1.SelectedIndex = 0

        txtCommMode.ListBox1.Items.Add("Percentage")
        txtCommMode.ListBox1.Items.Add("Lumpsum Amount")
        txtCommMode.ListBox1.Items.Add("Per Main Qty.")
        txtCommMode.ListBox1.Items.Add("Per Alt. Qty.")
        txtCommMode.TextBox1.Text = "Percentage"
        txtCommMode.ListBox1.SelectedIndex = 0

        Me.Top = 100
        Me.Left = 440

        ' Assigning the number to Text relies on Visual Basic's implicit conversion to a string.
        txtNoofSaleman.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman
        txtEnableSales.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale)
        txtEnablePurchase.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase)
        txtEnablePayment.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment)
        txtEnableReceipt.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt)
        ' The index is set first and ListBox1.Text is then copied into TextBox1, so the shown text
        ' matches the stored index. This replaces the defaults set above.
        txtDefCommision.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick
        txtDefCommision.TextBox1.Text = txtDefCommision.ListBox1.Text
        txtCommMode.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMComMode
        txtCommMode.TextBox1.Text = txtCommMode.ListBox1.Text
        ' The rate is shown with two decimals; for example, 2.5 displays as 2.50.
        txtCommRate.TextBox1.Text = FormatNumber(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMRate, 2)
        txtSepCommVch.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm)
        txtPostComm.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc)
        txtItemBRefSaleman.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemBBBRefSaleman)
    End Sub

    Private Sub txtSepCommVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSepCommVch.Load

    End Sub

    Private Sub txtSepCommVch_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSepCommVch.Text_Change

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' TextBox1 and TextBox2 move the form to the typed position. Non-numeric text gives 0,
        ' which places the form at that screen edge.
        Me.Top = Val(TextBox1.Text)
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Me.Left = Val(TextBox2.Text)
    End Sub

    Private Sub txtDefCommision_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCommision.Leave

    End Sub

    Private Sub txtDefCommision_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCommision.Load

    End Sub

    Private Sub txtCommMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode.Load

    End Sub

    Private Sub txtDefCommision_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCommision.Text_Change
        ' Mode and rate apply only when the source is "As specified below"; otherwise they are
        ' hidden and their labels greyed.
        If txtDefCommision.TextBox1.Text = "As specified below" Then
            txtCommMode.Visible = True
            txtCommRate.Visible = True
            lblComMode.Enabled = True
            lblComRate.Enabled = True
        Else
            txtCommMode.Visible = False
            txtCommRate.Visible = False
            lblComMode.Enabled = False
            lblComRate.Enabled = False
        End If
        If txtDefCommision.TextBox1.Text = "Item Master" Then
            lblBBBRefSaleman.Enabled = True
            txtItemBRefSaleman.Visible = True
        Else
            lblBBBRefSaleman.Enabled = False
            txtItemBRefSaleman.Visible = False
            ' Forcing N here means any source other than Item Master saves the N value both into
            ' b2 and into SMItemBBBRefSaleman.
            txtItemBRefSaleman.TextBox1.Text = "N"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        EnterKey_NotValid = True
        ' Counts below 1 are raised to 1 before the selection dialog opens, so it never receives 0
        ' or an empty count.
        If Val(txtNoofSaleman.TextBox1.Text) < 1 Then
            txtNoofSaleman.TextBox1.Text = 1
        End If
        ' The count is handed over as text and converted by the assignment to noOfSalesman.
        frmSelectSalesman.noOfSalesman = txtNoofSaleman.TextBox1.Text
        frmSelectSalesman.ShowDialog(Me)
        frmSelectSalesman.Dispose()
        ' Once the dialog closes, focus moves on to the first Enable field.
        txtEnableSales.Focus()
    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtNoofSaleman_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoofSaleman.Text_Change
        ' Counts above 3 are cut to 3; for example, typing 7 leaves 3.
        If Val(txtNoofSaleman.TextBox1.Text) > 3 Then
            txtNoofSaleman.TextBox1.Text = 3
        End If
        ' Button1 appears only when the text is exactly 1, 2 or 3. Empty text or "0" hide it, and
        ' so does a padded form such as "02", even though Val reads it as 2.
        If txtNoofSaleman.TextBox1.Text = "1" Then
            Button1.Visible = True
        ElseIf txtNoofSaleman.TextBox1.Text = "2" Then
            Button1.Visible = True
        ElseIf txtNoofSaleman.TextBox1.Text = "3" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
        End If
    End Sub

    Private Sub kptxt0_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoofSaleman.Text_KeyDown
        ' Enter on the count opens the salesman selection right away, with the same clamping as
        ' clicking Button1.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            Button1_Click(sender, e)
        End If

    End Sub

    Private Sub txtNoofSaleman_Text_Validate(ByVal sender As Object) Handles txtNoofSaleman.Text_Validate
        ' Validation repeats the lower bound so that leaving the field with an empty or zero count
        ' stores 1.
        If Val(txtNoofSaleman.TextBox1.Text) < 1 Then
            txtNoofSaleman.TextBox1.Text = 1
        End If

    End Sub

    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSave.MouseMove

    End Sub
End Class
