Partial Public Class FrmAccountingVch

    ' Form load: the grid's column tags (D/C, account, debit, credit, instrument type and number, short
    ' narration, then the hidden salesman columns 7 to 21) laid out by Setgrid; then the voucher ModVchCode
    ' read back by the copy piece of its type for modifying, or a blank voucher of the series.
    Private Sub FrmAccountingVch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GrdTag_DC = 0 : GrdTag_Account = 1 : GrdTag_Debit = 2 : GrdTag_Credit = 3 : GrdTag_InstType = 4 : GrdTag_InstNO = 5 : GrdTag_ShortNarr = 6
        GrdTag_Saleman1 = 7 : GrdTag_Saleman2 = 8 : GrdTag_Saleman3 = 9
        GrdTag_SalemanMode1 = 10 : GrdTag_SalemanMode2 = 11 : GrdTag_SalemanMode3 = 12
        GrdTag_SalemanPer1 = 13 : GrdTag_SalemanPer2 = 14 : GrdTag_SalemanPer3 = 15
        GrdTag_SalemanAmt1 = 16 : GrdTag_SalemanAmt2 = 17 : GrdTag_SalemanAmt3 = 18
        GrdTag_SalemanApplied1 = 19 : GrdTag_SalemanApplied2 = 20 : GrdTag_SalemanApplied3 = 21 : GrdTag_CostCentre = 22
        tmpGrdIndex = 23
        ' Laid out like the other voucher screens; the pick lists get their fixed entries.
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112 : Me.Width = ScreenWidth : Me.Left = 0 : Me.Top = 22
        lstDC.ListBox1.Items.AddRange(New Object() {"D", "C"})
        ListInstType.ListBox1.Items.AddRange(New Object() {"--N.A.--", "RTGS", "NEFT", "CHQ", "P.O.", "D.D.", "ECS", "A2A", "Other"})
        BtnDelete.Visible = ModVchCode > 0
        ' Instrument type and number are kept for bank reconciliation.
        InstruMentEnable = ConfAcctVij.BankReconcilation
        Setgrid()
        ReDim GlobalConstant.udtAccountRefArray(100, 100)
        If tmpSeriesName = "" Then tmpSeriesName = C_MS.MasterCode2Name(tmpSeriescode)
        txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol
        GlobalConstant.tmpCurrencyCode = C_MS.MasterName2Code(CompanyInfoIxdatix.CurrSymbol, 7, 0)
        GlobalConstant.tmpCurrencyConRate = 1
        txtConRate.TextBox1.Text = FormatNumber(1, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        txtConRate.TextLocked = TextLocked.LockTrue
        lblConRate.Enabled = False
        lblCurrency.Visible = ConfAcctVij.MultiCurrency : txtCurrency.Visible = ConfAcctVij.MultiCurrency
        lblConRate.Visible = ConfAcctVij.MultiCurrency : txtConRate.Visible = ConfAcctVij.MultiCurrency
        txtGSTNature.Visible = ConfGSTVij.EnableGST And CompanyInfoIxdatix.GSTType <> "VAT"
        Label5.Visible = txtGSTNature.Visible
        If Not ConfGSTVij.EnableGST Then txtGSTNature.Text = "Not Applicable"
        txtTranType.TextBox1.Text = "Regular"
        txtTranType.ListBox1.Items.AddRange(New Object() {"Regular", "PDC"})
        lblType.Visible = ConfAcctVij.PostDated : txtTranType.Visible = ConfAcctVij.PostDated
        lblPdcDate.Visible = False : txtPDCDate.Visible = False
        Select Case If(ModVchCode > 0, Vchtype, 0L)
            Case 14 : CopDupRECEIPTVch(ModVchCode)
            Case 19 : CopDupPAYMENTVch(ModVchCode)
            Case 16 : CopDupJournalVch(ModVchCode)
            Case 15 : CopDupCONTRAVch(ModVchCode)
            Case 17 : CopDupDR_NOTEVch(ModVchCode)
            Case 18 : CopDupCR_NOTEVch(ModVchCode)
            Case Else
                ' As the other voucher forms: the series' last voucher date, or today when the series is set so.
                txtDateNepali.TextDateBefore = If(C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "").VchDateSetting = 0, Date.ParseExact(C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom), "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture), Today)
                txtDateNepali.TextBox1.Text = Format(txtDateNepali.TextDateBefore, "dd-MM-yyyy")
                NewVchNumber()
        End Select
        If ModVchCode > 0 Then
            ' A modified voucher keeps its number, and its bill references are taken up for saving again.
            Dim Saved As AccountingVoucherUDT.TranHeaderDetails = C_AccVchUdt.LoadCopDupVch(ModVchCode)
            txtVchNo.TextBox1.Text = Trim(Saved.Vchno) : AutoVchNo = Saved.AutoVchNo
            ReDim MasterStuctures.OFld_Vch(20)
            LoadUdtData(Saved)
            ShowVchCurrency(Saved)
            KpBackScreen1.lblTitle.Text = Replace(KpBackScreen1.lblTitle.Text, "Add ", "Modify ")
        End If
        ReCalculate()
    End Sub

    ' The voucher number as the series numbers it: given for automatic numbering (locked), typed for manual,
    ' hidden when the series keeps no number.
    Private Sub NewVchNumber()
        Select Case C_MS.GetVchNo_Type(tmpSeriescode)
            Case 0
                Dim udtSetting As MasterService.udtVchSetting = C_MS.GetVchNumber(tmpSeriescode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
                txtVchNo.TextBox1.Text = udtSetting.VchNo
                AutoVchNo = udtSetting.AutoVchNo
                txtVchNo.Enabled = False
            Case 1
                txtVchNo.Enabled = True
            Case 2
                txtVchNo.Visible = False : lblVchno.Visible = False
        End Select
    End Sub

    ' Save: the header from the form, the grid's account lines down to the first row without an account and their
    ' bill references go to Tran1/Tran2/MasterOpening through SaveAccVoucher (the layout LoadCopDupVch reads). A saved modification closes the
    ' form, a new entry starts a blank voucher of the same series and date.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails)
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            With KpGridW1.Grid.Rows(i)
                If Len(Trim(.Cells(GrdTag_Account).Value & "")) = 0 Then Exit For
                Dim L As New AccountingVoucherUDT.TranAccBodyDetails
                L.DC_Nature = MasterDrCr2Code(.Cells(GrdTag_DC).Value & "")
                L.Mastercode1 = C_MS.MasterName2Code(.Cells(GrdTag_Account).Value & "", 2, 0)
                L.DebitAmt = KP_DoubleValue(.Cells(GrdTag_Debit).Value & "")
                L.CreditAmt = KP_DoubleValue(.Cells(GrdTag_Credit).Value & "")
                L.Narration = .Cells(GrdTag_ShortNarr).Value & ""
                L.V4 = GetInstNo(.Cells(GrdTag_InstType).Value & "")
                L.T2 = .Cells(GrdTag_InstNO).Value & ""
                L.Saleman1 = Val(.Cells(GrdTag_Saleman1).Value & "") : L.Saleman2 = Val(.Cells(GrdTag_Saleman2).Value & "") : L.Saleman3 = Val(.Cells(GrdTag_Saleman3).Value & "")
                L.SalemanMode1 = Val(.Cells(GrdTag_SalemanMode1).Value & "") : L.SalemanMode2 = Val(.Cells(GrdTag_SalemanMode2).Value & "") : L.SalemanMode3 = Val(.Cells(GrdTag_SalemanMode3).Value & "")
                L.SalemanPer1 = Val(.Cells(GrdTag_SalemanPer1).Value & "") : L.SalemanPer2 = Val(.Cells(GrdTag_SalemanPer2).Value & "") : L.SalemanPer3 = Val(.Cells(GrdTag_SalemanPer3).Value & "")
                L.SalemanAmt1 = Val(.Cells(GrdTag_SalemanAmt1).Value & "") : L.SalemanAmt2 = Val(.Cells(GrdTag_SalemanAmt2).Value & "") : L.SalemanAmt3 = Val(.Cells(GrdTag_SalemanAmt3).Value & "")
                L.SpcSalemanApplied1 = .Cells(GrdTag_SalemanApplied1).Value = True : L.SpcSalemanApplied2 = .Cells(GrdTag_SalemanApplied2).Value = True : L.SpcSalemanApplied3 = .Cells(GrdTag_SalemanApplied3).Value = True
                L.CCInfo = .Cells(GrdTag_CostCentre).Value
                Vch.GridInfo.Add(L)
            End With
        Next
        If Vch.GridInfo.Count = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Account Name S.No 1"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' The bill references of each line: row i of udtAccountRefArray, up to the first without a number.
        Dim Refs As New List(Of InventryVoucherUDT.udtMasterOpn)
        For i As Integer = 0 To Vch.GridInfo.Count - 1
            For n As Integer = 0 To UBound(GlobalConstant.udtAccountRefArray, 2)
                Dim R As InventryVoucherUDT.udtMasterOpn = GlobalConstant.udtAccountRefArray(i, n)
                If Len(Trim(R.RefNo)) = 0 Then Exit For
                R.MasterCode = Vch.GridInfo(i).Mastercode1 : R.SrNo = n + 1 : R.AccountRow = i + 1
                Refs.Add(R)
            Next
        Next
        Vch.OpnInfo = Refs.ToArray()
        Vch.SeriesCode = tmpSeriescode
        Vch.VchDate = txtDateNepali.TextDateBefore
        Vch.Vchno = Trim(txtVchNo.TextBox1.Text).PadLeft(20, " "c)   ' stored right-aligned in 20, as the other vouchers
        Vch.AutoVchNo = AutoVchNo
        Vch.amount = GridColumnTotal(KpGridW1.Grid, GrdTag_Debit)
        Vch.Narr1 = txtNarration1.TextBox1.Text
        Vch.Narr2 = txtNarration2.TextBox1.Text
        Vch.GstNature = txtGSTNature.TextBox1.Text
        Vch.CurrencyCode = GlobalConstant.tmpCurrencyCode
        Vch.CurrencyRate = GlobalConstant.tmpCurrencyConRate
        Vch.T15 = GlobalConstant.VchRemark
        Vch.V15 = ExterNalVoucherCode
        ' A post-dated voucher (type PDC) keeps its cheque's date, as the Modify side reads it back.
        Vch.PDCType = If(txtTranType.TextBox1.Text = "PDC", 1, 0)
        Vch.PDCDate = If(txtTranType.TextBox1.Text = "PDC", Date.ParseExact(txtPDCDate.TextBox1.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture), Vch.VchDate)
        cmdSave.Enabled = False
        Vch.UserName = CurrentUser
        PrintVchCheque(C_AccVchUdt.SaveAccVoucher(Vch, Vchtype, ModVchCode))
        cmdSave.Enabled = True
        If ModVchCode > 0 Then Me.Close() : Exit Sub
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            For Each c As DataGridViewCell In dr.Cells
                c.Value = Nothing
            Next
        Next
        ReDim GlobalConstant.udtAccountRefArray(100, 100)
        txtNarration1.TextBox1.Text = "" : txtNarration2.TextBox1.Text = ""
        txtVchNo.TextBox1.Text = ""
        NewVchNumber()
        ReCalculate()
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_DC)
    End Sub
    ' The voucher's type taken with Enter: PDC shows the PDC date (the voucher date to begin with), Regular hides it.
    Private Sub txtTranType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTranType.Text_KeyDown
        If e.KeyCode <> Keys.Return Then Exit Sub
        Dim Pdc As Boolean = txtTranType.TextBox1.Text = "PDC"
        If Pdc And Not txtPDCDate.Visible Then txtPDCDate.TextBox1.Text = txtDateNepali.TextBox1.Text
        lblPdcDate.Visible = Pdc : lblPdcDate.Enabled = Pdc : txtPDCDate.Visible = Pdc
    End Sub
    ' Quit closes the voucher, as the inventory voucher's Quit does.
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ' KeyPreview brings the keys here first, as in the payment/receipt twin: Escape quits (asking first unless the first row
    ' is empty; No, X and Escape on the question, 0 and 27, keep the voucher); F2, Ctrl+S and Alt+S save as the Save button.
    Private Sub FrmAccountingVch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True : e.SuppressKeyPress = True
            If Len(Trim(KpGridW1.Grid.Rows(0).Cells(GrdTag_Account).Value & "")) > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.lblTitle.Text = "Quit ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            End If
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And (e.Control Or e.Alt)) Then
            e.Handled = True : e.SuppressKeyPress = True
            If cmdSave.Enabled Then cmdSave_Click(sender, e)
        End If
    End Sub
End Class
