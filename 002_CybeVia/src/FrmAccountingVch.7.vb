' Prefills the voucher entry form from an existing voucher so it can be saved as a new one, for
' contra, debit note and credit note vouchers. Each method loads the stored header and lines
' through C_AccVchUdt.LoadCopDupVch. It copies series, date, narrations, totals and remark into
' controls and into the form's shared fields tmpSeriesName, tmpSeriescode, VchRemark,
' tmpCurrencyCode and tmpCurrencyConRate. It then sets the voucher number box from the series
' numbering type, writes grid rows by index from 0 without adding rows, and sets up the currency
' rate box. The two note methods also show or hide the GST nature field from ConfGSTVij and the
' company GST type.
Imports GALRAZO

Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

    'Increamental Value of Tag to Insert New Columns in KPGrid

#Region "   Copy or Duplicate Voucher"

#Region "   Contra"
    ''' <summary>
    ''' Fills the form for a new contra voucher from the voucher with code vchcode. The title says
    ''' "Add" because saving creates a new voucher, and the series caption names the source number.
    ''' </summary>
    Private Sub CopDupCONTRAVch(ByVal vchcode As Long)
        KpBackScreen1.lblTitle.Text = "Add Contra Voucher"

        Dim tmpVch As Long = 0
        Dim AdDetails As AccountingVoucherUDT.TranHeaderDetails = C_AccVchUdt.LoadCopDupVch(vchcode)

        'Set VchNOGlobalVariables
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(AdDetails.SeriesCode) & "  (Copy of " & AdDetails.Vchno & ") "
        ' The series name is kept because every numbering lookup below turns it back into a code
        ' with MasterSeriesName2Code and Vchtype, not with tmpSeriescode.
        tmpSeriesName = C_MS.MasterCode2Name(AdDetails.SeriesCode)
        tmpSeriescode = AdDetails.SeriesCode
        ' The text box shows the date as dd-MM-yyyy, while TextDateBefore holds the date value
        ' that GetVchNumber reads below.
        txtDateNepali.TextBox1.Text = Format(AdDetails.VchDate, "dd-MM-yyyy")
        txtDateNepali.TextDateBefore = AdDetails.VchDate
        txtNarration1.TextBox1.Text = AdDetails.Narr1
        txtNarration2.TextBox1.Text = AdDetails.Narr2
        ' Both totals start from the single header Amount. They are reset to zero further down if
        ' the voucher turns out to be cancelled.
        lblCreditAmt.Text = KPCurrencyFormat(AdDetails.Amount, 2)
        lblDebitAmt.Text = KPCurrencyFormat(AdDetails.Amount, 2)
        VchRemark = AdDetails.T15

        ' Only the label text and size are prepared here. The grid loop below decides whether
        ' lblCancel is shown; the larger size leaves room for the remark.
        If ConfGeneralVij.AskRemarkModCancel = True Then
            lblCancel.Size = New Point(650, 120)
            lblCancel.Text = "Cancelled Voucher. Remarks : " & VchRemark & "."
        Else
            lblCancel.Size = New Point(250, 50)
            lblCancel.Text = "Cancelled Voucher."
        End If

        ' Numbering type 0 disables the box and fills it now from GetVchNumber, type 1 lets the
        ' user type the number, and type 2 hides it. If the type is 0 but ModVchCode is not 0,
        ' neither inner branch matches, so the number controls keep their previous state.
        If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 0 And ModVchCode = 0 Then
            txtVchNo.Enabled = False
            txtVchNo.Visible = True
            lblVchno.Visible = True

            Dim VSet As MasterService.udtVchSetting
            ' The series code, the date as dd.MM.yyyy, the current box text and the books start
            ' date go in, and only VchNo is read from the returned setting.
            VSet = C_MS.GetVchNumber(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype), txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
            txtVchNo.TextBox1.Text = VSet.VchNo

        Else
            If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 1 Then
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True

            ElseIf C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 2 Then
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If
        End If

        ' The copy keeps the source currency and rate, shown with the configured currency
        ' decimals. The rate box is locked only when the currency name equals the company currency
        ' symbol. For example, a home-currency voucher gets a locked rate, while a foreign one
        ' leaves the rate editable.
        tmpCurrencyCode = AdDetails.CurrencyCode
        txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(tmpCurrencyCode)
        tmpCurrencyConRate = AdDetails.CurrencyRate
        txtConRate.TextDecimalLen = ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        txtConRate.TextBox1.Text = FormatNumber(tmpCurrencyConRate, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            txtConRate.TextLocked = TextLocked.LockTrue
            lblConRate.Enabled = False
        Else
            txtConRate.TextLocked = TextLocked.LockFalse
            lblConRate.Enabled = True
        End If

        'Enter Each Value in DataGrid
        For i = 0 To 99
            ' A first line with DC_Nature 0 marks the voucher as cancelled. Totals go to zero, the
            ' cancel label shows, the grid, tabs and save are disabled, the shortcut offers
            ' Activate, and no rows are filled. Because of the Exit For, this can only trigger at
            ' i = 0.
            If AdDetails.GridInfo.Item(0).DC_Nature = 0 Then
                lblCreditAmt.Text = KPCurrencyFormat(0, 2)
                lblDebitAmt.Text = KPCurrencyFormat(0, 2)
                lblCancel.Visible = True
                KpGridW1.Enabled = False
                TabControl1.Enabled = False
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
                Exit For
            End If
            ' Rows are copied until the first line with DC_Nature 0, at most 100 (0 to 99). For
            ' example, lines D, C, 0 fill rows 0 and 1 and stop at i = 2.
            If AdDetails.GridInfo.Item(i).DC_Nature = 0 Then Exit For
            ' These active-state settings repeat on every copied row. Their net effect is to undo
            ' any cancelled look once at least one line exists.
            lblCancel.Visible = False
            KpGridW1.Enabled = True
            TabControl1.Enabled = True
            cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            ' The cell gets the text from MasterCode2DrCr. The "D" test below writes DebitAmt to
            ' the Debit column, and any other value writes CreditAmt to the Credit column, so each
            ' row fills one amount column.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = MasterCode2DrCr(AdDetails.GridInfo.Item(i).DC_Nature)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value = C_MS.MasterCode2Name(AdDetails.GridInfo.Item(i).Mastercode1)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ShortNarr).Value = AdDetails.GridInfo.Item(i).Narration
            ' Only the contra copy carries the instrument type (V9 through GetInstString) and the
            ' instrument number (T2).
            KpGridW1.Grid.Rows(i).Cells(GrdTag_InstType).Value = GetInstString(AdDetails.GridInfo.Item(i).V9)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_InstNO).Value = AdDetails.GridInfo.Item(i).T2
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value = KPCurrencyFormat(AdDetails.GridInfo.Item(i).DebitAmt, 2)
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value = KPCurrencyFormat(AdDetails.GridInfo.Item(i).CreditAmt, 2)
            End If
        Next
    End Sub
