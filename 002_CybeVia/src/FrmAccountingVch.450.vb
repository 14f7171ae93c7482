Partial Public Class FrmAccountingVch
    ' The GST natures the voucher type offers, as the series' GST-nature pick (frmSeriesGSTNature) lists them. The
    ' box keeps the nature it shows (a new voucher's default, a modified one's saved nature) until one is picked.
    Private Sub txtGSTNature_Load(ByVal sender As Object, ByVal e As EventArgs) Handles txtGSTNature.Load
        Dim Items() As String = {"Not Applicable/Non-GST", "RCM/Unreg. Expense", "Registered Expense (B2B)", "Tax Paid Expense (B2C)", "Exempt Expense", "Refund against Advance Receipt", "GST Payment to Government"}
        If Vchtype = 14 Then Items = {"Not Applicable", "Advance Receipt"}
        If Vchtype = 17 Or Vchtype = 18 Then Items = {"Dr. Note Issued against Sale", "Cr. Note Received against Purchase", "Not Applicable"}
        txtGSTNature.ListBox1.Items.Clear()
        txtGSTNature.ListBox1.Items.AddRange(Items)
    End Sub
End Class
