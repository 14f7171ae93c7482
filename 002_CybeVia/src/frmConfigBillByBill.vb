''' <summary>
''' Lets the user view and edit the bill-by-bill accounting settings kept in the shared
''' GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet structure. Load fills the
''' reference-group list and copies each Boolean setting into a Y/N input through
''' MasterTrueFalse2YesNo. Save does the reverse with MasterYesNo2TrueFalse and closes the form, so
''' closing any other way leaves the shared structure as it was. Keyboard shortcuts call the same
''' save routine. The master switch's text decides whether the group-dependent inputs are shown.
''' </summary>
Public Class frmConfigBillByBill
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = GlobalConstant.MasterYesNo2TrueFalse(txtBillByBill.TextBox1.Text)
        ' Only the exact text "N" forces TagBillRef to 0, the "None" entry, so a hidden list
        ' cannot keep a stale choice. Any other text, such as "Y", stores the list's
        ' SelectedIndex. For example, picking "Material Centre" stores 2.
        If txtBillByBill.TextBox1.Text = "N" Then
            GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef = 0
        Else
            GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef = txtBillRefGrp.ListBox1.SelectedIndex
        End If
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnforceFullAmt = GlobalConstant.MasterYesNo2TrueFalse(txtEnforceFullAmt.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.ShowPendingRef = GlobalConstant.MasterYesNo2TrueFalse(txtShowPendingRef.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = GlobalConstant.MasterYesNo2TrueFalse(txtEnableBillRefNarr.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefSale = GlobalConstant.MasterYesNo2TrueFalse(txtAutoPartySale.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefPur = GlobalConstant.MasterYesNo2TrueFalse(txtAutoPartyPur.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.PickDueDateFromGrp = GlobalConstant.MasterYesNo2TrueFalse(txtPickDueDateFromGrp.TextBox1.Text)
        ' KpTextBox3 holds the clear/append reference flag and KpTextBox1 holds the due-date flag.
        ' Their generic names give no hint of this mapping.
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainClearAppendReference = GlobalConstant.MasterYesNo2TrueFalse(KpTextBox3.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainBillbyBillDueDate = GlobalConstant.MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainNonPartyAccBillByBill = GlobalConstant.MasterYesNo2TrueFalse(txtBillByBillNonParty.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.ShowOriginalBillAmtWithPenRef = GlobalConstant.MasterYesNo2TrueFalse(txtOrginialBillAmtWithPenRef.TextBox1.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes the form without saving. Ctrl+S, Alt+S or F2 run the save handler, which
    ''' ignores the sender and event arguments it is passed.
    ''' </summary>
    Private Sub frmConfigBillByBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigBillByBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The items are added in this order so their indices match the stored TagBillRef values: 0
        ' None, 1 Item Group, 2 Material Centre.
        txtBillRefGrp.ListBox1.Items.Add("None")
        txtBillRefGrp.ListBox1.Items.Add("Item Group")
        txtBillRefGrp.ListBox1.Items.Add("Material Centre")
        ' "None" is the default until the stored index is applied a few lines below.
        txtBillRefGrp.TextBox1.Text = "None"
        txtBillRefGrp.ListBox1.SelectedIndex = 0

        ' Fixed starting screen position. The TextBox1 and TextBox2 handlers can move the form
        ' later.
        Me.Top = 300
        Me.Left = 460

        txtBillByBill.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef)
        ' The stored index must lie between 0 and 2. Any other value makes the list's
        ' SelectedIndex setter throw. The next line copies the chosen item's text into the visible
        ' box.
        txtBillRefGrp.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef
        txtBillRefGrp.TextBox1.Text = txtBillRefGrp.ListBox1.Text
        txtEnforceFullAmt.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnforceFullAmt)
        txtShowPendingRef.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.ShowPendingRef)
        txtEnableBillRefNarr.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration)
        txtAutoPartySale.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefSale)
        txtAutoPartyPur.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefPur)
        txtPickDueDateFromGrp.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.PickDueDateFromGrp)
        KpTextBox3.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainClearAppendReference)
        KpTextBox1.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainBillbyBillDueDate)
        txtBillByBillNonParty.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainNonPartyAccBillByBill)
        txtOrginialBillAmtWithPenRef.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.ShowOriginalBillAmtWithPenRef)

    End Sub

    ''' <summary>
    ''' "Y" shows the reference list and the due-date-from-group input and enables their labels. Any
    ''' other text hides them. A hidden due-date input keeps its text, and cmdSave_Click still
    ''' stores PickDueDateFromGrp from it.
    ''' </summary>
    Private Sub txtBillByBill_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBillByBill.Text_Change
        If txtBillByBill.TextBox1.Text = "Y" Then
            txtBillRefGrp.Visible = True
            lblRefGrp.Enabled = True
            Label4.Enabled = True
            txtPickDueDateFromGrp.Visible = True
            txtPickDueDateFromGrp.Enabled = True
        Else
            txtBillRefGrp.Visible = False
            lblRefGrp.Enabled = False
            Label4.Enabled = False
            txtPickDueDateFromGrp.Visible = False
        End If
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Val reads the leading number, so "120px" gives 120 and non-numeric text gives 0, moving the
    ''' form to the top edge.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Me.Top = Val(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Val works as for Top, so empty or non-numeric text moves the form to the left edge.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Me.Left = Val(TextBox2.Text)
    End Sub

    ''' <summary>
    ''' Closing here discards edits, because the shared settings are written only in cmdSave_Click.
    ''' </summary>
    Private Sub lblClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
End Class
