''' <summary>
''' Edits an account's opening balances per currency in a grid with four columns: currency, amount,
''' D/C and the rupee equivalent. The grid is backed by the shared
''' udtRefresh.udtRefreshMasterMultiCurrOp array: Load fills the grid from it, and recalculate nets
''' the rupee column into a Dr/Cr total. Typing or pressing keys in a grid cell opens one of three
''' floating editors (txtCurrency, txtNumeric, txtDC) over that cell, and each editor's Enter
''' handler writes the cell and moves right. Enter in the last column, from the grid or from the
''' numeric editor, commits the row into the array with credits stored negative, and opens
''' frmAccOpnRefBillByBill4 when tmpBillByBill is set. tmpAccount, tmpBillByBill, the day limits and
''' ModMasterCode are read from public fields, so they need values before the form is shown or a row
''' is committed.
''' </summary>
Public Class frmMultiCurrency
    Public ModMasterCode As Int64
    Dim tmp_UdtAccMaster_ForLoad As MasterDetails
    Public testvijay As String = "new"
    Private GrdTag_Currency As Integer = 0
    Private GrdTag_OpBalance As Integer = 1
    Private GrdTag_DC As Integer = 2
    Private GrdTag_OpBalanceRS As Integer = 3
    Public tmpAccount As String
    Public tmpItmGrpNatureDC As String = "D"
    Public tmpBillByBill As Boolean = False
    Public Master_F3New As Boolean
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    Public MasterAccountSaleman As Boolean
    Public AccountName As String
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public CrOpDate As Date
    Public OnAccountAmount As Double
    Public AccountDC_Nataure As String
    Public tmpAccountAmt As Double
    Public CurrencyGridID As Integer

    Public Sub New()
        InitializeComponent()
        ' The form's KeyDown and the save button's Click are wired here with AddHandler instead of
        ' a Handles clause, after InitializeComponent has created the controls.
        AddHandler Me.KeyDown, AddressOf frmMultiCurrency_KeyDown
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    Private Sub frmMultiCurrency_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so the label picks up tmpAccount even when the field is set
        ' after the form is created.
        lblAccount.Text = "Account : " & tmpAccount
    End Sub
    Private Sub frmMultiCurrency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' The D/C editor offers only "D" and "C". Its Enter handler copies the list selection into
        ' the cell, so the D/C column holds exactly one of these two strings.
        txtDC.ListBox1.Items.Add("D")
        txtDC.ListBox1.Items.Add("C")
        txtDC.ListBox1.Text = "D"
        ' The column indices come from the GrdTag_ fields (0 currency, 1 amount, 2 D/C, 3 rupee
        ' amount). The key handlers below also use the bare numbers 0 to 3, so the two must stay
        ' in step.
        KpGridW1.Grid.ColumnCount = 4

        KpGridW1.Grid.Columns(GrdTag_Currency).Name = "Currency"
        KpGridW1.Grid.Columns(GrdTag_OpBalance).Name = "Op.Bal."
        KpGridW1.Grid.Columns(GrdTag_DC).Name = "D/C"
        KpGridW1.Grid.Columns(GrdTag_OpBalanceRS).Name = "Op.Bal. (Rs.)"


        KpGridW1.Grid.Columns(GrdTag_Currency).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_OpBalance).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_DC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_OpBalanceRS).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Width = 480

        KpGridW1.Grid.Columns(0).Width = 110
        KpGridW1.Grid.Columns(1).Width = 120
        KpGridW1.Grid.Columns(2).Width = 50
        KpGridW1.Grid.Columns(3).Width = 120

        ' Setting the count to zero first clears any rows left over. The grid then gets a fixed 50
        ' blank rows, numbered 1 to 50 in the row headers.
        KpGridW1.Grid.RowCount = 0
        Application.DoEvents()
        KpGridW1.Grid.RowCount = 50
        Application.DoEvents()
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' IsArray is False while the shared array has never been dimensioned, and in that case the
        ' grid stays empty.
        If IsArray(udtRefresh.udtRefreshMasterMultiCurrOp) = True Then
            For tmpLoopCnt As Integer = 0 To UBound(udtRefresh.udtRefreshMasterMultiCurrOp)
                ' A Currency code of 0 marks the end of the used entries, so loading stops at the
                ' first such slot even if later slots hold data.
                If udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).Currency = 0 Then Exit For
                KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_Currency).Value = MasterCode2Name(udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).Currency)
                ' DC 0 means debit and the stored amounts are shown as they are. Any other DC is
                ' credit, and the amounts are stored negative, so they are multiplied by -1 for
                ' display. For example, OpBalCurr -100 with DC 1 shows as 100 in the amount column
                ' with "C".
                If udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).DC = 0 Then
                    KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_OpBalance).Value = KPCurrencyFormat(udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).OpBalCurr, 2)
                    KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_DC).Value = "D"
                    KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_OpBalanceRS).Value = KPCurrencyFormat(udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).OpBalRs, 2)
                Else
                    KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_OpBalance).Value = KPCurrencyFormat(udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).OpBalCurr * -1, 2)
                    KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_DC).Value = "C"
                    KpGridW1.Grid.Rows(tmpLoopCnt).Cells(GrdTag_OpBalanceRS).Value = KPCurrencyFormat(udtRefresh.udtRefreshMasterMultiCurrOp(tmpLoopCnt).OpBalRs * -1, 2)
                End If
            Next
        End If
        ' Shows the net total for the rows just loaded.
        recalculate()
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Moving focus back into a grid cell hides the currency editor.
        txtCurrency.Visible = False
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Handles keys on the current grid cell: F10 fills an amount from the calculator, F9 deletes a
    ''' row, and other keys open the matching editor, step to the next column, or commit the row at
    ''' the last column.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' The next column index is taken before any move, so later steps still refer to the cell
        ' to the right of where the key was pressed.
        Dim tmpColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 3) And e.KeyCode = Keys.F10 Then
            ' F10 on an amount column copies any text already in tmpCalulaterValue into the cell
            ' before the calculator dialog below runs.
            If Len(tmpCalulaterValue) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = KPCurrencyFormat(tmpCalulaterValue, 2)
        End If
        If e.KeyCode = Keys.F9 Then
            Dim I As Integer
            ' F9 removes the current row's entry by shifting each later entry up one slot. For
            ' example, deleting index 1 of 0..3 copies 2 into 1 and 3 into 2, and slot 3 is then
            ' dropped.
            If IsArray(udtRefresh.udtRefreshMasterMultiCurrOp) AndAlso KpGridW1.Grid.CurrentCell.RowIndex <= UBound(udtRefresh.udtRefreshMasterMultiCurrOp) Then
                For I = KpGridW1.Grid.CurrentCell.RowIndex To UBound(udtRefresh.udtRefreshMasterMultiCurrOp) - 1
                    udtRefresh.udtRefreshMasterMultiCurrOp(I) = udtRefresh.udtRefreshMasterMultiCurrOp(I + 1)
                Next
                ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(UBound(udtRefresh.udtRefreshMasterMultiCurrOp) - 1)
                ' The grid row is removed and a blank one appended, so the grid keeps 50 rows, and
                ' the headers are renumbered to match the new positions. Rows past the end of the
                ' array are not removed by F9.
                KpGridW1.Grid.Rows.RemoveAt(KpGridW1.Grid.CurrentCell.RowIndex)
                KpGridW1.Grid.Rows.Add()
                For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                    row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
                Next
            End If
            ' The total is refreshed whether or not a row was deleted.
            recalculate()
            KpGridW1.Focus()
        Else
            If e.KeyCode = Keys.F10 Then
                ' The calculator runs modally and leaves its result in tmpCalulaterValue, which is
                ' copied into the cell only on an amount column and only when it is not empty.
                frmCalculator.ShowDialog(Me)
                frmCalculator.Dispose()
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 3) Then
                    If Len(tmpCalulaterValue) > 0 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(tmpCalulaterValue, 2)
                End If
            End If
            ' An amount column on a row with no currency opens a blank numeric editor over the
            ' cell, so the amount can be typed before the currency is chosen.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 1) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                txtNumeric.TextBox1.SelectionStart = 1
                txtNumeric.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumeric.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumeric.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumeric.Visible = True
                txtNumeric.Focus()
                txtNumeric.TextBox1.Text = ""
                txtNumeric.TextBox1.SelectionStart = 1
            Else
                ' Column 0 on a row with no amount opens the currency editor. Sending a space and
                ' then a backspace puts a change through the editor and leaves its text empty.
                ' EnterKey_NotValid is a shared flag that each editor path sets.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
                    txtCurrency.TextBox1.Text = ""
                    txtCurrency.TextBox1.SelectionStart = 1
                    txtCurrency.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtCurrency.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtCurrency.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtCurrency.Visible = True
                    txtCurrency.Focus()
                    txtCurrency.TextBox1.Text = ""
                    txtCurrency.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    EnterKey_NotValid = True
                Else
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) > 0 Then
                        ' Reloads the rate for this row's currency as of CompanyInfoIxdatix.BooksFrom.
                        ' tmpCurrencyConRate is a single shared value, so column 3 is always
                        ' computed with the rate loaded most recently.
                        tmpCurrencyConRate = C_MS.GetCurrencyConverRate(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value, 7, 0), CompanyInfoIxdatix.BooksFrom)
                        Label1.Text = "Conversion Rate : " & tmpCurrencyConRate
                    End If
                    ' Column 2 opens the D/C editor only while the cell is empty. A filled D/C
                    ' cell falls through to the move-right step.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        txtDC.TextBox1.Text = ""
                        txtDC.TextBox1.SelectionStart = 1
                        txtDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtDC.Visible = True
                        txtDC.Focus()
                        txtDC.TextBox1.Text = ""
                        txtDC.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        EnterKey_NotValid = True
                    Else
                        ' In every column except the last, the key moves the current cell one
                        ' place right.
                        If KpGridW1.Grid.ColumnCount <> KpGridW1.Grid.CurrentCell.ColumnIndex + 1 Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                            KpGridW1.Focus()
                        Else
                            If KpGridW1.Grid.ColumnCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 Then

                                ' Commit starts here, at column 3. A row whose currency or rupee
                                ' amount gives 0 through Val, such as "0.00" or empty text, is
                                ' refused with a message and focus stays on the row.
                                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalance).Value) = 0 Or Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalanceRS).Value) = 0 Then
                                    YesNoClick = 0
                                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                    Application.DoEvents()
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = "Zero Currency Amount Not Allowed."
                                    frmMsgOk.ShowDialog(Me)
                                    frmMsgOk.Dispose()
                                    KpGridW1.Focus()
                                    Exit Sub
                                End If

                                ' The array grows to reach the current row index. For example,
                                ' with slots 0 to 1 and row 4 being committed, it is resized to 0
                                ' to 4, and slots 2 and 3 keep default values with Currency 0.
                                If Not IsArray(udtRefresh.udtRefreshMasterMultiCurrOp) Then
                                    ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex)
                                Else
                                    If UBound(udtRefresh.udtRefreshMasterMultiCurrOp) < KpGridW1.Grid.CurrentCell.RowIndex Then
                                        ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex)
                                    End If
                                End If
                                ' The row's stored reference is put into the shared
                                ' udtRefreshMasterOpn before the bill dialog, which works on that
                                ' shared slot.
                                udtRefresh.udtRefreshMasterOpn = udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).AccRef
                                ' SrNo is the grid row index, and Currency is the code looked up
                                ' from the name shown in column 0.
                                udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).SrNo = KpGridW1.Grid.CurrentCell.RowIndex
                                udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).Currency = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Currency).Value, 7)
                                ' Debits are stored as entered with DC 0. Credits are negated with
                                ' DC 1, so a credit of 250 is stored as -250. Load reverses this.
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = "D" Then
                                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalCurr = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalance).Value
                                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalRs = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalanceRS).Value
                                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).DC = 0
                                Else
                                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalCurr = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalance).Value * -1
                                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalRs = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalanceRS).Value * -1
                                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).DC = 1
                                End If


                                ' With bill-by-bill on, the row's currency, amounts, day limits,
                                ' account name and master code go to frmAccOpnRefBillByBill4
                                ' before it is shown modally.
                                If tmpBillByBill = True Then

                                    frmAccOpnRefBillByBill4.MultiCurrSymbol = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Currency).Value
                                    frmAccOpnRefBillByBill4.CurrencyGridID = KpGridW1.Grid.CurrentRow.Index
                                    frmAccOpnRefBillByBill4.lblCrDaySale.Text = "Credit Days Sale : " & LimitSaleDays
                                    frmAccOpnRefBillByBill4.lblCrDayPur.Text = "Credit Days Purc : " & LimitPurDays
                                    frmAccOpnRefBillByBill4.LimitSaleDays = Val(LimitSaleDays)
                                    frmAccOpnRefBillByBill4.LimitPurDays = Val(LimitPurDays)
                                    frmAccOpnRefBillByBill4.AccountName = tmpAccount

                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
                                        frmAccOpnRefBillByBill4.AccountDC_Nataure = "D"
                                        frmAccOpnRefBillByBill4.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalance).Value
                                        frmAccOpnRefBillByBill4.AccountAmountRS = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalanceRS).Value
                                        ' The rate passed on is the rupee amount divided by the
                                        ' currency amount, for example 8300 / 100 = 83. In the
                                        ' credit branch both values are negated, so the ratio
                                        ' keeps its sign. The zero check above rejects a currency
                                        ' amount that gives 0 through Val before this division.
                                        frmAccOpnRefBillByBill4.CurrConverRate = frmAccOpnRefBillByBill4.AccountAmountRS / frmAccOpnRefBillByBill4.AccountAmount
                                    Else
                                        frmAccOpnRefBillByBill4.AccountDC_Nataure = "C"
                                        frmAccOpnRefBillByBill4.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalance).Value * -1
                                        frmAccOpnRefBillByBill4.AccountAmountRS = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalanceRS).Value * -1
                                        frmAccOpnRefBillByBill4.CurrConverRate = frmAccOpnRefBillByBill4.AccountAmountRS / frmAccOpnRefBillByBill4.AccountAmount
                                    End If

                                    ' YesNoClick is reset before the dialog, so a value of 1
                                    ' afterwards can only come from this dialog. Only then is the
                                    ' edited reference copied back into the row's AccRef.
                                    YesNoClick = 0
                                    frmAccOpnRefBillByBill4.MasterAccountSaleman = MasterAccountSaleman
                                    frmAccOpnRefBillByBill4.MasterCode = ModMasterCode
                                    frmAccOpnRefBillByBill4.ShowDialog(Me)
                                    frmAccOpnRefBillByBill4.Dispose()
                                    If YesNoClick = 1 Then udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).AccRef = udtRefresh.udtRefreshMasterOpn
                                End If

                                ' After a commit, focus moves to the currency cell of the next
                                ' row, when there is one.
                                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                End If
                                KpGridW1.Focus()
                                Exit Sub
                            End If
                        End If
                        If e.KeyCode = Keys.Enter Then


                            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 4 Then
                                ' Enter lands on the same next cell that was already selected
                                ' above, because tmpColumn was fixed before that move.
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn)
                                KpGridW1.Focus()
                            Else
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                KpGridW1.Focus()
                            End If
                        Else
                            ' Keys other than Enter need no further handling once the move has
                            ' been made.
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A printable key typed on a grid cell opens that column's editor and seeds it with the
    ''' character, so typing starts editing at once.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error jumps to the empty ErrPart label, so the keystroke is dropped without
        ' a message.
        On Error GoTo ErrPart
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        Else
            ' Tab, Enter and Escape (codes 9, 13 and 27) never open an editor.
            If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                ' The numeric editor is switched to decimal entry and seeded with Val of the typed
                ' character, so "7" shows as 7 and a letter shows as 0.
                txtNumeric.TextLoadType = TextLoadType.NumbericDeci
                txtNumeric.TextBox1.Text = ""
                txtNumeric.TextBox1.SelectionStart = 1
                txtNumeric.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumeric.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumeric.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumeric.Visible = True
                txtNumeric.Focus()
                txtNumeric.TextBox1.Text = Val(e.KeyChar)
                txtNumeric.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                txtCurrency.TextBox1.Text = ""
                txtCurrency.TextBox1.SelectionStart = 1
                txtCurrency.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtCurrency.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtCurrency.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtCurrency.Visible = True
                txtCurrency.Focus()
                ' The currency and D/C editors get the typed character itself, for example "C" in
                ' the D/C column.
                txtCurrency.TextBox1.Text = e.KeyChar
                txtCurrency.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                txtDC.TextBox1.Text = ""
                txtDC.TextBox1.SelectionStart = 1
                txtDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDC.Visible = True
                txtDC.Focus()
                txtDC.TextBox1.Text = e.KeyChar
                txtDC.TextBox1.SelectionStart = 1
                Exit Sub
            End If
        End If
        Exit Sub
ErrPart:
    End Sub
    Private Sub txtCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCurrency.Load

    End Sub
    Private Sub txtCurrency_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCurrency.Text_KeyDown
        Dim tmpColumn As Integer
        ' Enter takes the selected list entry as the currency, reloads tmpCurrencyConRate for it
        ' with BooksFrom passed as the date, and shows the rate. If the selection is empty,
        ' nothing is written and the editor stays open.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtCurrency.TextBox1.Text = txtCurrency.ListBox1.Text
            tmpCurrencyConRate = C_MS.GetCurrencyConverRate(C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7, 0), CompanyInfoIxdatix.BooksFrom)
            Label1.Text = "Conversion Rate : " & tmpCurrencyConRate
            If txtCurrency.TextBox1.Text = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell.Value = txtCurrency.TextBox1.Text
            ' A row with no amount yet gets "0.00" in both amount columns and the default D/C from
            ' tmpItmGrpNatureDC, which is "D" unless the caller changed it. This keeps recalculate
            ' and the commit checks working on numeric text.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = tmpItmGrpNatureDC
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "0.00"
            End If
            tmpColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Or e.KeyCode = Keys.Enter Then
                txtCurrency.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
                ' The currency editor always works on column 0, so this moves to column 1, the
                ' amount.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            Else
                txtCurrency.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
            End If
        End If
    End Sub

    Private Sub txtNumeric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeric.Load

    End Sub
    ''' <summary>
    ''' Adds up the rupee column (3) over the rows down to the first one with no currency, adding
    ''' "D" rows and subtracting the rest. For example, D 500 and C 200 give 300 Dr, while D 100 and
    ''' C 250 give -150, shown as 150.00 Cr. A zero total shows as Dr.
    ''' </summary>
    Private Sub recalculate()

        Dim mLoopingRow As DataGridViewRow
        Dim tmpTotal As Double = 0.0R
        tmpTotal = 0
        For Each mLoopingRow In KpGridW1.Grid.Rows
            ' Only the leading run of filled rows counts. A currency entered below an empty row is
            ' left out of the total.
            If KpGridW1.Grid.Rows(mLoopingRow.Index).Cells(0).Value = Nothing Then Exit For
            If KpGridW1.Grid.Rows(mLoopingRow.Index).Cells(GrdTag_DC).Value = "D" Then
                ' The cell holds text, so this adding depends on late-bound conversion and on
                ' column 3 holding numeric text for every counted row.
                tmpTotal = tmpTotal + (KpGridW1.Grid.Rows(mLoopingRow.Index).Cells(3).Value)
            Else
                tmpTotal = tmpTotal - (KpGridW1.Grid.Rows(mLoopingRow.Index).Cells(3).Value)
            End If
        Next
        If tmpTotal < 0 Then
            lblTotal.Text = FormatNumber(tmpTotal * -1, 2)
            lblDrCr.Text = "Cr"
        Else
            lblTotal.Text = FormatNumber(tmpTotal, 2)
            lblDrCr.Text = "Dr"
        End If
    End Sub
    Private Sub txtNumeric_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumeric.Text_KeyDown

        Dim tmpColumn As Integer
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            tmpColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Or e.KeyCode = Keys.Enter Then
                ' The typed text is formatted through KPCurrencyFormat with argument 2 before it
                ' is stored in the cell.
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumeric.TextBox1.Text, 2)
                ' Only an entry in column 1 updates the rupee amount, as amount times
                ' tmpCurrencyConRate, so 100 at a rate of 83 gives 8300. A value typed straight
                ' into column 3 is kept and column 1 is not changed.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value * tmpCurrencyConRate, 2)
                End If
                txtNumeric.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
                ' From column 1 the cell moves on to the D/C column and the total is refreshed.
                ' From column 3 the row is committed below.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn)
                    recalculate()
                Else

                    ' Commits the row when Enter is pressed in the last column. The steps match
                    ' those in the grid key handler, including the zero-amount check.
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalance).Value) = 0 Or Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalanceRS).Value) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Zero Currency Amount Not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        recalculate()
                        Exit Sub
                    End If
                    If Not IsArray(udtRefresh.udtRefreshMasterMultiCurrOp) Then
                        ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex)
                    Else
                        If UBound(udtRefresh.udtRefreshMasterMultiCurrOp) < KpGridW1.Grid.CurrentCell.RowIndex Then
                            ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex)
                        End If
                    End If
                    udtRefresh.udtRefreshMasterOpn = udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).AccRef
                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).SrNo = KpGridW1.Grid.CurrentCell.RowIndex
                    udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).Currency = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Currency).Value, 7)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = "D" Then
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalCurr = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalance).Value
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalRs = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalanceRS).Value
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).DC = 0
                    Else
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalCurr = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalance).Value * -1
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).OpBalRs = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OpBalanceRS).Value * -1
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).DC = 1
                    End If

                    ' Unlike the grid handler, this path copies udtRefreshMasterOpn back into
                    ' AccRef whatever YesNoClick holds after the dialog closes.
                    If tmpBillByBill = True Then

                        frmAccOpnRefBillByBill4.MultiCurrSymbol = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Currency).Value
                        frmAccOpnRefBillByBill4.CurrencyGridID = KpGridW1.Grid.CurrentRow.Index
                        frmAccOpnRefBillByBill4.lblCrDaySale.Text = "Credit Days Sale : " & LimitSaleDays
                        frmAccOpnRefBillByBill4.lblCrDayPur.Text = "Credit Days Purc : " & LimitPurDays
                        frmAccOpnRefBillByBill4.LimitSaleDays = Val(LimitSaleDays)
                        frmAccOpnRefBillByBill4.LimitPurDays = Val(LimitPurDays)
                        frmAccOpnRefBillByBill4.AccountName = tmpAccount

                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
                            frmAccOpnRefBillByBill4.AccountDC_Nataure = "D"
                            frmAccOpnRefBillByBill4.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalance).Value
                            frmAccOpnRefBillByBill4.AccountAmountRS = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalanceRS).Value
                            frmAccOpnRefBillByBill4.CurrConverRate = frmAccOpnRefBillByBill4.AccountAmountRS / frmAccOpnRefBillByBill4.AccountAmount
                        Else
                            frmAccOpnRefBillByBill4.AccountDC_Nataure = "C"
                            frmAccOpnRefBillByBill4.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalance).Value * -1
                            frmAccOpnRefBillByBill4.AccountAmountRS = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OpBalanceRS).Value * -1
                            frmAccOpnRefBillByBill4.CurrConverRate = frmAccOpnRefBillByBill4.AccountAmountRS / frmAccOpnRefBillByBill4.AccountAmount
                        End If

                        YesNoClick = 0
                        frmAccOpnRefBillByBill4.MasterAccountSaleman = MasterAccountSaleman
                        frmAccOpnRefBillByBill4.MasterCode = ModMasterCode
                        frmAccOpnRefBillByBill4.ShowDialog(Me)
                        frmAccOpnRefBillByBill4.Dispose()
                        udtRefresh.udtRefreshMasterMultiCurrOp(KpGridW1.Grid.CurrentCell.RowIndex).AccRef = udtRefresh.udtRefreshMasterOpn
                    End If

                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                    KpGridW1.Focus()
                    ' The total is refreshed after the commit, so it includes the rupee amount
                    ' just entered.
                    recalculate()
                End If
            Else
                txtNumeric.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
            End If
        End If
    End Sub
    Private Sub txtDC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDC.Load

    End Sub
    Private Sub txtDC_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDC.Text_Change

    End Sub
    Private Sub txtDC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDC.Text_KeyDown
        Dim tmpColumn As Integer
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            ' Enter takes the selected list entry, "D" or "C". An empty selection writes nothing
            ' and leaves the editor open.
            txtDC.TextBox1.Text = txtDC.ListBox1.Text
            If txtDC.TextBox1.Text = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell.Value = txtDC.TextBox1.Text
            tmpColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Or e.KeyCode = Keys.Enter Then
                txtDC.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
                ' The D/C editor works on column 2, so this moves to column 3, the rupee amount.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 4 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            Else
                txtDC.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
            End If
        End If
    End Sub
End Class
