Partial Public Class frmVchPrint

    ''' <summary>
    ''' Lists the invoice/accounting choice and the printers, takes the copies set for this format
    ''' slot (FormatNumber_Pos) in the voucher series, and for a mail-only or RALBETO-only call sends
    ''' straight away.
    ''' </summary>
    Private Sub frmVchPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        txtInvAcc.ListBox1.Items.Clear()
        txtInvAcc.ListBox1.Items.Add("Invoice Vch.")
        txtInvAcc.ListBox1.Items.Add("Accounts Vch.")
        txtPrinterDriver.ListBox1.Items.Clear()
        For Each P As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            txtPrinterDriver.ListBox1.Items.Add(P)
        Next
        txtPrinterDriver.TextControl = New System.Drawing.Printing.PrinterSettings().PrinterName
        Dim Opt As MasterStuctures.udtConfigPrintOption = LoadVchSeries(SeriesCode).udtConfigPrintOpt
        Dim Copies() As Long = {Opt.NumberCopies1, Opt.NumberCopies2, Opt.NumberCopies3, Opt.NumberCopies4, Opt.NumberCopies5}
        Dim CanChange() As Boolean = {Opt.CanChangeCopies1, Opt.CanChangeCopies2, Opt.CanChangeCopies3, Opt.CanChangeCopies4, Opt.CanChangeCopies5}
        If FormatNumber_Pos >= 0 And FormatNumber_Pos <= 4 Then
            NoOfCopies = Math.Max(1, Copies(FormatNumber_Pos))
            txtNoOfCopies.Enabled = CanChange(FormatNumber_Pos)
        Else
            NoOfCopies = 1
        End If
        txtNoOfCopies.TextControl = NoOfCopies
        If txtPrintTitleNo.TextControl = "" Then txtPrintTitleNo.TextControl = "1"
        ' Setting the choice fills txtFormat through txtInvAcc_Text_Change.
        txtInvAcc.TextControl = If(PrintTypeInvAcc = 2, "Accounts Vch.", "Invoice Vch.")
        txtFormat.Tag = txtFormat.TextControl
        If SendMailOnly Then BtnEmail_Click(sender, e) : Me.Close()
        If SendRALBETOOnly Then BtnRALBETO_Click(sender, e) : Me.Close()
    End Sub

    Private Sub frmVchPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 And CmdPrint.Enabled Then CmdPrint_Click(sender, e)
    End Sub

    ''' <summary>The master type of the listed formats: 106 for accounting vouchers, else 105.</summary>
    Private Function FormatMasterType() As Integer
        Return If(txtInvAcc.TextControl = "Accounts Vch." Or txtInvAcc.TextControl = "Voucher", 106, 105)
    End Function

    ''' <summary>A format typed or picked that is not in the list goes back to the one held before.</summary>
    Private Sub txtFormat_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtFormat.TextControl = "" Then Exit Sub
        If Not txtFormat.ListBox1.Items.Contains(txtFormat.TextControl) Then txtFormat.TextControl = txtFormat.Tag & ""
    End Sub

    ''' <summary>A new format becomes FormatCode.</summary>
    Private Sub txtFormat_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtFormat.TextControl = txtFormat.Tag & "" Then Exit Sub
        FormatCode = C_MS.MasterName2Code(txtFormat.TextControl, FormatMasterType(), VchType)
        txtFormat.Tag = txtFormat.TextControl
    End Sub

    ''' <summary>Export: asks for the PDF path, then exports.</summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        D_ExportPath = ""
        FrmExportPath.P_Extenstion = "pdf"
        FrmExportPath.P_Title = C_MS.Vchtype2LongName(VchType)
        FrmExportPath.ShowDialog(Me)
        If D_ExportPath <> "" Then SendCommandForPrinting(3, False, False)
    End Sub

    Private Sub BtnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendCommandForPrinting(1, True, False)
    End Sub

    Private Sub BtnRALBETO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendCommandForPrinting(1, False, True)
    End Sub

    ''' <summary>
    ''' Runs the voucher through FrmPrintingPreview in the picked format, as the bulk printing does:
    ''' P_Mode 1 previews, 2 prints on the picked printer, 3 exports to D_ExportPath; P_Mail and
    ''' P_RALBETO mark the voucher for sending by e-mail or RALBETO.
    ''' </summary>
    Private Sub SendCommandForPrinting(ByVal P_Mode As Integer, ByVal P_Mail As Boolean, ByVal P_RALBETO As Boolean)
        Dim MastType As Integer = FormatMasterType()
        Dim FmtCode As Long = C_MS.MasterName2Code(txtFormat.TextControl, MastType, VchType)
        If FmtCode = 0 Then
            txtFormat.Focus()
        Else
            C_CI.SetPrintFormatCode(FmtCode, txtPrintTitleNo.TextControl)
            C_CI.CurrentPrintCopyNumber(1)
            D_PrintID = P_Mode
            D_PrinterName = txtPrinterDriver.TextControl
            D_PrinterTitle = C_MS.Vchtype2LongName(VchType) & " - " & Trim(GlobalConstant.KP_Query("Select VchNo From Tran1 Where VchCode = ?", 1, VchCode).Fields("VchNo").Value & "")
            UdtSendEmail.SendEmail = P_Mail : UdtSendEmail.VchCode = VchCode
            UdtSendRALBETO.SendRALBETO = P_RALBETO : UdtSendRALBETO.VchCode = VchCode : UdtSendRALBETO.FormatCode = FmtCode
            Dim Frm As New FrmPrintingPreview
            Frm.P_TaxType = 0
            Frm.Copies = Math.Max(1, Val(txtNoOfCopies.TextControl))
            Frm.PrintCopyTitle = Val(txtPrintTitleNo.TextControl)
            Frm.P_FormatName = txtFormat.TextControl
            Frm.SeriesCode = SeriesCode
            Frm.VchCode = VchCode
            Frm.VchType = VchType
            Frm.MasterFormatCode = FmtCode
            Frm.MastType = MastType
            Frm.P_ProcessCode = P_ProcessCode
            Frm.ShowDialog(Me)
            Frm.Dispose()
            UdtSendEmail.SendEmail = False
            UdtSendRALBETO.SendRALBETO = False
        End If
        PictureBox1.Enabled = True
        CmdPreviewDotNet.Enabled = True
        CmdPrint.Enabled = True
        If FmtCode <> 0 Then CmdPrint.Focus() ' under Mono no control has the keys once the print window closes
    End Sub
End Class
