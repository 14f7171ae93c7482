' Shows and edits the TCS details of one voucher in a grid whose first row is filled from the
' public fields that the caller sets before the form loads. Load builds the columns, places the
' total labels under their columns, fills row 0 and then runs LoadModifyVch. Grid key handlers
' never edit cells in place: they lay txtRefNo, txtNumber or txtDate over the current cell, and
' each editor's Enter handler writes the value back, fills or derives the related cells and moves
' to the next visible column. Opening an editor sets the shared EnterKey_NotValid flag. Every
' commit path ends in ReCalculate, which refreshes the column totals.
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Public Class TCSDetails

    Inherits System.Windows.Forms.Form

    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' Load reads these voucher values to fill row 0, and txtRefNo's handler reads them again to
    ''' reset that row. They must be set before the form is shown. The two rates are percentages,
    ''' which the handlers divide by 100.
    ''' </summary>
    Public tmpVchno As String
    Public tmpVchamt As Double
    Public tmpVchdate As Date
    Public tmpTCSPer As Double
    Public tmpTCSAmt As Double
    Public tmpTCSSurPer As Double
    Public tmpTCSSurAmt As Double
    ''' <summary>
    ''' Load copies this into the Total Tax cell of row 0. It is not derived from the two amounts
    ''' above it; a sum of TCS and surcharge is computed only when a number is committed in
    ''' txtNumber.
    ''' </summary>
    Public tmpTCSTotalAmt As Double
    Public ModifyVchCode As Int64


    Public tmpVchType As Int64
    Public SurAcc_Code As Int64
    Public SurAcc_Name As String
    Public Vch_Date As String
    Public ExpAcc_Code As Int64
    ''' <summary>
    ''' This is a whole number, being Int64. It becomes the first amount shown in row 0. If the
    ''' reference cell is still empty after LoadModifyVch, it is replaced by tmpVchamt.
    ''' </summary>
    Public Exp_Amt As Int64
    Public TDS_Amt As Int64
    Dim TDSACC As Int64
    Dim PayeeCategory As Int64
    Dim ss As GALRAZO.MasterService.udtTDSTCSConfig

    ''' <summary>
    ''' Column positions used for every cell lookup, column setting and total in the form. Changing
    ''' one of them moves every read and write of that column together.
    ''' </summary>
    Dim GrdTag_Refno As Integer
    Dim GrdTag_Amt As Integer
    Dim GrdTag_TCSColDate As Integer
    Dim GrdTag_InvoiceDate As Integer
    Dim GrdTag_TCSPer As Integer
    Dim GrdTag_TCSAmt As Integer
    Dim GrdTag_SurPer As Integer
    Dim GrdTag_SurAmt As Integer
    Dim GrdTag_TotalTax As Integer

    ''' <summary>
    ''' Builds the grid layout, places the total labels and fills row 0 in two passes. The first
    ''' pass writes raw values before LoadModifyVch. The second pass writes formatted values and
    ''' runs only if the reference cell is still empty after that call. The totals and the optional
    ''' rounding of the amount come last.
    ''' </summary>
    Private Sub TCSDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The grid gets exactly nine columns here, one for each GrdTag position named below.
        KpGridW1.Grid.ColumnCount = 9
        KpGridW1.Grid.Columns(GrdTag_Refno).Name = "Ref. No."
        KpGridW1.Grid.Columns(GrdTag_Amt).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_TCSColDate).Name = "TCS Col. On"
        KpGridW1.Grid.Columns(GrdTag_InvoiceDate).Name = "Invoice Date"
        KpGridW1.Grid.Columns(GrdTag_TCSPer).Name = "TCS %"
        KpGridW1.Grid.Columns(GrdTag_TCSAmt).Name = "TCS Amt."
        KpGridW1.Grid.Columns(GrdTag_SurPer).Name = "Sur. %"
        KpGridW1.Grid.Columns(GrdTag_SurAmt).Name = "Sur. Amt."
        KpGridW1.Grid.Columns(GrdTag_TotalTax).Name = "Total Tax"

        KpGridW1.Grid.Columns(GrdTag_Refno).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amt).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TCSColDate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_InvoiceDate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TCSPer).Width = 80
        KpGridW1.Grid.Columns(GrdTag_TCSAmt).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SurPer).Width = 80
        KpGridW1.Grid.Columns(GrdTag_SurAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TotalTax).Width = 120

        KpGridW1.Grid.Columns(GrdTag_Refno).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Amt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TCSColDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_InvoiceDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_TCSPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TCSAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SurPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SurAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TotalTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Each total label is moved under its column by adding the grid control's own Left to the
        ' cell rectangle of the current row. This needs the grid to have a current row when the
        ' form loads.
        lblExpAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblExpAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amt, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblTDSAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TCSAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTDSAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TCSAmt, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSurAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSurAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblTotalAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTotalAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Width


        ' The surcharge columns and their total label are hidden. The Enter navigation only visits
        ' visible cells, so these columns are skipped when moving across a row.
        KpGridW1.Grid.Columns(GrdTag_SurPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SurAmt).Visible = False
        lblSurAmt.Visible = False

        ' Row headers show 1-based positions, so row index 0 is labelled "1".
        Dim Grow As DataGridViewRow
        For Each Grow In KpGridW1.Grid.Rows
            Grow.HeaderCell.Value = String.Format("{0}", Grow.Index + 1)
        Next

        ' The collection code picker offers just "R" and "E" and starts on "R".
        txtCollCode.ListBox1.Items.Add("R")
        txtCollCode.ListBox1.Items.Add("E")

        txtCollCode.TextBox1.Text = "R"

        ' First fill of row 0, with an empty reference, the formatted Exp_Amt and the unformatted
        ' rates and amounts. The labels below are computed from these cells before any formatting
        ' pass.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = ""
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(Exp_Amt, 2)

        KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSColDate).Value = tmpVchdate
        KpGridW1.Grid.Rows(0).Cells(GrdTag_InvoiceDate).Value = tmpVchdate
        KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSPer).Value = tmpTCSPer
        KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSAmt).Value = tmpTCSAmt
        KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = tmpTCSSurPer
        KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = tmpTCSSurAmt
        KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = tmpTCSTotalAmt

        lblExpAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value, 2)
        lblTDSAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSAmt).Value, 2)
        lblSurAmt.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value, 2)
        lblTotalAmount.Text = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value, 2)

        ' Label widths are set again from the column widths, not from the cell rectangles used
        ' above. The Left positions are then recomputed, so the final placement comes from this
        ' second block.
        lblExpAmt.Width = KpGridW1.Grid.Columns(GrdTag_Amt).Width
        lblTDSAmt.Width = KpGridW1.Grid.Columns(GrdTag_TCSAmt).Width
        lblSurAmt.Width = KpGridW1.Grid.Columns(GrdTag_SurAmt).Width
        lblTotalAmount.Width = KpGridW1.Grid.Columns(GrdTag_TotalTax).Width

        lblExpAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTDSAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TCSAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSurAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SurAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTotalAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalTax, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left


        ' Runs after the first fill and before the check below. Any reference it writes into row 0
        ' prevents the voucher defaults from overwriting that row.
        LoadModifyVch()

        ' When a cell value holding a string is compared with Nothing, VB treats Nothing as an
        ' empty string. So the empty reference written above also passes this test, and the row is
        ' refilled from the tmp fields.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = Nothing Then

            KpGridW1.Grid.Rows(0).Cells(GrdTag_Refno).Value = Trim(tmpVchno)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(tmpVchamt, 2)
            ' Dates go into the grid as dd-MM-yyyy text, not as Date values. For example, 5 March
            ' gives "05-03-" followed by the year.
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSColDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(0).Cells(GrdTag_InvoiceDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSPer).Value = GlobalConstant.KPCurrencyFormat(tmpTCSPer, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSAmt).Value = GlobalConstant.KPCurrencyFormat(tmpTCSAmt, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = GlobalConstant.KPCurrencyFormat(tmpTCSSurPer, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(tmpTCSSurAmt, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(tmpTCSTotalAmt, 2)
        End If
        ' Refreshes the labels from the formatted cells, replacing the label values computed from
        ' the raw first fill.
        ReCalculate()
        ' When whole-amount rounding is enabled, the amount gets 0.01 added and is rounded to a
        ' whole number. For example, 1234.60 becomes 1234.61 and then 1235. Dividing and
        ' multiplying by 1 does not change the value. ReCalculate has already run, so the Amount
        ' total label keeps the unrounded sum until the next recalculation.
        If GlobalConstant.ConfTDSTCSVij.EnableTDS_TCS_Amt = True Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat((System.Math.Round((CDbl(KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value) + 0.01) / 1) * 1), 2)
        End If

    End Sub

    ''' <summary>
    ''' Handles keys on grid cells. Enter on an empty cell opens the matching overlay editor in
    ''' place of grid editing. Enter on a filled cell moves to the next visible column, or to the
    ''' first cell of the next row. Any key that does not open an editor ends with ReCalculate.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        Dim iCurrentColumn As Integer
        Dim k As Integer
        Dim wCurr As Integer

        ' Len of an empty or Nothing cell value is 0, so both count as empty here. A filled cell
        ' falls through to the plain navigation in the Else branch.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Refno And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refno).Value) = 0 Then
            ' Sets the shared flag and suppresses the key, so this Enter only opens the editor and
            ' does not also move the grid's current cell.
            EnterKey_NotValid = True
            e.SuppressKeyPress = True

            txtRefNo.TextBox1.Text = ""
            ' The editor is cleared and the caret set both before and after Focus. Setting
            ' SelectionStart past the end of the text leaves the caret at the end.
            txtRefNo.TextBox1.SelectionStart = 1
            ' Places the editor exactly over the current cell. The cell rectangle is relative to
            ' the grid, so the grid's Left and Top are added to get form coordinates.
            txtRefNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRefNo.Visible = True
            txtRefNo.Focus()
            txtRefNo.TextBox1.Text = ""
            txtRefNo.TextBox1.SelectionStart = 1
            ' Queues a space keystroke, which reaches whichever control has focus, here the editor
            ' that was just shown.
            SendKeys.Send(" ")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value) = 0 Then
            ' The Amount column uses the numeric editor, as the rate and tax columns below do.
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSColDate And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSColDate).Value) = 0 Then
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceDate And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InvoiceDate).Value) = 0 Then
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSPer And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSPer).Value) = 0 Then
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSAmt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSAmt).Value) = 0 Then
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer).Value) = 0 Then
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurAmt And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value) = 0 Then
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TotalTax And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value) = 0 Then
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
            ' Plain Enter on a filled cell: scans right from the current column for the first
            ' visible cell in the row. If none is found, iCurrentColumn keeps its starting value.
            If e.KeyCode = Keys.Enter Then
                iCurrentColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
                wCurr = iCurrentColumn
                For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                        iCurrentColumn = k
                        Exit For

                    End If

                Next k

                ' And binds tighter than Or, so this reads (a visible column was found And the
                ' current column is not 75) Or the found column is past 75. When the loop exits
                ' early, k equals the found column. When the loop finishes without a match, k ends
                ' one past the last column, and the Else branch is taken because iCurrentColumn
                ' did not change.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> iCurrentColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or iCurrentColumn > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                Else
                    ' No visible column is left to the right, so the current cell wraps to column
                    ' 0 of the next row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                    ' The label still holds the totals from the previous ReCalculate, because the
                    ' call below has not run yet. VB converts the label text to a number for this
                    ' comparison, so "150.00" equals a tmpTCSAmt of 150, and focus then moves to
                    ' Save.
                    If lblTotalAmount.Text = tmpTCSAmt Then
                        cmdSave.Focus()
                    End If
                End If

            End If
            ' Runs for every key that did not open an editor, not only Enter, so the totals follow
            ' any change made through the grid itself.
            ReCalculate()
        End If

    End Sub

    ''' <summary>
    ''' Typing a printable character on a cell opens that column's editor and seeds it with the
    ''' character, so typing starts a new value in place of the old one. Tab and Enter are left to
    ''' the grid and to RowColEnter.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        If Asc(e.KeyChar) = CInt(Keys.Tab) Or Asc(e.KeyChar) = CInt(Keys.Enter) Then Exit Sub

        ' Each column check below is a separate If, not an ElseIf. Every check whose column
        ' position matches the current cell runs.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Refno Then

            txtRefNo.TextBox1.SelectionStart = 1
            txtRefNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRefNo.Visible = True
            txtRefNo.Focus()
            ' The typed character becomes the whole editor text. SelectionStart 1 then puts the
            ' caret after it, so the next keystroke appends.
            txtRefNo.TextBox1.Text = e.KeyChar
            txtRefNo.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amt Then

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
        ' Both date columns open the shared txtDate editor with the typed character as its first
        ' digit.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSColDate Then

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
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InvoiceDate Then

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
        ' The rate, TCS, surcharge and total columns all use txtNumber. Only the commit logic in
        ' txtNumber_Text_KeyDown tells them apart.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSPer Then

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
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSAmt Then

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

    End Sub

    ''' <summary>
    ''' Commits a number typed in the overlay. It writes the value into the current cell, derives
    ''' dependent amounts from rates, recomputes Total Tax, advances to the next visible column and
    ''' refreshes the totals.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim k, wCurr As Integer
        Dim amt, pera, perb As Double
        Dim iCurrentColumn As Integer
        If e.KeyCode = Keys.Enter Then
            ' The editor is hidden first. The grid's current cell then decides which column
            ' receives the typed value.
            txtNumber.Visible = False
            ' The typed text is written only for Amount, TCS %, Sur. % and TCS Amt., each
            ' formatted to two decimals. For any other column, the typed value is not stored, but
            ' Total Tax and the totals below are still recomputed.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amt Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

                ' With rounding enabled, the rounding uses row 0's amount whatever the current row
                ' is, by adding 0.01 and rounding to a whole number. For example, 999.70 becomes
                ' 999.71 and then 1000.
                If GlobalConstant.ConfTDSTCSVij.EnableTDS_TCS_Amt = True Then
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat((System.Math.Round((CDbl(KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value) + 0.01) / 1) * 1), 2)
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSPer)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSAmt Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSAmt)
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            ' The Amount branch is empty, so a new amount leaves the TCS amount unchanged until
            ' TCS % is committed again.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amt Then
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TCSPer Then
                amt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amt).Value
                pera = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TCSPer).Value

                ' TCS amount is the row's amount times the rate over 100. For example, an amount
                ' of 50000 at 0.10 gives 5000 / 100 = 50.00. The cell texts are converted to
                ' Double on assignment.
                perb = (amt * pera) / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSAmt).Value = GlobalConstant.KPCurrencyFormat(perb, 2)

                ' The same optional whole-number rounding is applied to the TCS amount just
                ' derived. For example, 50.00 becomes 50.01 and then 50.
                If GlobalConstant.ConfTDSTCSVij.EnableTDS_TCS_Amt = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSAmt).Value = GlobalConstant.KPCurrencyFormat((System.Math.Round((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSAmt).Value) + 0.01) / 1) * 1), 2)
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SurPer Then
                ' The surcharge is a percentage of the TCS amount, not of the row's amount. For
                ' example, a TCS amount of 50 at a surcharge rate of 10 gives 500 / 100 = 5.00.
                amt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TCSAmt).Value
                pera = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SurPer).Value
                perb = (amt * pera) / 100
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(perb, 2)
            End If

            ' Total Tax is always rebuilt as TCS amount plus surcharge amount for the current row.
            ' For example, 50.00 + 5.00 gives 55.00. A value typed straight into Total Tax is
            ' therefore overwritten here.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TCSAmt).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value), 2)

            ' Same column navigation as the Enter branch of RowColEnter. After the loop, k is the
            ' next visible column, or one past the last column when none is left, which causes the
            ' wrap to the next row.
            If e.KeyCode = Keys.Enter Then
                iCurrentColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
                wCurr = iCurrentColumn
                For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                        iCurrentColumn = k
                        Exit For

                    End If

                Next k

                If KpGridW1.Grid.CurrentCell.ColumnIndex <> iCurrentColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or iCurrentColumn > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If
            ' Refreshes the column totals after the commit and the derived amounts.
            ReCalculate()

        End If

    End Sub

    ''' <summary>
    ''' Commits the reference number. An empty reference sends focus back to the grid. A non-empty
    ''' reference fills the rest of the row with defaults, moves to the next visible column and
    ''' refreshes the totals.
    ''' </summary>
    Private Sub txtRefNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefNo.Text_KeyDown
        Dim wCurr, iCurrentColumn, k As Integer
        If e.KeyCode = Keys.Enter Then
            txtRefNo.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refno)
            KpGridW1.Grid.CurrentCell.Value = txtRefNo.TextBox1.Text
            ' An empty reference writes nothing else and keeps the other cells unchanged.
            ' ReCalculate below still runs.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Refno).Value) = 0 Then
                KpGridW1.Focus()
            Else
                ' On row 0, committing a reference resets every other cell of the row to the
                ' values passed in by the caller, so earlier edits to row 0 are discarded each
                ' time its reference is entered again.
                If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentRow.Index = 0 Then

                    KpGridW1.Grid.Rows(0).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(tmpVchamt, 2)

                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSColDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_InvoiceDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    ' The rates here are formatted with three decimals, while Load formats them
                    ' with two.
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSPer).Value = GlobalConstant.KPCurrencyFormat(tmpTCSPer, 3)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TCSAmt).Value = GlobalConstant.KPCurrencyFormat(tmpTCSAmt, 2)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_SurPer).Value = GlobalConstant.KPCurrencyFormat(tmpTCSSurPer, 3)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(tmpTCSSurAmt, 2)
                    KpGridW1.Grid.Rows(0).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(tmpTCSTotalAmt, 2)
                ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentRow.Index > 0 Then

                    ' A later row starts with amount 0, the voucher date in both date columns, a
                    ' rate of 0.1, the voucher's TCS amount, no surcharge and a zero Total Tax. So
                    ' Total Tax does not match the TCS amount until a number is committed in that
                    ' row.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSColDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InvoiceDate).Value = Format(tmpVchdate, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSPer).Value = GlobalConstant.KPCurrencyFormat(0.1, 3)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TCSAmt).Value = GlobalConstant.KPCurrencyFormat(tmpTCSAmt, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurPer).Value = GlobalConstant.KPCurrencyFormat(0, 3)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SurAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalTax).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                End If

                ' Moves to the next visible column after the reference, normally Amount. A wrap to
                ' the next row happens only when no visible column follows.
                If e.KeyCode = Keys.Enter Then
                    iCurrentColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
                    wCurr = iCurrentColumn
                    For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                            iCurrentColumn = k
                            Exit For

                        End If

                    Next k

                    If KpGridW1.Grid.CurrentCell.ColumnIndex <> iCurrentColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or iCurrentColumn > 75 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If

                End If
                ' Totals are refreshed inside this branch and again just below, so a non-empty
                ' reference recalculates twice.
                ReCalculate()
            End If
            ReCalculate()
        End If
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub ReCalculate()
        ' Each label sits under its column, as placed in Load, and shows that column's sum
        ' formatted to two decimals. ReCalculate is the only code that refreshes these labels
        ' after Load.
        lblExpAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amt), 2)
        lblTDSAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TCSAmt), 2)
        lblSurAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SurAmt), 2)
        lblTotalAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_TotalTax), 2)
    End Sub
End Class
