' Shows and edits the TDS deductions for one party in a nine-column grid, with the expense, TDS,
' surcharge and total-tax columns summed into labels placed under their columns. The caller fills
' the public fields before the form loads. Load reads the rate record for the expense account and
' payee category, picks the with-PAN or without-PAN rate, and fills row 0 plus a second row for
' any part of TDS_FinalAmount above Exp_Amt. It then runs LoadModifyVch and, if row 0 still has no
' reference, falls back to the caller's tmpVch values. Editing uses floating editors (txtRefNo,
' txtNumber, txtDate) laid over the current cell; their Enter handlers write the value back,
' recompute the row, move to the next visible column and call ReCalculate, and each time an editor
' opens the shared flag EnterKey_NotValid is set.
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class TDSDetails
    Inherits System.Windows.Forms.Form

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Public FormID As String

    ''' <summary>
    ''' Voucher values supplied by the caller. Load copies them into row 0 when the reference is
    ''' still empty after LoadModifyVch, and entering a reference in row 0 copies them in again, so
    ''' they must be set before the form is shown.
    ''' </summary>
    Public tmpVchno As String
    Public tmpVchamt As Double
    Public tmpVchdate As Date
    Public tmpTCSPer As Double
    Public tmpTCSAmt As Double
    Public tmpTCSSurPer As Double
    Public tmpTCSSurAmt As Double
    Public tmpTCSTotalAmt As Double

    ''' <summary>
    ''' Party_Code only feeds the heading label built in Load.
    ''' </summary>
    Public Party_Code As Long
    Public Party_Name As String

    ''' <summary>
    ''' SurAcc_Code gives the TDS account shown in the category box and the payee category used for
    ''' the rate lookup. SurAcc_Name is turned back into a code to test for a PAN, and that test
    ''' chooses between the two configured rates.
    ''' </summary>
    Public SurAcc_Code As Long
    Public SurAcc_Name As String
    ''' <summary>
    ''' Vch_Date is copied unchanged as text into both date cells of rows 0 and 1, unlike
    ''' tmpVchdate, which is formatted dd-MM-yyyy before it is written.
    ''' </summary>
    Public Vch_Date As String
    ''' <summary>
    ''' ExpAcc_Code selects the TDS account whose rates are looked up. Exp_Amt is the expense placed
    ''' in row 0 and subtracted from TDS_FinalAmount to size row 1; being Long, it holds whole units
    ''' only before any rate is applied.
    ''' </summary>
    Public ExpAcc_Code As Long
    Public Exp_Amt As Long
    Public TDS_Amt As Long

    Public ModifyVchCode As Long
    Public tmpVchType As Long

    ''' <summary>
    ''' TDSACC is first set from SurAcc_Code for the displayed category and then overwritten from
    ''' ExpAcc_Code before the rate lookup, so the account shown and the account rated can differ.
    ''' </summary>
    Dim TDSACC As Long
    Dim PayeeCategory As Long
    ''' <summary>
    ''' Rate record for the current TDS account and payee category; only its TDSWithPANPer and
    ''' TDSWithoutPANPer values are read in this form.
    ''' </summary>
    Dim ss As GALRAZO.MasterService.udtTDSTCSConfig

    ''' <summary>
    ''' Column indexes through which every cell, width, alignment and visibility access in the grid
    ''' is made, so the editors, navigation and totals all depend on these values rather than on
    ''' fixed numbers.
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
    ''' Builds the grid layout, computes the first rows from the configured rates, loads any
    ''' existing voucher, then settles the totals. The label placement at the start reads the grid's
    ''' CurrentRow, so the grid must already have a current row when the form loads.
    ''' </summary>
    Private Sub TCSDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label6.Text = "TDS Deduction Details for the Account : " & C_MS.MasterCode2Name(Party_Code)
        TDSACC = C_MS.MasterCode2TDSAccount(SurAcc_Code)
        ' The account name goes into both the list part and the text part of the category control.
        txtTDSAccCategory.ListBox1.Text = C_MS.MasterCode2Name(TDSACC)
        txtTDSAccCategory.TextBox1.Text = C_MS.MasterCode2Name(TDSACC)
        '_________________________________________________________

        KpGridW1.Grid.ColumnCount = 9
        ' Header names are assigned by GrdTag index, so the column a name lands on follows those
        ' fields and not the order of these lines.
        KpGridW1.Grid.Columns(GrdTag_Refno).Name = "Ref. No."
        KpGridW1.Grid.Columns(GrdTag_ExpAmt).Name = "Expense Amt."
        KpGridW1.Grid.Columns(GrdTag_TDSDate).Name = "TDS Ded. On"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Expense Date"
        KpGridW1.Grid.Columns(GrdTag_TdsPer).Name = "TDS %"
        KpGridW1.Grid.Columns(GrdTag_TDSAmt).Name = "TDS Amt."
        KpGridW1.Grid.Columns(GrdTag_SurPer).Name = "Sur. %"
        KpGridW1.Grid.Columns(GrdTag_SurAmt).Name = "Sur. Amt."
        KpGridW1.Grid.Columns(GrdTag_TotalTax).Name = "Total Tax"
        '____________________________

        KpGridW1.Grid.Columns(GrdTag_Refno).Width = 100
        ' Together with the reference column's width of 100, the nine widths add up to 960 pixels;
        ' 180 of them belong to the two surcharge columns that are hidden further down.
        KpGridW1.Grid.Columns(GrdTag_ExpAmt).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TDSDate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TdsPer).Width = 80
        KpGridW1.Grid.Columns(GrdTag_TDSAmt).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SurPer).Width = 80
        KpGridW1.Grid.Columns(GrdTag_SurAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TotalTax).Width = 120
        '________________________________________

        KpGridW1.Grid.Columns(GrdTag_Refno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Amounts and percentages are right-aligned, the reference is left-aligned and both dates
        ' are centred.
        KpGridW1.Grid.Columns(GrdTag_ExpAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TDSDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_ExpDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_TdsPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TDSAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SurPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SurAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TotalTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '______________________________

        lblExpAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ExpAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        ' Each total label is placed at the left edge of its column's cell in the current row plus
        ' the grid's own Left, which converts grid coordinates into form coordinates. It is also
        ' given that cell's width, so it sits directly under its column.
        lblExpAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ExpAmt, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblTDSAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TDSAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTDSAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TDSAmt, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSurAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSurAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblTotalAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTotalAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' The surcharge columns and their total label start hidden. The Enter navigation skips
        ' cells whose Visible is False, so these columns are passed over while hidden.
        KpGridW1.Grid.Columns(GrdTag_SurPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SurAmt).Visible = False
        lblSurAmt.Visible = False

        ' Row headers show 1-based numbers; for example, the first row shows 1.
        For Each KpGrid_RowHeader As DataGridViewRow In KpGridW1.Grid.Rows
            KpGrid_RowHeader.HeaderCell.Value = String.Format("{0}", KpGrid_RowHeader.Index + 1)
        Next

        '-----------------------------------------------------

        TDSACC = C_MS.MasterCode2TDSAccount(ExpAcc_Code)
        ' TDSACC now holds the TDS account of ExpAcc_Code. Together with the payee category of
        ' SurAcc_Code, it selects the rate record ss.
        PayeeCategory = C_MS.MasterCode2PayeeCategory(SurAcc_Code)
        ss = C_MS.GetTDSTCSDetails(TDSACC, PayeeCategory)

        ' Row 0 starts with a blank reference, which the Nothing test after LoadModifyVch also
        ' treats as empty.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = ""
        KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat(Exp_Amt, 2)
        KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSDate).Value = Vch_Date
        KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpDate).Value = Vch_Date
        ' The rate is the with-PAN rate when CheckAccITPAN returns non-blank text for the account
        ' named SurAcc_Name, otherwise the without-PAN rate. The same test is repeated for each
        ' amount computed below.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_TdsPer).Value = KPCurrencyFormat(IIf(Len(Trim(C_MS.CheckAccITPAN(C_MS.MasterName2Code(SurAcc_Name, 2, 0)))) > 0, ss.TDSWithPANPer, ss.TDSWithoutPANPer), 2)
        ' TDS equals expense times rate divided by 100; for example, 50000 at 2 % gives 1000.00.
        If Len(Trim(C_MS.CheckAccITPAN(C_MS.MasterName2Code(SurAcc_Name, 2, 0)))) > 0 Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(Exp_Amt * ss.TDSWithPANPer / 100, 2)
        Else
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(Exp_Amt * ss.TDSWithoutPANPer / 100, 2)
        End If
        ' Optional round-off to whole units. Math.Round uses banker's rounding, so 0.01 is added
        ' first to push exact halves up: 100.50 becomes 100.51 and rounds to 101 rather than 100.
        ' The division and multiplication by 1 leave the value unchanged. This writes to the
        ' current row rather than naming row 0.
        If (GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = True) Then

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat((Math.Round((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value) + 0.01) / 1) * 1), 2)

        End If
        ' Surcharge percentage and amount start at zero for the computed rows.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = KPCurrencyFormat(0, 2)
        KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(0, 2)
        ' Total tax repeats the rate calculation instead of reading the TDS cell, so the round-off
        ' above does not reach it.
        If Len(Trim(C_MS.CheckAccITPAN(C_MS.MasterName2Code(SurAcc_Name, 2, 0)))) > 0 Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(Exp_Amt * ss.TDSWithPANPer / 100, 2)
        Else
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(Exp_Amt * ss.TDSWithoutPANPer / 100, 2)
        End If
        '__________________________

        lblExpAmt.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value, 2)
        ' The labels first take row 0's values; row 1's values are added onto them further down.
        lblTDSAmt.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value, 2)
        lblSurAmt.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value, 2)
        lblTotalAmount.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value, 2)

        ' tmpExp_Amt is the part of TDS_FinalAmount beyond Exp_Amt, and a zero TDS_FinalAmount
        ' gives no remainder. For example, TDS_FinalAmount 80000 and Exp_Amt 50000 leave 30000.
        ' When TDS_FinalAmount is at most Exp_Amt the result is zero or negative, and row 1 is
        ' left alone.
        Dim tmpExp_Amt As Double
        If TDS_FinalAmount = 0 Then
            tmpExp_Amt = 0
        Else
            tmpExp_Amt = TDS_FinalAmount - Exp_Amt
        End If

        ' Row 1 repeats row 0's calculation on the remainder (30000 at 1 % gives a TDS of 300.00)
        ' and needs the grid to already have a second row.
        If tmpExp_Amt > 0 Then
            KpGridW1.Grid.Rows(1).Cells(GrdTag_Refno).Value = ""
            KpGridW1.Grid.Rows(1).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat(tmpExp_Amt, 2)
            KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSDate).Value = Vch_Date
            KpGridW1.Grid.Rows(1).Cells(GrdTag_ExpDate).Value = Vch_Date
            KpGridW1.Grid.Rows(1).Cells(GrdTag_TdsPer).Value = KPCurrencyFormat(IIf(Len(Trim(C_MS.CheckAccITPAN(C_MS.MasterName2Code(SurAcc_Name, 2, 0)))) > 0, ss.TDSWithPANPer, ss.TDSWithoutPANPer), 2)
            If Len(Trim(C_MS.CheckAccITPAN(C_MS.MasterName2Code(SurAcc_Name, 2, 0)))) > 0 Then
                KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(tmpExp_Amt * ss.TDSWithPANPer / 100, 2)
            Else
                KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(tmpExp_Amt * ss.TDSWithoutPANPer / 100, 2)
            End If
            ' This round-off also targets the current row, not row 1 by name.
            If (GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = True) Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat((Math.Round((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value) + 0.01) / 1) * 1), 2)

            End If
            KpGridW1.Grid.Rows(1).Cells(GrdTag_SurPer).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(1).Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(0, 2)
            If Len(Trim(C_MS.CheckAccITPAN(C_MS.MasterName2Code(SurAcc_Name, 2, 0)))) > 0 Then
                KpGridW1.Grid.Rows(1).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(tmpExp_Amt * ss.TDSWithPANPer / 100, 2)
            Else
                KpGridW1.Grid.Rows(1).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(tmpExp_Amt * ss.TDSWithoutPANPer / 100, 2)
            End If
        End If

        ' Row 1's cell values are added onto the row 0 totals already in the labels; the label
        ' text is converted back with CDbl for the addition and then formatted again.
        lblExpAmt.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_ExpAmt).Value + CDbl(lblExpAmt.Text), 2)
        lblTDSAmt.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_TDSAmt).Value + CDbl(lblTDSAmt.Text), 2)
        lblSurAmt.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_SurAmt).Value + CDbl(lblSurAmt.Text), 2)
        lblTotalAmount.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(1).Cells(GrdTag_TotalTax).Value + CDbl(lblTotalAmount.Text), 2)

        ' After the row edits, the labels are resized to their full column widths and placed again
        ' under their columns.
        lblExpAmt.Width = KpGridW1.Grid.Columns(GrdTag_ExpAmt).Width
        lblTDSAmt.Width = KpGridW1.Grid.Columns(GrdTag_TDSAmt).Width
        lblSurAmt.Width = KpGridW1.Grid.Columns(GrdTag_SurAmt).Width
        lblTotalAmount.Width = KpGridW1.Grid.Columns(GrdTag_TotalTax).Width

        lblExpAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ExpAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTDSAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TDSAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSurAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTotalAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left

        '-------------------
        LoadModifyVch()
        ' Visual Basic's = treats an empty string as equal to Nothing, so this test passes both
        ' when the reference cell is Nothing and when it still holds the blank set earlier. Row 0
        ' is then overwritten from the caller's tmpVch values, replacing the amounts computed from
        ' the rate.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = Nothing Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = Trim(tmpVchno)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat(tmpVchamt, 2)
            ' Dates taken from tmpVchdate are written as dd-MM-yyyy text.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TdsPer).Value = KPCurrencyFormat(tmpTCSPer, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(tmpTCSAmt, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = KPCurrencyFormat(tmpTCSSurPer, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(tmpTCSSurAmt, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(tmpTCSTotalAmt, 2)
        End If
        ' ReCalculate replaces the running label totals built above with plain column sums.
        ReCalculate()

        ' Row 0's expense amount is rounded after ReCalculate, so the expense label keeps the
        ' pre-rounding sum until the next recalculation.
        If (GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = True) Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat((Math.Round((CDbl(KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value) + 0.01) / 1) * 1), 2)

        End If
    End Sub

    ''' <summary>
    ''' Handles keys on the grid. Enter on an empty cell opens the matching floating editor over it.
    ''' Enter on a filled cell moves to the next visible column or to the next row. Every key that
    ''' does not open an editor ends with ReCalculate.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Len of an empty string or of Nothing is 0, so both count as an empty cell. The editor
        ' route sets EnterKey_NotValid and suppresses the key press so the grid does not also act
        ' on this Enter.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Refno And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refno).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ' The text is cleared and the caret set both before and after Focus; a SelectionStart
            ' beyond the text length leaves the caret at the end.
            txtRefNo.TextBox1.Text = ""
            txtRefNo.TextBox1.SelectionStart = 1
            ' The cell's display rectangle is relative to the grid, so adding the grid's Left and
            ' Top gives the form position that lays the editor exactly over the cell.
            txtRefNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRefNo.Visible = True
            txtRefNo.Focus()
            txtRefNo.TextBox1.Text = ""
            txtRefNo.TextBox1.SelectionStart = 1
            ' A space keystroke is then sent to the editor that now has focus.
            SendKeys.Send(" ")

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpAmt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpAmt).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSDate And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSDate).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TdsPer And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TdsPer).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSAmt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurAmt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value) = 0) Then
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

        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TotalTax And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value) = 0) Then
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
            ' Enter on a filled cell scans right for the first visible cell in the row. If one is
            ' found, i stops on it; if none is, i ends at ColumnCount and StartColIndex stays on
            ' the current column.
            If e.KeyCode = Keys.Enter Then
                Dim PrevColIndex As Integer
                Dim StartColIndex As Integer
                PrevColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                StartColIndex = PrevColIndex
                Dim i As Integer
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        StartColIndex = i
                        Exit For
                    End If
                Next
                ' When a later visible cell exists, the selection moves to cell i, for example
                ' from the TDS amount past the hidden surcharge columns to total tax. On the last
                ' visible column it moves to column 0 of the next row, which must exist.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or StartColIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' The label text is converted to Double for the comparison, so Save takes
                    ' focus when the grid's total tax equals tmpTCSAmt; for example, a label of
                    ' 500.00 matches 500.
                    If lblTotalAmount.Text = CDbl(tmpTCSAmt) Then
                        cmdSave.Focus()
                    End If
                End If
            End If
            ' This runs for every key that did not open an editor, so totals are refreshed even on
            ' plain navigation keys.
            ReCalculate()
        End If
    End Sub

    ''' <summary>
    ''' A typed character other than Tab (9) or Enter (13) opens the editor for the current column
    ''' and seeds it with that character, caret after it, so typing carries on in the editor. Enter
    ''' itself is left to RowColEnter.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            ' The column tests are separate Ifs checked in turn; each one repeats the same
            ' placement steps with the editor for its column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Refno Then
                txtRefNo.TextBox1.SelectionStart = 1
                txtRefNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtRefNo.Visible = True
                txtRefNo.Focus()
                ' The typed character becomes the editor's whole text, replacing anything left
                ' from an earlier edit.
                txtRefNo.TextBox1.Text = e.KeyChar
                txtRefNo.TextBox1.SelectionStart = 1
                ' EnterKey_NotValid is set here too, exactly as in the Enter route.
                EnterKey_NotValid = True
            End If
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
            ' Both date columns open txtDate.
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
            ' The TDS %, TDS amount, surcharge and total columns all share txtNumber, so only one
            ' numeric edit can be open at a time.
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
    ''' Closes txtNumber on Enter. It writes the text, formatted to two decimals, into the current
    ''' cell for four of the columns, recomputes that row's TDS, surcharge and total, moves on and
    ''' refreshes the totals.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumber.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpAmt Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpAmt)
                ' An expense amount can additionally be rounded to whole units with the same +0.01
                ' round-off used at load.
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If (GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = True) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat((Math.Round((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpAmt).Value) + 0.01) / 1) * 1), 2)

                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TdsPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TdsPer)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSAmt Then
                ' A TDS amount typed directly is stored as entered; nothing else is derived from
                ' it except the row total below.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            ' Changing the expense or the TDS % recomputes TDS as expense times TDS % divided by
            ' 100; for example, 20000 at 2 % gives 400.00. The cells hold formatted text, which is
            ' converted to Double on assignment.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpAmt Then
                Dim CurrExpAmt As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ExpAmt).Value
                Dim CurrTdsPer As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TdsPer).Value
                Dim CalulatedTds As Double = CurrExpAmt * CurrTdsPer / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(CalulatedTds, 2)
                ' Round-off, when enabled, turns 412.50 into 413, because 412.51 rounds up.
                If (GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = True) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat((Math.Round((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value) + 0.01) / 1) * 1), 2)

                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TdsPer Then
                Dim CurrExpAmt As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ExpAmt).Value
                Dim CurrTdsPer As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TdsPer).Value
                Dim CalulatedTds As Double = CurrExpAmt * CurrTdsPer / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(CalulatedTds, 2)
                If (GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = True) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat((Math.Round((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value) + 0.01) / 1) * 1), 2)

                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then
                ' Changing the surcharge % recomputes the surcharge as TDS amount times surcharge
                ' % divided by 100; for example, 10 % of 400 gives 40.00.
                Dim CurrTDSAmt As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TDSAmt).Value
                Dim CurrSurPer As Double = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SurPer).Value
                Dim CalulatedSur As Double = CurrTDSAmt * CurrSurPer / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(CalulatedSur, 2)
            End If
            ' Total tax is TDS plus surcharge for the row (400 + 40 gives 440.00). It is written
            ' for every column this handler closes on, including those whose value was not written
            ' back.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TDSAmt).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value), 2)


            ' This test is always true inside the Enter block. It repeats the next-visible-column
            ' move used for the grid, without the Save focus check.
            If e.KeyCode = Keys.Enter Then
                Dim PrevColIndex As Integer
                Dim StartColIndex As Integer
                PrevColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                StartColIndex = PrevColIndex
                Dim i As Integer
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        StartColIndex = i
                        Exit For
                    End If
                Next
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or StartColIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Else
                    ' From the last visible column, the selection moves to column 0 of the next
                    ' row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            ReCalculate()
        End If

    End Sub

    ''' <summary>
    ''' Closes txtRefNo on Enter. An empty reference only returns focus to the grid. A non-empty one
    ''' fills the row's other cells with defaults and then moves on.
    ''' </summary>
    Private Sub txtRefNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRefNo.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refno)
            ' The reference is stored as raw text, without any formatting.
            KpGridW1.Grid.CurrentCell.Value = txtRefNo.TextBox1.Text

            ' With an empty reference, no defaults are written and no navigation happens; only the
            ' totals are refreshed below.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refno).Value) = 0 Then
                KpGridW1.Focus()
            Else
                ' In row 0 the cells are reset from the caller's tmpVch values, discarding any
                ' edits made in that row. Percentages are formatted with three decimals here but
                ' with two elsewhere in the form.
                If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentRow.Index = 0 Then
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat(tmpVchamt, 2)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_ExpDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TdsPer).Value = KPCurrencyFormat(tmpTCSPer, 3)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(tmpTCSAmt, 2)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = KPCurrencyFormat(tmpTCSSurPer, 3)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(tmpTCSSurAmt, 2)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(tmpTCSTotalAmt, 2)

                ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentRow.Index > 0 Then
                    ' Later rows get a zero expense, the voucher date, a fixed TDS rate of 0.1 %,
                    ' tmpTCSAmt as the TDS amount, and a zero surcharge and total.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpAmt).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TdsPer).Value = KPCurrencyFormat(0.1, 3)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSAmt).Value = KPCurrencyFormat(tmpTCSAmt, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer).Value = KPCurrencyFormat(0, 3)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value = KPCurrencyFormat(0, 2)

                End If

                ' This is the same next-visible-column move as in the grid's Enter handler.
                If e.KeyCode = Keys.Enter Then
                    Dim PrevColIndex As Integer
                    Dim StartColIndex As Integer
                    PrevColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                    StartColIndex = PrevColIndex
                    Dim i As Integer
                    For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            StartColIndex = i
                            Exit For
                        End If
                    Next
                    If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or StartColIndex > 75 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If
                ' ReCalculate runs here and again below, so the totals refresh on every Enter
                ' whether or not a reference was entered.
                ReCalculate()
            End If
            ReCalculate()
        End If
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub ReCalculate()
        ' Each label is rebuilt from the whole column, so earlier label values never carry over.
        ' The surcharge label is updated even while it is hidden.
        lblExpAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_ExpAmt), 2)
        lblTDSAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TDSAmt), 2)
        lblSurAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SurAmt), 2)
        lblTotalAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TotalTax), 2)
    End Sub
End Class
