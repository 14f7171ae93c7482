''' <summary>
''' Edits the separate-billing settings through three picker lists. On load, each list is filled
''' with fixed choices and its selection is restored from
''' NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills. Saving writes the three selected indexes
''' back to that structure and to MasterStuctures.udtConfigEnableSepBilling, then closes the form.
''' Only positions are stored, so the order of items added at load defines what each saved number
''' means.
''' </summary>
Public Class frmConfigSeprateBilling

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' The same index goes into both structures, so the two copies of the setting stay equal
        ' after a save.
        MasterStuctures.udtConfigEnableSepBilling.ApplicableFor = KpListApplicable.ListBox1.SelectedIndex
        MasterStuctures.udtConfigEnableSepBilling.SpecifyKeyFeild = KpListSpecifyKey.ListBox1.SelectedIndex
        MasterStuctures.udtConfigEnableSepBilling.GSTReportBasis = KpListGstReportBasis.ListBox1.SelectedIndex
        NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills.ApplicableFor = KpListApplicable.ListBox1.SelectedIndex
        NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills.SpecifyKeyFeild = KpListSpecifyKey.ListBox1.SelectedIndex
        NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills.GSTReportBasis = KpListGstReportBasis.ListBox1.SelectedIndex
        Me.Close()
    End Sub

    Private Sub frmConfigSeprateBilling_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Ctrl+S, Alt+S and F2 all save, while Escape closes without saving; Handled stops the key
        ' from also reaching the focused control.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            e.Handled = True
            cmdSave_Click(sender, e)
        Else
        End If
    End Sub

    Private Sub frmConfigSeprateBilling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Items must be added before SelectedIndex is set, and a stored ApplicableFor must be 0 or
        ' 1 (1 = "Only Cash/Bank").
        KpListApplicable.ListBox1.Items.Add("All Parties")
        KpListApplicable.ListBox1.Items.Add("Only Cash/Bank")
        KpListApplicable.ListBox1.SelectedIndex = NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills.ApplicableFor
        KpListApplicable.TextBox1.Text = KpListApplicable.ListBox1.Text

        KpListSpecifyKey.ListBox1.Items.Add("Party Name")
        KpListSpecifyKey.ListBox1.Items.Add("Mobile No.")
        KpListSpecifyKey.ListBox1.Items.Add("Email Id")
        KpListSpecifyKey.ListBox1.SelectedIndex = NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills.SpecifyKeyFeild
        KpListSpecifyKey.TextBox1.Text = KpListSpecifyKey.ListBox1.Text

        ' Positions map as 0 = Ask in Voucher, 1 = As Per Party Master, 2 = Billing/Shipping
        ' Details.
        KpListGstReportBasis.ListBox1.Items.Add("Ask in Voucher")
        KpListGstReportBasis.ListBox1.Items.Add("As Per Party Master")
        KpListGstReportBasis.ListBox1.Items.Add("Billing/Shipping Details")
        KpListGstReportBasis.ListBox1.SelectedIndex = NewGlobalConstant.ConfVoucherSeries.udtConfigSepBills.GSTReportBasis
        KpListGstReportBasis.TextBox1.Text = KpListGstReportBasis.ListBox1.Text

    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
End Class
