Partial Public Class frmInventryVch
    ' Automatic numbering (series number type 0) of a new voucher, as the accounting voucher gives it: the series'
    ' next number for the voucher date fills the number box, which is then read-only, and goes with the voucher.
    Private Sub SetAutoVchNo()
        If ModVchCode <> 0 OrElse C_MS.GetVchNo_Type(tmpSeriescode) <> 0 Then Exit Sub
        Dim VSet As MasterService.udtVchSetting = C_MS.GetVchNumber(tmpSeriescode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
        txtVchNo.TextBox1.Text = VSet.VchNo
        AutoVchNo = VSet.AutoVchNo
        vchData.AutoVchNo = AutoVchNo
        txtVchNo.Enabled = False
    End Sub
    Private Sub txtDateNepali_AutoVchNo(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Valid
        SetAutoVchNo()
    End Sub

    ' After a save, with the series' Print ... After Saving on, each print format of the series set to print after saving opens the print dialog for the saved
    ' voucher, as Alt+P does.
    Private Sub PrintAfterSave(ByVal VchCode As Long)
        If Not VchSer.PrintSalesInv Then Exit Sub
        Dim P As MasterStuctures.udtConfigPrintOption = LoadVchSeries(tmpSeriescode).udtConfigPrintOpt
        VchPrintAfterSave(VchCode, False, Val(P.NoOfFormat), {P.PromptAftSave1, P.PromptAftSave2, P.PromptAftSave3, P.PromptAftSave4, P.PromptAftSave5}, {Val(P.FormatName1), Val(P.FormatName2), Val(P.FormatName3), Val(P.FormatName4), Val(P.FormatName5)})
    End Sub

    ' After a save, with the series' Send E-Mail After Saving on, each e-mail format of the series set to prompt after saving opens
    ' the e-mail dialog for the saved voucher, as Alt+E does.
    Private Sub EMailAfterSave(ByVal VchCode As Long)
        If Not VchSer.SendEMail Then Exit Sub
        Dim P As ConfigurationInfo.udtConfigPrtEMailInfo = VchSer.udtConfigPrtEMail
        VchPrintAfterSave(VchCode, True, P.NoOfFormat, {P.PromptAftSave1, P.PromptAftSave2, P.PromptAftSave3, P.PromptAftSave4, P.PromptAftSave5}, {P.FormatName1, P.FormatName2, P.FormatName3, P.FormatName4, P.FormatName5})
    End Sub

    ' The voucher print dialog (MailOnly: its e-mail) for the saved voucher, once for each of the first NoOfFormat formats whose prompt is on.
    Private Sub VchPrintAfterSave(ByVal VchCode As Long, ByVal MailOnly As Boolean, ByVal NoOfFormat As Integer, ByVal Prompt() As Boolean, ByVal Fmt() As Double)
        For K As Integer = 0 To Math.Min(NoOfFormat, 5) - 1
            If Not Prompt(K) Then Continue For
            frmVchPrint.SendMailOnly = MailOnly
            frmVchPrint.FormatNumber_Pos = K
            frmVchPrint.lblTitle.Text = If(MailOnly, "Select Voucher to Email", "Select Voucher to Print")
            frmVchPrint.lblInvAcc.Visible = True
            frmVchPrint.PrintTypeInvAcc = 3
            frmVchPrint.VchType = InventryVchtype
            frmVchPrint.SeriesCode = tmpSeriescode
            frmVchPrint.VchCode = VchCode
            frmVchPrint.FormatCode = Fmt(K)
            frmVchPrint.ShowDialog(Me)
            frmVchPrint.Dispose()
        Next
    End Sub
End Class
