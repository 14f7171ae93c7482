''' <summary>
''' Edits the e-way bill settings held in ConfGSTVij.udtGSTEWayBillDet. Load fills the two pick
''' lists, then copies each stored setting into its control, showing the amount as two-decimal
''' currency text and the flags as Yes/No text. Save reverses this, turning Yes/No back into
''' booleans and storing list positions as indexes, then closes. F2 or Alt+S runs the same save,
''' while Escape or Label4 closes without writing anything back.
''' </summary>
Public Class frmConfigEWayBill

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ConfGSTVij.udtGSTEWayBillDet.CompanyDeliveryPlace = txtCompDelPlace.TextBox1.Text
        ConfGSTVij.udtGSTEWayBillDet.PinCode = txtPinCode.TextBox1.Text
        ConfGSTVij.udtGSTEWayBillDet.GSPUserID = txtGSPUserID.TextBox1.Text
        ConfGSTVij.udtGSTEWayBillDet.GSPPassword = txtGSPPassword.TextBox1.Text
        ConfGSTVij.udtGSTEWayBillDet.EWayBillBaseAmt = txtEWayBillBaseAmt.TextBox1.Text
        ConfGSTVij.udtGSTEWayBillDet.EwayBillDistance = txtEwayBillDistance.TextBox1.Text
        ' The stored value is the list position, so it only means something against the item order
        ' set in Load (0 for Bill Amount, 1 for Taxable Amount).
        ConfGSTVij.udtGSTEWayBillDet.BaseAmtEwayBill = txtBaseAmtEwayBill.ListBox1.SelectedIndex
        ConfGSTVij.udtGSTEWayBillDet.EWayBillFormat = txtEWayBillFormat.ListBox1.SelectedIndex
        ' Converts the Yes/No text back to a boolean, mirroring the conversion done in Load.
        ConfGSTVij.udtGSTEWayBillDet.RistrictSubUserAddModify = GlobalConstant.MasterYesNo2TrueFalse(txtRistrictSubUser.TextBox1.Text)
        ConfGSTVij.udtGSTEWayBillDet.EnableOnlyB2BTran = GlobalConstant.MasterYesNo2TrueFalse(txtEnableOnlyB2BTran.TextBox1.Text)
        Me.Close()
    End Sub
    Private Sub frmConfigEWayBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            cmdSave_Click(sender, e)
        Else

        End If
    End Sub
    Private Sub frmConfigEWayBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The lists are cleared and refilled before the stored indexes are applied below, which
        ' keeps each index pointing at the same item.
        txtBaseAmtEwayBill.ListBox1.Items.Clear()
        txtBaseAmtEwayBill.ListBox1.Items.Add("Bill Amount")
        txtBaseAmtEwayBill.ListBox1.Items.Add("Taxable Amount")


        txtEWayBillFormat.ListBox1.Items.Clear()
        txtEWayBillFormat.ListBox1.Items.Add("Detailed")
        txtEWayBillFormat.ListBox1.Items.Add("Summary")

        txtCompDelPlace.TextBox1.Text = ConfGSTVij.udtGSTEWayBillDet.CompanyDeliveryPlace
        txtPinCode.TextBox1.Text = ConfGSTVij.udtGSTEWayBillDet.PinCode
        txtGSPUserID.TextBox1.Text = ConfGSTVij.udtGSTEWayBillDet.GSPUserID
        txtGSPPassword.TextBox1.Text = ConfGSTVij.udtGSTEWayBillDet.GSPPassword
        txtEWayBillBaseAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(ConfGSTVij.udtGSTEWayBillDet.EWayBillBaseAmt, 2)
        txtEwayBillDistance.TextBox1.Text = ConfGSTVij.udtGSTEWayBillDet.EwayBillDistance
        txtBaseAmtEwayBill.ListBox1.SelectedIndex = ConfGSTVij.udtGSTEWayBillDet.BaseAmtEwayBill
        ' The paired TextBox1 copies the selected item's text so the control shows the current
        ' choice.
        txtBaseAmtEwayBill.TextBox1.Text = txtBaseAmtEwayBill.ListBox1.Text
        txtEWayBillFormat.ListBox1.SelectedIndex = ConfGSTVij.udtGSTEWayBillDet.EWayBillFormat
        txtEWayBillFormat.TextBox1.Text = txtEWayBillFormat.ListBox1.Text
        txtRistrictSubUser.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(ConfGSTVij.udtGSTEWayBillDet.RistrictSubUserAddModify)
        txtEnableOnlyB2BTran.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(ConfGSTVij.udtGSTEWayBillDet.EnableOnlyB2BTran)


        txtCompDelPlace.Focus()
    End Sub
End Class
