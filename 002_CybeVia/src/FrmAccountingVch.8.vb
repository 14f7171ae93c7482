' Fills the accounting voucher form from an existing voucher so that it can be saved as a new
' payment or receipt entry. Each routine loads the stored header and detail rows through
' C_AccVchUdt.LoadCopDupVch. It then copies them into the header controls, the form fields
' tmpSeriesName and tmpSeriescode, the shared GlobalConstant currency and remark values, and the
' KpGridW1 rows. The numbering mode of the loaded series decides whether a fresh voucher number is
' fetched, typed by the user or hidden. A first detail row with DC_Nature 0 marks the source as
' cancelled, and the grid, tabs and save button are then disabled instead of rows being copied.
Imports GALRAZO

Partial Public Class FrmAccountingVch
    Inherits Form



#Region "Copy Dublicate"
    ''' <summary>
    ''' Prepares the form to add a payment voucher copied from the voucher with code vchcode. The
    ''' header, the settings-driven visibility and up to 100 grid rows are all written here. Rows(i)
    ''' is indexed directly, so the grid needs a row at each index that gets filled.
    ''' </summary>
    Private Sub CopDupPAYMENTVch(ByVal vchcode As Long)
        KpBackScreen1.lblTitle.Text = "Add Payment Voucher"

        Dim tmpBankCashAc As Long = 0

        Dim udtTran As AccountingVoucherUDT.TranHeaderDetails

        udtTran = C_AccVchUdt.LoadCopDupVch(vchcode)
        ' The caption joins the series name, resolved from its code, with the source number. For
        ' example, a Vchno of 45 ends the caption with "(Copy of 45)".
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(udtTran.SeriesCode) & "  (Copy of " & udtTran.Vchno & ") "
        ' tmpSeriesName feeds MasterSeriesName2Code in the numbering block below, so it must be
        ' set before that block runs.
        tmpSeriesName = C_MS.MasterCode2Name(udtTran.SeriesCode)
        tmpSeriescode = udtTran.SeriesCode

        Me.txtDateNepali.TextBox1.Text = Format(udtTran.VchDate, "dd-MM-yyyy")
        ' TextDateBefore holds the date as a value. GetVchNumber later reads it as dd.MM.yyyy, so
        ' both the shown text and this value are set.
        Me.txtDateNepali.TextDateBefore = udtTran.VchDate
        Me.txtGSTNature.TextBox1.Text = udtTran.GstNature
        Me.txtNarration1.TextBox1.Text = udtTran.Narr1
        Me.txtNarration2.TextBox1.Text = udtTran.Narr2

        ' Both totals start at the stored Amount. They are reset to zero below if the source turns
        ' out to be cancelled.
        Me.lblCreditAmt.Text = GlobalConstant.KPCurrencyFormat(udtTran.Amount, 2)
        Me.lblDebitAmt.Text = GlobalConstant.KPCurrencyFormat(udtTran.Amount, 2)

        ' The remark goes into a shared global, so any code reading GlobalConstant.VchRemark after
        ' this call sees the copied voucher's remark.
        GlobalConstant.VchRemark = udtTran.T15

        ' With remarks on cancel enabled, the cancel label is enlarged to fit the remark text;
        ' otherwise it shows a short fixed message. The label is only made visible if the grid
        ' loop finds a cancelled source.
        If GlobalConstant.ConfGeneralVij.AskRemarkModCancel = True Then
            Me.lblCancel.Size = New Point(650, 120)
            Me.lblCancel.Text = "Cancelled Voucher. Remarks : " & GlobalConstant.VchRemark & "."
        Else
            Me.lblCancel.Size = New Point(250, 50)
            Me.lblCancel.Text = "Cancelled Voucher."
        End If


        ' PDCType 0 means a regular entry, whose PDC date simply mirrors the voucher date. Any
        ' other value restores the stored post-dated date.
        If udtTran.PDCType = 0 Then
            txtTranType.TextBox1.Text = "Regular"
            txtPDCDate.TextBox1.Text = Format(udtTran.VchDate, "dd-MM-yyyy")
            lblPdcDate.Enabled = False
            lblPdcDate.Visible = False
        Else
            txtTranType.TextBox1.Text = "PDC"
            txtPDCDate.TextBox1.Text = Format(udtTran.PDCDate, "dd-MM-yyyy")
            txtPDCDate.Visible = True
            lblPdcDate.Enabled = True
            lblPdcDate.Visible = True
        End If
        ' The PostDated setting is checked after the PDCType choice and overrides it. When the
        ' setting is off, the type text is forced to Regular and the PDC controls are hidden, but
        ' the PDC date text keeps whatever was set above.
        If GlobalConstant.ConfAcctVij.PostDated = False Then
            txtTranType.TextBox1.Text = "Regular"
            txtPDCDate.Visible = False
            lblPdcDate.Enabled = False
            lblPdcDate.Visible = False
        Else
            txtPDCDate.Visible = True
            lblPdcDate.Enabled = True
            lblPdcDate.Visible = True
        End If

        ' Currency
        GlobalConstant.tmpCurrencyCode = udtTran.CurrencyCode

        ' The currency code and rate are placed in shared globals first, and the controls are then
        ' filled from those globals.
        Me.txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.tmpCurrencyCode)
        GlobalConstant.tmpCurrencyConRate = udtTran.CurrencyRate

        ' Round the Conv. Rate
        Me.txtConRate.TextDecimalLen = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        ' The rate is rounded to the configured currency decimals. For example, with 2 decimals a
        ' rate of 1.6 is shown as 1.60.
        Me.txtConRate.TextBox1.Text = FormatNumber(GlobalConstant.tmpCurrencyConRate, GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

        ' When the currency name matches the company's own currency symbol, the conversion rate is
        ' locked. Any other currency leaves it editable.
        If Me.txtCurrency.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.CurrSymbol Then
            Me.txtConRate.TextLocked = TextLocked.LockTrue
            Me.lblConRate.Enabled = False
        Else
            Me.txtConRate.TextLocked = TextLocked.LockFalse
            Me.lblConRate.Enabled = True
        End If

        ' The GST nature field appears only when GST is enabled. A VAT company hides the field and
        ' its label even when GST is enabled.
        If GlobalConstant.ConfGSTVij.EnableGST = True Then
            Label5.Enabled = True
            txtGSTNature.Visible = True
        Else
            Label5.Enabled = False
            txtGSTNature.Visible = False
        End If

        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            Label5.Visible = False
            txtGSTNature.Visible = False
        End If

        ' Numbering mode of the series. Mode 0 with ModVchCode 0 fetches the next number and locks
        ' the box, mode 1 lets the user type the number, and mode 2 hides it. Any other value
        ' leaves the controls as they were.
        If (C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 0) And (ModVchCode = 0) Then
            Me.txtVchNo.Enabled = False
            Me.txtVchNo.Visible = True
            Me.lblVchno.Visible = True
            ' GetVchNumber receives the series code, the voucher date as dd.MM.yyyy, the current
            ' box text and the books-from value. The VchNo it returns replaces the number shown in
            ' the box.
            Dim udtSetting As MasterService.udtVchSetting = C_MS.GetVchNumber(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype), Me.txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), Me.txtVchNo.TextBox1.Text, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
            Me.txtVchNo.TextBox1.Text = udtSetting.VchNo
        ElseIf (C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 1) Then
            Me.txtVchNo.Enabled = True
            Me.txtVchNo.Visible = True
            Me.lblVchno.Visible = True
        ElseIf (C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 2) Then
            Me.txtVchNo.Visible = False
            Me.lblVchno.Visible = False
        End If


        Dim i As Integer = 0
        ' Up to 100 detail rows are copied. The loop ends early at the first row whose DC_Nature
        ' is 0, which marks the end of the stored rows.
        For i = 0 To 99
            ' Only row 0 is tested here, so this branch either fires on the first pass or never.
            ' If the first row has DC_Nature 0, the source is shown as cancelled: totals are
            ' zeroed, the grid, tabs and save are disabled, and the shortcut offers Activate.
            If udtTran.GridInfo(0).DC_Nature = 0 Then
                lblCreditAmt.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                lblDebitAmt.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                Me.lblCancel.Visible = True
                Me.KpGridW1.Enabled = False
                Me.TabControl1.Enabled = False
                Me.cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
                Exit For
            Else
                ' For example, if rows 0 to 2 have a non-zero DC_Nature and row 3 has 0, grid rows
                ' 0 to 2 are filled and the loop stops at i = 3.
                If (udtTran.GridInfo(i).DC_Nature = 0) Then
                    Exit For


                Else
                    ' Each filled row re-enables the controls and sets the shortcut to Cancel.
                    ' This clears any cancelled state left on the form from an earlier load.
                    Me.lblCancel.Visible = False
                    Me.KpGridW1.Enabled = True
                    Me.TabControl1.Enabled = True
                    Me.cmdSave.Enabled = True
                    KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

                    ' Keeps the account code of the first filled row only; later rows do not
                    ' change it.
                    If (tmpBankCashAc = 0) Then
                        tmpBankCashAc = udtTran.GridInfo(i).MasterCode1

                    End If

                    ' The D/C cell is written first because the amount column chosen below depends
                    ' on reading this cell back.
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = GlobalConstant.MasterCode2DrCr(udtTran.GridInfo(i).DC_Nature)
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value = C_MS.MasterCode2Name(udtTran.GridInfo(i).MasterCode1)
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ShortNarr).Value = udtTran.GridInfo(i).Narration
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_InstType).Value = GetInstString(CLng(udtTran.GridInfo(i).V4))
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_InstNO).Value = udtTran.GridInfo(i).T2

                    ' Only the amount for the row's own side is written. Any row whose D/C text is
                    ' not D gets its credit amount.
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                        Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value = GlobalConstant.KPCurrencyFormat(udtTran.GridInfo(i).DebitAmt, 2)
                    Else
                        Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value = GlobalConstant.KPCurrencyFormat(udtTran.GridInfo(i).CreditAmt, 2)
                    End If

                    ' Each row has three salesman slots, each with a name, mode, percentage,
                    ' amount and applied flag, and all are copied as stored.
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = udtTran.GridInfo(i).Saleman1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = udtTran.GridInfo(i).Saleman2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = udtTran.GridInfo(i).Saleman3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = udtTran.GridInfo(i).SalemanMode1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = udtTran.GridInfo(i).SalemanMode2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = udtTran.GridInfo(i).SalemanMode3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = udtTran.GridInfo(i).SalemanPer1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = udtTran.GridInfo(i).SalemanPer2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = udtTran.GridInfo(i).SalemanPer3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = udtTran.GridInfo(i).SalemanAmt1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = udtTran.GridInfo(i).SalemanAmt2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = udtTran.GridInfo(i).SalemanAmt3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = udtTran.GridInfo(i).SpcSalemanApplied1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = udtTran.GridInfo(i).SpcSalemanApplied2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = udtTran.GridInfo(i).SpcSalemanApplied3

                End If
            End If
        Next

        ' After the rows are copied, tmpGstNature is set to the non-GST text, whatever nature was
        ' loaded into txtGSTNature.
        tmpGstNature = "Not Applicable/Non-GST"


    End Sub
    ''' <summary>
    ''' Does the same job as the payment routine, but for a receipt voucher. Here the numbering
    ''' block runs before PDC handling, and PostDated is checked only for post-dated sources.
    ''' </summary>
    Private Sub CopDupRECEIPTVch(ByVal vchcode As Long)

        KpBackScreen1.lblTitle.Text = "Add Receipt Voucher"

        Dim tmpBankCashAc As Long = 0

        Dim udtTran As AccountingVoucherUDT.TranHeaderDetails

        udtTran = C_AccVchUdt.LoadCopDupVch(vchcode)
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(udtTran.SeriesCode) & "  (Copy of " & udtTran.Vchno & ") "
        tmpSeriesName = C_MS.MasterCode2Name(udtTran.SeriesCode)
        tmpSeriescode = udtTran.SeriesCode

        Me.txtDateNepali.TextBox1.Text = Format(udtTran.VchDate, "dd-MM-yyyy")
        Me.txtDateNepali.TextDateBefore = udtTran.VchDate
        Me.txtGSTNature.TextBox1.Text = udtTran.GstNature
        Me.txtNarration1.TextBox1.Text = udtTran.Narr1
        Me.txtNarration2.TextBox1.Text = udtTran.Narr2


        Me.lblCreditAmt.Text = GlobalConstant.KPCurrencyFormat(udtTran.Amount, 2)
        Me.lblDebitAmt.Text = GlobalConstant.KPCurrencyFormat(udtTran.Amount, 2)

        GlobalConstant.VchRemark = udtTran.T15

        If GlobalConstant.ConfGeneralVij.AskRemarkModCancel = True Then
            Me.lblCancel.Size = New Point(650, 120)
            Me.lblCancel.Text = "Cancelled Voucher. Remarks : " & GlobalConstant.VchRemark & "."
        Else
            Me.lblCancel.Size = New Point(250, 50)
            Me.lblCancel.Text = "Cancelled Voucher."
        End If


        ' Numbering follows the same three modes as the payment copy, with an automatic number
        ' fetched only when ModVchCode is 0.
        If (C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 0) And (ModVchCode = 0) Then
            Me.txtVchNo.Enabled = False
            Me.txtVchNo.Visible = True
            Me.lblVchno.Visible = True
            Dim udtSetting As MasterService.udtVchSetting = C_MS.GetVchNumber(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype), Me.txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), Me.txtVchNo.TextBox1.Text, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
            Me.txtVchNo.TextBox1.Text = udtSetting.VchNo
        ElseIf (C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 1) Then
            Me.txtVchNo.Enabled = True
            Me.txtVchNo.Visible = True
            Me.lblVchno.Visible = True
        ElseIf (C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 2) Then
            Me.txtVchNo.Visible = False
            Me.lblVchno.Visible = False
        End If

        ' When the type box is hidden, Regular and the voucher date are written as defaults. The
        ' PDCType check below then overwrites both.
        If Me.txtTranType.Visible = False Then
            txtTranType.TextBox1.Text = "Regular"
            txtPDCDate.TextBox1.Text = Format(udtTran.VchDate, "dd-MM-yyyy")
        End If

        If udtTran.PDCType = 0 Then
            txtTranType.TextBox1.Text = "Regular"
            txtPDCDate.TextBox1.Text = Format(udtTran.VchDate, "dd-MM-yyyy")
        Else
            txtTranType.TextBox1.Text = "PDC"
            txtPDCDate.TextBox1.Text = Format(udtTran.PDCDate, "dd-MM-yyyy")

            ' When the PostDated setting is off, the type and PDC date controls are hidden but
            ' their text is kept. For regular sources, this block is skipped and the controls'
            ' visibility is left unchanged.
            If GlobalConstant.ConfAcctVij.PostDated = False Then
                lblType.Visible = False
                txtTranType.Visible = False
                lblPdcDate.Visible = False
                txtPDCDate.Visible = False
            Else
                txtPDCDate.Visible = True
                lblPdcDate.Enabled = True
                lblPdcDate.Visible = True
            End If

        End If

        'GST Implimentation

        If GlobalConstant.ConfGSTVij.EnableGST = True Then
            Label5.Enabled = True
            txtGSTNature.Visible = True
        Else
            Label5.Enabled = False
            txtGSTNature.Visible = False
            ' With GST off, the control's own Text is set to Not Applicable, while the inner
            ' TextBox1 keeps the loaded GST nature.
            txtGSTNature.Text = "Not Applicable"
        End If
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            Label5.Visible = False
            txtGSTNature.Visible = False
        End If

        ' Currency
        GlobalConstant.tmpCurrencyCode = udtTran.CurrencyCode

        Me.txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.tmpCurrencyCode)
        GlobalConstant.tmpCurrencyConRate = udtTran.CurrencyRate

        ' Round the Conv. Rate
        Me.txtConRate.TextDecimalLen = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        Me.txtConRate.TextBox1.Text = FormatNumber(GlobalConstant.tmpCurrencyConRate, GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

        ' As in the payment copy, the home currency locks the rate and any other currency leaves
        ' it editable.
        If Me.txtCurrency.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.CurrSymbol Then
            Me.txtConRate.TextLocked = TextLocked.LockTrue
            Me.lblConRate.Enabled = False
        Else
            Me.txtConRate.TextLocked = TextLocked.LockFalse
            Me.lblConRate.Enabled = True
        End If


        ' Row copying matches the payment routine. A cancelled first row disables the form;
        ' otherwise rows are filled until the first DC_Nature of 0 or until 100 rows.
        Dim i As Integer = 0
        For i = 0 To 99
            If udtTran.GridInfo(0).DC_Nature = 0 Then
                lblCreditAmt.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                lblDebitAmt.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                Me.lblCancel.Visible = True
                Me.KpGridW1.Enabled = False
                Me.TabControl1.Enabled = False
                Me.cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
                Exit For
            Else
                If (udtTran.GridInfo(i).DC_Nature = 0) Then
                    Exit For


                Else
                    Me.lblCancel.Visible = False
                    Me.KpGridW1.Enabled = True
                    Me.TabControl1.Enabled = True
                    Me.cmdSave.Enabled = True

                    KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

                    If tmpBankCashAc = 0 Then
                        tmpBankCashAc = udtTran.GridInfo(i).MasterCode1
                    End If

                    ' D/C is written before the amount because the debit or credit column below is
                    ' chosen by reading this cell back.
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = GlobalConstant.MasterCode2DrCr(udtTran.GridInfo(i).DC_Nature)
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value = C_MS.MasterCode2Name(udtTran.GridInfo(i).MasterCode1)
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ShortNarr).Value = udtTran.GridInfo(i).Narration
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_InstType).Value = GetInstString(CLng(udtTran.GridInfo(i).V4))
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_InstNO).Value = udtTran.GridInfo(i).T2

                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                        Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value = GlobalConstant.KPCurrencyFormat(udtTran.GridInfo(i).DebitAmt, 2)
                    Else
                        Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value = GlobalConstant.KPCurrencyFormat(udtTran.GridInfo(i).CreditAmt, 2)
                    End If

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = udtTran.GridInfo(i).Saleman1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = udtTran.GridInfo(i).Saleman2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = udtTran.GridInfo(i).Saleman3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = udtTran.GridInfo(i).SalemanMode1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = udtTran.GridInfo(i).SalemanMode2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = udtTran.GridInfo(i).SalemanMode3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = udtTran.GridInfo(i).SalemanPer1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = udtTran.GridInfo(i).SalemanPer2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = udtTran.GridInfo(i).SalemanPer3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = udtTran.GridInfo(i).SalemanAmt1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = udtTran.GridInfo(i).SalemanAmt2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = udtTran.GridInfo(i).SalemanAmt3

                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = udtTran.GridInfo(i).SpcSalemanApplied1
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = udtTran.GridInfo(i).SpcSalemanApplied2
                    Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = udtTran.GridInfo(i).SpcSalemanApplied3

                End If
            End If
        Next

    End Sub
#End Region


#Region "Grid Tags"

#End Region

End Class
