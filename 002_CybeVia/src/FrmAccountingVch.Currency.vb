' The voucher's currency and conversion rate (shown with Multi Currency on): the bill references of its lines are
' kept in that currency at that rate (frmBillByBillRefAct), and the balances shown convert at it.
Partial Public Class FrmAccountingVch
    ' A currency picked: its code, and its rate on the voucher's date (CurrencyConver); the rate can be changed
    ' for a foreign currency, the company's own stays at 1.
    Private Sub txtCurrency_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrency.Text_Change
        Dim Code As Long = C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7, 0)
        If Code <= 0 Then Exit Sub
        GlobalConstant.tmpCurrencyCode = Code
        Dim Own As Boolean = txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol
        Dim Rate As Double = If(Own, 1, C_MS.GetCurrencyConverRate(Code, txtDateNepali.TextDateBefore))
        txtConRate.TextBox1.Text = FormatNumber(Rate, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        GlobalConstant.tmpCurrencyConRate = Rate
        txtConRate.TextLocked = If(Own, TextLocked.LockTrue, TextLocked.LockFalse)
        lblConRate.Enabled = Not Own
    End Sub

    ' A voucher taken up for modifying shows its currency, and its rate as its bill references keep it.
    Private Sub ShowVchCurrency(ByVal Saved As AccountingVoucherUDT.TranHeaderDetails)
        If Saved.CurrencyCode <= 0 Then Exit Sub
        txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(Saved.CurrencyCode)
        For Each R As InventryVoucherUDT.udtMasterOpn In If(Saved.OpnInfo, New InventryVoucherUDT.udtMasterOpn() {})
            If R.CurrencyRate <= 0 Then Continue For
            txtConRate.TextBox1.Text = FormatNumber(R.CurrencyRate, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
            GlobalConstant.tmpCurrencyConRate = R.CurrencyRate
            Exit For
        Next
    End Sub

    ' A rate typed in is the voucher's rate.
    Private Sub txtConRate_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConRate.Text_Change
        If Val(Replace(txtConRate.TextBox1.Text, ",", "")) > 0 Then GlobalConstant.tmpCurrencyConRate = Val(Replace(txtConRate.TextBox1.Text, ",", ""))
    End Sub
End Class