#End Region


#Region "   DR_Note"
    ''' <summary>
    ''' Fills the form for a new debit note without items from voucher vchcode. The steps match the
    ''' contra copy, except it adds the GST nature, skips the instrument cells, and sets the
    ''' currency after the grid.
    ''' </summary>
    Private Sub CopDupDR_NOTEVch(ByVal vchcode As Long)
        KpBackScreen1.lblTitle.Text = "Add Dr. Note ( w/o Items )"
        '1 Load Grid with Selected Code Details
        Dim tmpVch As Long = 0
        Dim AdDetails As AccountingVoucherUDT.TranHeaderDetails = C_AccVchUdt.LoadCopDupVch(vchcode)

        'Set VchNOGlobalVariables
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(AdDetails.SeriesCode) & "  (Copy of " & AdDetails.Vchno & ") "
        tmpSeriesName = C_MS.MasterCode2Name(AdDetails.SeriesCode)
        tmpSeriescode = AdDetails.SeriesCode
        txtDateNepali.TextBox1.Text = Format(AdDetails.VchDate, "dd-MM-yyyy")
        txtDateNepali.TextDateBefore = AdDetails.VchDate
        ' The stored GST nature is copied first. The GST block after the grid then decides whether
        ' it is shown.
        txtGSTNature.TextBox1.Text = AdDetails.GstNature
        txtNarration1.TextBox1.Text = AdDetails.Narr1
        txtNarration2.TextBox1.Text = AdDetails.Narr2
        lblCreditAmt.Text = KPCurrencyFormat(AdDetails.Amount, 2)
        lblDebitAmt.Text = KPCurrencyFormat(AdDetails.Amount, 2)
        VchRemark = AdDetails.T15

        If ConfGeneralVij.AskRemarkModCancel = True Then
            lblCancel.Size = New Point(650, 120)
            lblCancel.Text = "Cancelled Voucher. Remarks : " & VchRemark & "."
        Else
            lblCancel.Size = New Point(250, 50)
            lblCancel.Text = "Cancelled Voucher."
        End If

        ' Same numbering rule as the contra copy: type 0 with ModVchCode 0 auto-fills a disabled
        ' box, 1 enables it, 2 hides it, and any other case leaves it unchanged.
        If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 0 And ModVchCode = 0 Then
            txtVchNo.Enabled = False
            txtVchNo.Visible = True
            lblVchno.Visible = True

            Dim VSet As MasterService.udtVchSetting
            VSet = C_MS.GetVchNumber(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype), txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
            txtVchNo.TextBox1.Text = VSet.VchNo

        Else
            If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 1 Then
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True

            ElseIf C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 2 Then
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If
        End If

        'Enter Each Value in DataGrid
        For i = 0 To 99
            ' Same cancelled-voucher test as the contra copy: a zero DC_Nature on the first line
            ' disables editing and leaves the grid empty.
            If AdDetails.GridInfo.Item(0).DC_Nature = 0 Then
                lblCreditAmt.Text = KPCurrencyFormat(0, 2)
                lblDebitAmt.Text = KPCurrencyFormat(0, 2)
                lblCancel.Visible = True
                KpGridW1.Enabled = False
                TabControl1.Enabled = False
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
                Exit For
            End If
            ' Copying ends at the first zero DC_Nature line. Later lines are never read, even if
            ' they hold data.
            If AdDetails.GridInfo.Item(i).DC_Nature = 0 Then Exit For
            lblCancel.Visible = False
            KpGridW1.Enabled = True
            TabControl1.Enabled = True
            cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = MasterCode2DrCr(AdDetails.GridInfo.Item(i).DC_Nature)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value = C_MS.MasterCode2Name(AdDetails.GridInfo.Item(i).Mastercode1)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ShortNarr).Value = AdDetails.GridInfo.Item(i).Narration
            ' Only the amount column matching the Dr/Cr text is written. A row whose text is not
            ' "D" takes its CreditAmt.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value = KPCurrencyFormat(AdDetails.GridInfo.Item(i).DebitAmt, 2)
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value = KPCurrencyFormat(AdDetails.GridInfo.Item(i).CreditAmt, 2)
            End If
        Next

        ' With GST disabled, the label is dimmed and the field hidden with the text "Not
        ' Applicable". With GST enabled, both are shown.
        If ConfGSTVij.EnableGST Then
            Label5.Enabled = True ' for GST Nature
            txtGSTNature.Visible = True


        Else
            Label5.Enabled = False ' for GST Nature
            txtGSTNature.Visible = False
            txtGSTNature.Text = "Not Applicable"


        End If
        ' A VAT company hides both the label and the field whatever EnableGST says, so this check
        ' overrides the block above.
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            Label5.Visible = False ' for GST Nature
            txtGSTNature.Visible = False
        End If

        ' The currency and rate are restored after the grid. The lock rule compares the shown
        ' currency name with the company currency symbol.
        tmpCurrencyCode = AdDetails.CurrencyCode
        txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(tmpCurrencyCode)
        tmpCurrencyConRate = AdDetails.CurrencyRate
        txtConRate.TextDecimalLen = ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        txtConRate.TextBox1.Text = FormatNumber(tmpCurrencyConRate, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            txtConRate.TextLocked = TextLocked.LockTrue
            lblConRate.Enabled = False
        Else
            txtConRate.TextLocked = TextLocked.LockFalse
            lblConRate.Enabled = True
        End If

    End Sub
#End Region

#Region "   CR_Note"
    ''' <summary>
    ''' Fills the form for a new credit note without items from voucher vchcode. It runs the same
    ''' steps as CopDupCR_NOTEVch's debit counterpart, CopDupDR_NOTEVch, with only the title
    ''' differing.
    ''' </summary>
    Private Sub CopDupCR_NOTEVch(ByVal vchcode As Long)
        KpBackScreen1.lblTitle.Text = "Add Cr. Note ( w/o Items )"
        '1 Load Grid with Selected Code Details
        Dim tmpVch As Long = 0
        Dim AdDetails As AccountingVoucherUDT.TranHeaderDetails = C_AccVchUdt.LoadCopDupVch(vchcode)

        'Set VchNOGlobalVariables
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(AdDetails.SeriesCode) & "  (Copy of " & AdDetails.Vchno & ") "
        tmpSeriesName = C_MS.MasterCode2Name(AdDetails.SeriesCode)
        tmpSeriescode = AdDetails.SeriesCode
        txtDateNepali.TextBox1.Text = Format(AdDetails.VchDate, "dd-MM-yyyy")
        txtDateNepali.TextDateBefore = AdDetails.VchDate
        ' The GST nature is copied here, and its visibility is set after the grid from the GST
        ' settings.
        txtGSTNature.TextBox1.Text = AdDetails.GstNature
        txtNarration1.TextBox1.Text = AdDetails.Narr1
        txtNarration2.TextBox1.Text = AdDetails.Narr2
        lblCreditAmt.Text = KPCurrencyFormat(AdDetails.Amount, 2)
        lblDebitAmt.Text = KPCurrencyFormat(AdDetails.Amount, 2)
        VchRemark = AdDetails.T15

        If ConfGeneralVij.AskRemarkModCancel = True Then
            lblCancel.Size = New Point(650, 120)
            lblCancel.Text = "Cancelled Voucher. Remarks : " & VchRemark & "."
        Else
            lblCancel.Size = New Point(250, 50)
            lblCancel.Text = "Cancelled Voucher."
        End If

        ' Same numbering rule as the other copies: only type 0 with ModVchCode 0 fetches a fresh
        ' number from GetVchNumber.
        If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 0 And ModVchCode = 0 Then
            txtVchNo.Enabled = False
            txtVchNo.Visible = True
            lblVchno.Visible = True

            Dim VSet As MasterService.udtVchSetting
            VSet = C_MS.GetVchNumber(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype), txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
            txtVchNo.TextBox1.Text = VSet.VchNo

        Else
            If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 1 Then
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True

            ElseIf C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 2 Then
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If
        End If

        'Enter Each Value in DataGrid
        For i = 0 To 99
            ' A first line with DC_Nature 0 shows the voucher as cancelled: totals zeroed, editing
            ' and save disabled, and the shortcut set to Activate.
            If AdDetails.GridInfo.Item(0).DC_Nature = 0 Then
                lblCreditAmt.Text = KPCurrencyFormat(0, 2)
                lblDebitAmt.Text = KPCurrencyFormat(0, 2)
                lblCancel.Visible = True
                KpGridW1.Enabled = False
                TabControl1.Enabled = False
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
                Exit For
            End If
            ' Lines are read in order until a zero DC_Nature or row 99, whichever comes first.
            If AdDetails.GridInfo.Item(i).DC_Nature = 0 Then Exit For
            lblCancel.Visible = False
            KpGridW1.Enabled = True
            TabControl1.Enabled = True
            cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = MasterCode2DrCr(AdDetails.GridInfo.Item(i).DC_Nature)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value = C_MS.MasterCode2Name(AdDetails.GridInfo.Item(i).Mastercode1)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ShortNarr).Value = AdDetails.GridInfo.Item(i).Narration
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value = KPCurrencyFormat(AdDetails.GridInfo.Item(i).DebitAmt, 2)
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value = KPCurrencyFormat(AdDetails.GridInfo.Item(i).CreditAmt, 2)
            End If
        Next

        ' GST off dims the label and hides the field with "Not Applicable"; GST on shows them.
        If ConfGSTVij.EnableGST Then
            Label5.Enabled = True ' for GST Nature
            txtGSTNature.Visible = True


        Else
            Label5.Enabled = False ' for GST Nature
            txtGSTNature.Visible = False
            txtGSTNature.Text = "Not Applicable"


        End If
        ' A VAT-type company always hides the GST nature label and field, whatever the EnableGST
        ' branch did.
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            Label5.Visible = False ' for GST Nature
            txtGSTNature.Visible = False
        End If

        ' The rate box is editable only for a currency other than the company's own symbol. Its
        ' decimals come from the multi-currency configuration.
        tmpCurrencyCode = AdDetails.CurrencyCode
        txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(tmpCurrencyCode)
        tmpCurrencyConRate = AdDetails.CurrencyRate
        txtConRate.TextDecimalLen = ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        txtConRate.TextBox1.Text = FormatNumber(tmpCurrencyConRate, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            txtConRate.TextLocked = TextLocked.LockTrue
            lblConRate.Enabled = False
        Else
            txtConRate.TextLocked = TextLocked.LockFalse
            lblConRate.Enabled = True
        End If

    End Sub
#End Region

#End Region


End Class
