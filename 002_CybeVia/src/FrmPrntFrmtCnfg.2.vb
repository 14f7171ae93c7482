Partial Public Class FrmPrntFrmtCnfg
    ' The settings travel in InvPrinterConfiguration (the format master's P10) as the boxes' values
    ' joined by "|" in the order of Fields.
    Private Function Fields() As Control()
        Return New Control() {txtPrinterDriver, txtPageLength, txtNormalLine, txtLandscapeLine, txtPrintStyle, txtTopMargin, txtLeftMargin, txtNormalShrink, txtLandscapeShrink}
    End Function

    Private Function FieldBox(ByVal C As Control) As TextBox
        If TypeOf C Is KPListDefault Then Return CType(C, KPListDefault).TextBox1
        Return CType(C, KPTextBox).TextBox1
    End Function

    Private Sub FrmPrntFrmtCnfg_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        lblTitle.Text = "Printer Configuration : " & FormatName
        txtPrinterDriver.ListBox1.Items.Clear()
        txtPrinterDriver.ListBox1.Items.Add("Default")
        For Each P As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            txtPrinterDriver.ListBox1.Items.Add(P)
        Next
        txtPrintStyle.ListBox1.Items.Clear()
        txtPrintStyle.ListBox1.Items.AddRange(New Object() {"Normal", "Landscape"})
        Dim Defaults() As String = {"Default", "0", "0", "0", "Normal", "0", "0", "100", "100"}
        Dim Saved() As String = Split(InvPrinterConfiguration & "", "|")
        Dim F() As Control = Fields()
        For i As Integer = 0 To F.Length - 1
            FieldBox(F(i)).Text = If(Saved.Length = F.Length, Saved(i), Defaults(i))
        Next
    End Sub

    ' Shrink percentages must lie between 90 and 100 (as the form says); the rest are taken as
    ' typed. The joined values go back to the caller in InvPrinterConfiguration.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each S As KPTextBox In New KPTextBox() {txtNormalShrink, txtLandscapeShrink}
            If Val(S.TextBox1.Text) < 90 Or Val(S.TextBox1.Text) > 100 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Shrink Printing % Should be in between 90 and 100"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                S.Focus()
                Exit Sub
            End If
        Next
        InvPrinterConfiguration = String.Join("|", Array.ConvertAll(Fields(), Function(C) FieldBox(C).Text.Replace("|", "")))
        Close()
    End Sub
End Class
