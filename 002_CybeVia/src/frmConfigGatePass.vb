''' <summary>
''' Lets the user view and change six yes/no switches that say which inventory documents (purchase,
''' MRN, sale return, sales, delivery note, purchase return) a gate pass applies to. On load, each
''' boolean in GlobalConstant.ConfInventoryVij.udtInvGatePassDet is shown as text through
''' MasterTrueFalse2YesNo. On save, the text is turned back into booleans through
''' MasterYesNo2TrueFalse. The shared settings change only on save, so closing any other way leaves
''' them as they were.
''' </summary>
Public Class frmConfigGatePass

    ''' <summary>
    ''' Converts each yes/no field and writes it into GlobalConstant.ConfInventoryVij.udtInvGatePassDet, then
    ''' closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInPurchase = MasterYesNo2TrueFalse(txtApplicableInPurchase.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInMRN = MasterYesNo2TrueFalse(txtApplicableInMRN.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInSaleReturn = MasterYesNo2TrueFalse(txtApplicableInSaleReturn.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInSales = MasterYesNo2TrueFalse(txtApplicableInSales.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInDeliveryNote = MasterYesNo2TrueFalse(txtApplicableInDeliveryNote.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInPurcReturn = MasterYesNo2TrueFalse(txtApplicableInPurcReturn.TextBox1.Text)

        ' The form closes only after all six fields have been written, so a save never leaves the
        ' settings partly changed.
        Me.Close()
    End Sub

    Private Sub frmConfigGatePass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form without saving, the same as clicking Label4.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Alt+S and F2 both run the Save button's handler, so the keyboard and the button save the
        ' same way.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub frmConfigGatePass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtApplicableInPurchase.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInPurchase)
        txtApplicableInMRN.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInMRN)
        txtApplicableInSaleReturn.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInSaleReturn)
        txtApplicableInSales.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInSales)
        txtApplicableInDeliveryNote.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInDeliveryNote)
        txtApplicableInPurcReturn.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInPurcReturn)
    End Sub

    ''' <summary>
    ''' This label acts as a cancel control and discards any edits.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
End Class
