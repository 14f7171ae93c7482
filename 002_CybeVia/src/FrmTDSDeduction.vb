' Builds and edits a grid of TDS deduction rows for one supplier account, using account codes,
' amounts and a voucher date that the caller puts in the public fields before the form loads. On
' load, the form looks up the TDS account, the payee category and the rate configuration, fills
' the first row from the expense amount, and adds a second row when the global final amount is
' larger than that expense. It then places total labels under the amount columns. Keystrokes in
' the grid open floating editors over the current cell, such as txtRefNo, txtNumber or txtDate,
' and set the shared EnterKey_NotValid flag. When Enter is pressed in the number editor, the value
' goes back into the grid, the tax cells of that row are recomputed, the cursor moves to the next
' visible column, and ReCalculate refreshes the totals shown below the grid.
Imports GALRAZO
Public Class FrmTDSDeduction
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Inputs the caller sets before showing the form, because the Load handler reads them at once.
    ''' SurAcc_Code picks the payee category, SurAcc_Name is shown in the heading and used to find
    ''' the account's PAN, ExpAcc_Code picks the TDS account, and Exp_Amt and Vch_Date seed the
    ''' first grid row.
    ''' </summary>
    Public SurAcc_Code As Long
    Public SurAcc_Name As String
    Public Vch_Date As String
    Public ExpAcc_Code As Long
    Public Exp_Amt As Long
    Public TDS_Amt As Long
    Public ModifyVchCode As Long
    ''' <summary>
    ''' Set during Load: TDSACC comes from ExpAcc_Code, and PayeeCategory comes from SurAcc_Code.
    ''' Together they select the rate record held in ss.
    ''' </summary>
    Dim TDSACC As Long
    Dim PayeeCategory As Long
    ''' <summary>
    ''' Rate configuration for the TDS account and payee category. Load reads TDSWithPANPer or
    ''' TDSWithoutPANPer from it, depending on whether the supplier account has a PAN.
    ''' </summary>
    Dim ss As MasterService.udtTDSTCSConfig
    ''' <summary>
    ''' Column indexes that every handler uses to address grid cells and to decide which floating
    ''' editor to open. The Load handler names, sizes and aligns the grid's nine columns through
    ''' these indexes.
    ''' </summary>
    Dim GrdTag_Refno As Integer
    Dim GrdTag_ExpAmt As Integer
    Dim GrdTag_TDSDate As Integer
    Dim GrdTag_ExpDate As Integer
    Dim GrdTag_TdsPer As Integer
    Dim GrdTag_TDSAmt As Integer
    Dim GrdTag_SurPer As Integer
    Dim GrdTag_SurAmt As Integer
    Dim GrdTag_TotalTax As Integer

    ''' <summary>
    ''' Sets up the columns, fills up to two rows with computed tax, writes the footer totals, lines
    ''' the footer labels up under their columns, and finally loads any voucher being modified. The
    ''' grid must already have a current row and rows 0 and 1, because those are addressed directly.
    ''' </summary>
    Private Sub FrmTDSDeduction_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim v_drow As DataGridViewRow
        With KpGridW1.Grid

            ' Fixes the grid at nine columns before any index below is used. A GrdTag value
            ' outside 0 to 8 would fail here.
            .ColumnCount = 9
            .Columns(GrdTag_Refno).Name = "Ref. No."
            .Columns(GrdTag_ExpAmt).Name = "Expense Amt."
            .Columns(GrdTag_TDSDate).Name = "TDS Ded. On"
            .Columns(GrdTag_ExpDate).Name = "Expense Date"
            .Columns(GrdTag_TdsPer).Name = "TDS %"
            .Columns(GrdTag_TDSAmt).Name = "TDS Amt."
            .Columns(GrdTag_SurPer).Name = "Sur. %"
            .Columns(GrdTag_SurAmt).Name = "Sur. Amt."
            .Columns(GrdTag_TotalTax).Name = "Total Tax"
            .Columns(GrdTag_Refno).Width = 100
            .Columns(GrdTag_ExpAmt).Width = 120
            .Columns(GrdTag_TDSDate).Width = 120
            .Columns(GrdTag_ExpDate).Width = 120
            .Columns(GrdTag_TdsPer).Width = 80
            .Columns(GrdTag_TDSAmt).Width = 120
            .Columns(GrdTag_SurPer).Width = 80
            .Columns(GrdTag_SurAmt).Width = 100
            .Columns(GrdTag_TotalTax).Width = 120

            ' The reference number is left-aligned, the two dates are centred, and the amount and
            ' percentage columns are right-aligned so their decimals line up.
            .Columns(GrdTag_Refno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(GrdTag_ExpAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_TDSDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(GrdTag_ExpDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(GrdTag_TdsPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_TDSAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_SurPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_SurAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(GrdTag_TotalTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Each footer label is moved so its left edge matches the column's cell, offset by the
            ' grid control's own Left, so the label sits under that column. The position is set
            ' again near the end, after the widths are reset.
            lblExpAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ExpAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblExpAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ExpAmt, KpGridW1.Grid.CurrentRow.Index, False).Width

            lblTDSAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TDSAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblTDSAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TDSAmt, KpGridW1.Grid.CurrentRow.Index, False).Width

            lblSurAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblSurAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Width

            lblTotalAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblTotalAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Width

            ' The surcharge columns and their total label are hidden, but their cells still get 0
            ' below, so the totals that add the surcharge amount still work.
            .Columns(GrdTag_SurPer).Visible = False
            .Columns(GrdTag_SurAmt).Visible = False
            lblSurAmt.Visible = False

            ' Gives each row header a 1-based number, so row 0 shows as 1.
            For Each v_drow In KpGridW1.Grid.Rows
                v_drow.HeaderCell.Value = String.Format("{0}", v_drow.Index + 1)
            Next

            Dim c As Double

            Label2.Text = "TDS Deduction Details for the Account : " & SurAcc_Name
            ' Derives TDSACC from the expense account and PayeeCategory from the supplier account.
            ' The TDS account name is shown in both parts of txtTDSAccCategory.
            TDSACC = GlobalConstant.C_MS.MasterCode2TDSAccount(ExpAcc_Code)
            PayeeCategory = GlobalConstant.C_MS.MasterCode2PayeeCategory(SurAcc_Code)
            txtTDSAccCategory.ListBox1.Text = GlobalConstant.C_MS.MasterCode2Name(TDSACC)
            txtTDSAccCategory.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(TDSACC)
            ' The rates in ss are fetched once here. Any later change to the TDS account text does
            ' not refresh them within this handler.
            ss = GlobalConstant.C_MS.GetTDSTCSDetails(TDSACC, PayeeCategory)

            ' Row 0 covers the expense amount passed in by the caller. The reference number starts
            ' empty, so pressing Enter on it opens the reference editor.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = ""
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value = GlobalConstant.KPCurrencyFormat(Exp_Amt, 2)
            ' The deduction date and the expense date both start as the voucher date.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSDate).Value = Vch_Date
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpDate).Value = Vch_Date
            ' The rate depends on whether the supplier account, found by name, has a non-blank
            ' PAN. For example, with a PAN and TDSWithPANPer = 1, an Exp_Amt of 100000 shows 1.00
            ' here and 1000.00 as the TDS amount.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TdsPer).Value = GlobalConstant.KPCurrencyFormat(IIf(Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(GlobalConstant.C_MS.MasterName2Code(SurAcc_Name, MasterService.MasterType.Account, 0)))) > 0, ss.TDSWithPANPer, ss.TDSWithoutPANPer), 2)

            ' The PAN lookup is repeated for each cell. The branch chosen must match the rate
            ' written just above, or the amount and the percentage in the row would disagree.
            If Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(GlobalConstant.C_MS.MasterName2Code(SurAcc_Name, MasterService.MasterType.Account, 0)))) > 0 Then
                KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value = GlobalConstant.KPCurrencyFormat(Exp_Amt * ss.TDSWithPANPer / 100, 2)
            Else
                KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value = GlobalConstant.KPCurrencyFormat(Exp_Amt * ss.TDSWithoutPANPer / 100, 2)
            End If

            ' Surcharge starts at zero in both percentage and amount, so the total tax for the row
            ' equals its TDS amount.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)


            ' The total tax is computed with the same PAN-based rate as the TDS amount, since the
            ' surcharge added is zero.
            If Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(GlobalConstant.C_MS.MasterName2Code(SurAcc_Name, MasterService.MasterType.Account, 0)))) > 0 Then
                KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(Exp_Amt * ss.TDSWithPANPer / 100, 2)
            Else
                KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(Exp_Amt * ss.TDSWithoutPANPer / 100, 2)
            End If

            ' The footer labels first hold only the row-0 values. The block further down adds row
            ' 1 on top of them.
            lblExpAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value, 2)
            lblTDSAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value, 2)
            lblSurAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value, 2)
            lblTotalAmount.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value, 2)

            ' c is the part of GlobalConstant.TDS_FinalAmount that is above this expense. A final
            ' amount of 0 means there is no extra part. For example, with a final amount of 150000
            ' and an Exp_Amt of 100000, c is 50000.
            If GlobalConstant.TDS_FinalAmount = 0 Then c = 0 Else c = GlobalConstant.TDS_FinalAmount - Exp_Amt

            ' The second row is filled only when the final amount is larger than the expense. When
            ' it is equal or smaller, c is zero or negative and row 1 is left as it was.
            If c > 0 Then

                ' Row 1 repeats the row-0 setup using c instead of Exp_Amt. For example, with c =
                ' 50000 and a rate of 2, it shows a TDS amount and a total tax of 1000.00.
                KpGridW1.Grid.Rows(1).Cells(GrdTag_Refno).Value = ""
                KpGridW1.Grid.Rows(1).Cells(GrdTag_ExpAmt).Value = GlobalConstant.KPCurrencyFormat(c, 2)
                KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSDate).Value = Vch_Date
                KpGridW1.Grid.Rows(1).Cells(GrdTag_ExpDate).Value = Vch_Date
                ' Uses the same PAN test and rates as row 0, so both rows carry the same TDS %.
                KpGridW1.Grid.Rows(1).Cells(GrdTag_TdsPer).Value = GlobalConstant.KPCurrencyFormat(IIf(Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(GlobalConstant.C_MS.MasterName2Code(SurAcc_Name, MasterService.MasterType.Account, 0)))) > 0, ss.TDSWithPANPer, ss.TDSWithoutPANPer), 2)

                If Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(GlobalConstant.C_MS.MasterName2Code(SurAcc_Name, MasterService.MasterType.Account, 0)))) > 0 Then
                    KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSAmt).Value = GlobalConstant.KPCurrencyFormat(c * ss.TDSWithPANPer / 100, 2)
                Else
                    KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSAmt).Value = GlobalConstant.KPCurrencyFormat(c * ss.TDSWithoutPANPer / 100, 2)
                End If

                KpGridW1.Grid.Rows(1).Cells(GrdTag_SurPer).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(1).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)


                If Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(GlobalConstant.C_MS.MasterName2Code(SurAcc_Name, MasterService.MasterType.Account, 0)))) > 0 Then
                    KpGridW1.Grid.Rows(1).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(c * ss.TDSWithPANPer / 100, 2)
                Else
                    KpGridW1.Grid.Rows(1).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(c * ss.TDSWithoutPANPer / 100, 2)
                End If

            End If

            ' The unary plus turns the label text back into a number, and row 1's value is added
            ' to it. The label then holds the sum of both rows, for example 100000 + 50000 =
            ' 150000.00.
            lblExpAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_ExpAmt).Value + +lblExpAmt.Text, 2)
            lblTDSAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSAmt).Value + +lblTDSAmt.Text, 2)
            lblSurAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_SurAmt).Value + +lblSurAmt.Text, 2)
            lblTotalAmount.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_TotalTax).Value + +lblTotalAmount.Text, 2)

            ' Each footer label takes the full column width rather than the displayed cell width,
            ' and its position is then set again from the cell rectangle.
            lblExpAmt.Width = KpGridW1.Grid.Columns(GrdTag_ExpAmt).Width
            lblTDSAmt.Width = KpGridW1.Grid.Columns(GrdTag_TDSAmt).Width
            lblSurAmt.Width = KpGridW1.Grid.Columns(GrdTag_SurAmt).Width
            lblTotalAmount.Width = KpGridW1.Grid.Columns(GrdTag_TotalTax).Width

            lblExpAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ExpAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblTDSAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TDSAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblSurAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblTotalAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left

            '----------------------------------
            'MODIFY VOUCHER
            '----------------------------------
            LoadModifyVch()

        End With
    End Sub

    ''' <summary>
    ''' Handles keys in the grid. Pressing Enter on an empty cell opens the editor suited to that
    ''' column over the cell. Any other key, including Enter on a filled cell, leads to the default
    ''' branch. There, Enter moves to the next visible column, and every key that reaches that
    ''' branch reruns ReCalculate.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        With KpGridW1.Grid
            'For Refno
            If .CurrentCell.ColumnIndex = GrdTag_Refno And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_Refno).Value) = 0 Then
                ' Sets the shared EnterKey_NotValid flag and suppresses the Enter keystroke, so
                ' the grid does not act on this Enter itself.
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtRefNo.TextBox1.Text = ""
                txtRefNo.TextBox1.SelectionStart = 1
                ' The editor is placed over the current cell's displayed rectangle, offset by the
                ' grid control's Left and Top, and given the cell's width so it covers the cell.
                txtRefNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtRefNo.Visible = True
                txtRefNo.Focus()
                ' The text is cleared again after Focus, so whatever the focus change put into the
                ' box is removed before the space is sent.
                txtRefNo.TextBox1.Text = ""
                txtRefNo.TextBox1.SelectionStart = 1
                ' Queues a space keystroke, which goes to the control that has just received
                ' focus, the reference editor.
                SendKeys.Send(" ")
            ' The expense amount column opens the numeric editor. The later numeric columns (TDS
            ' %, TDS amount, surcharge %, surcharge amount, total) follow the same steps.
            ElseIf .CurrentCell.ColumnIndex = GrdTag_ExpAmt And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_ExpAmt).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ' Both date columns share txtDate, and only the cell the editor covers differs between
            ' them.
            ElseIf .CurrentCell.ColumnIndex = GrdTag_TDSDate And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_TDSDate).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtDate.TextBox1.Text = ""
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = ""
                txtDate.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf .CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_ExpDate).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtDate.TextBox1.Text = ""
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = ""
                txtDate.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ' TDS % uses the same numeric editor. Its Enter handler recomputes the row's TDS
            ' amount from this percentage.
            ElseIf .CurrentCell.ColumnIndex = GrdTag_TdsPer And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_TdsPer).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf .CurrentCell.ColumnIndex = GrdTag_TDSAmt And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf .CurrentCell.ColumnIndex = GrdTag_SurPer And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_SurPer).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf .CurrentCell.ColumnIndex = GrdTag_SurAmt And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_SurAmt).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf .CurrentCell.ColumnIndex = GrdTag_TotalTax And e.KeyCode = Keys.Enter And Len(.Rows(.CurrentRow.Index).Cells(GrdTag_TotalTax).Value) = 0 Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            Else
                ' Move to the first visible cell to the right of the current one in the same row.
                ' If none is found, v_NextColumn keeps the current index.
                If e.KeyCode = Keys.Enter Then
                    Dim v_NextColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                    Dim v_Column As Integer
                    ' After Exit For, v_Column holds the same index as v_NextColumn, and the
                    ' assignment below relies on that.
                    For v_Column = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v_Column).Visible = True Then
                            v_NextColumn = v_Column
                            Exit For
                        End If
                    Next
                    ' When the search found a visible column and the current column is not 75, or
                    ' the found column is above 75, focus stays in the row. Otherwise focus goes
                    ' to the first cell of the next row.
                    If (KpGridW1.Grid.CurrentCell.ColumnIndex <> v_NextColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or v_NextColumn > 75 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v_Column)
                    Else
                        ' Needs a row below the current one. On the last row, CurrentRow.Index + 1
                        ' is outside the Rows collection.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If
                ' Runs for every key that reaches this branch, not only Enter, so the footer
                ' totals are recomputed from the grid after each such key.
                ReCalculate()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Starts editing by typing. A printable character in a grid cell opens that column's editor
    ''' and seeds it with the character, so typing replaces the cell value rather than appending to
    ''' it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and carriage return (13) are left to the grid's navigation and the RowColEnter
        ' handler.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            ' The column checks are separate Ifs, not ElseIfs, so each one is tested against the
            ' current column in turn.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Refno Then
                txtRefNo.TextBox1.SelectionStart = 1
                txtRefNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtRefNo.Visible = True
                txtRefNo.Focus()
                ' The editor's text becomes just the typed character. SelectionStart = 1 then puts
                ' the caret after it, so further typing continues the value.
                txtRefNo.TextBox1.Text = e.KeyChar
                txtRefNo.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            ' The expense amount and the four later numeric columns all open txtNumber. Only the
            ' Enter handler decides whether the number is written back to the grid.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpAmt Then

                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            End If
            ' Both date columns open txtDate and seed it with the typed character in the same way.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSDate Then
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = e.KeyChar
                txtDate.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = e.KeyChar
                txtDate.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TdsPer Then

                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSAmt Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then

                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurAmt Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TotalTax Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the number editor when Enter is pressed. It stores the value, recomputes the
    ''' dependent tax cells of the row, moves to the next visible column and refreshes the totals.
    ''' It has no Handles clause, so it runs only where it is attached with AddHandler.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' The editor is hidden before the grid is updated, and it stays hidden until the grid
            ' handlers open it again.
            txtNumber.Visible = False
            ' The typed text is stored only for the expense amount, TDS % and surcharge % columns.
            ' For other columns, the cell keeps its previous value.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpAmt Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpAmt)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TdsPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TdsPer)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            ' A change to the expense amount or to TDS % recomputes the TDS amount as amount ×
            ' rate ÷ 100. For example, 50000 at 2 gives 1000.00. The cell values are read back as
            ' Double after formatting.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpAmt Then
                Dim c, a, b As Double
                b = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ExpAmt).Value
                a = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TdsPer).Value
                c = b * a / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = GlobalConstant.KPCurrencyFormat(c, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TdsPer Then
                Dim a, b, c As Double
                b = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ExpAmt).Value
                a = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TdsPer).Value
                c = b * a / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = GlobalConstant.KPCurrencyFormat(c, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then
                Dim a, b, c As Double
                ' A change to surcharge % recomputes the surcharge as a percentage of the row's
                ' TDS amount, not of the expense. For example, 10 % of 1000 gives 100.00.
                b = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TDSAmt).Value
                a = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SurPer).Value
                c = b * a / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(c, 2)
            End If

            ' The total tax is always the TDS amount plus the surcharge amount of the edited row,
            ' for example 1000 + 100 = 1100.00. Both cells must hold numeric text for CDbl to
            ' succeed.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TDSAmt).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value), 2)

            ' Always true here, since the outer If has already checked for Enter. Moving to the
            ' next cell follows the same rule as in the grid's key handler, including the fallback
            ' to the next row.
            If e.KeyCode = Keys.Enter Then
                Dim v_NextColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                Dim v_Column As Integer
                For v_Column = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v_Column).Visible = True Then
                        v_NextColumn = v_Column
                        Exit For
                    End If
                Next
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> v_NextColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or v_NextColumn > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v_Column)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            ' Totals are recomputed after the move, so the footer reflects the value just
            ' committed.
            ReCalculate()
        End If
    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub ReCalculate()
        ' Each label is overwritten with the column total from GridColumnTotal. After any edit,
        ' these totals replace the row-0 plus row-1 sums written during Load.
        lblExpAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_ExpAmt), 2)
        lblTDSAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TDSAmt), 2)
        lblSurAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SurAmt), 2)
        lblTotalAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TotalTax), 2)
    End Sub
End Class
