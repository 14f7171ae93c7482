''' <summary>
''' Lets the user split one account's amount across bill references in a grid, one row per
''' reference, each marked "Adj. Ref.", "Append Ref.", "New Ref." or "Advance". The grid's key
''' events open overlay editors (lists, number, text and date boxes) placed over the current cell,
''' and the chosen reference is picked from RefList, whose lines are read as fixed-width text. After
''' each entry, RecalculateGrid asks BillRefRecalculate for the allocated total and the amount left
''' on account, and the labels it is given decide whether the form may close without a warning.
''' cmdSave then copies the filled rows into line AccountRow of GlobalConstant.udtAccountRefArray
''' and closes the form.
''' </summary>
Public Class frmBillByBillRefAct
    Public Master_F3New As Boolean = False  ' To Open Master when F3 is pressed, Opening Balance Form
    ''' <summary>
    ''' When set, cmdSave copies each row's own currency and foreign amount into the saved
    ''' reference.
    ''' </summary>
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    ''' <summary>
    ''' Converted to a code with kind 7 for every reference query; cmdSave also compares it with the
    ''' company's currency symbol.
    ''' </summary>
    Public MultiCurrSymbol As String
    Public tmpVchNoForNewRef As String
    ''' <summary>
    ''' Pending amount of the reference last picked, parsed from characters 53 to 63 of the RefList
    ''' line and passed through KPCurrencyFormat to two decimals.
    ''' </summary>
    Public tmpPendingAmt As Double
    Public MultiCurrRate As Double
    Public MultiCurrCode As Long
    ' Drag and Drop Start
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim lastVisible_Colindex As Integer
    Dim GridLast_Colindex As Boolean
    ''' <summary>
    ''' Turned into a master code with C_MS.MasterName2Code(..., 2, 0) for each reference query and
    ''' for every saved row.
    ''' </summary>
    Public AccountName As String
    ''' <summary>
    ''' The amount to allocate. It drives the default amount of a picked reference, becomes OrigAmt
    ''' of new references and is passed to BillRefRecalculate.
    ''' </summary>
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    ''' <summary>
    ''' First index into udtAccountRefArray: cmdSave clears this line and writes the grid rows into
    ''' it.
    ''' </summary>
    Public AccountRow As Integer
    Public MultiCurrency As Boolean
    Public CurrecyDecimal As Double
    ''' <summary>
    ''' Passed to the pending and append queries, used as the default due date of new references and
    ''' stored as Dated on every saved row.
    ''' </summary>
    Public CrOpDate As Date
    Public tmpNefRefVchNo As String
    ''' <summary>
    ''' Return value of BillRefRecalculate, quoted in the warning that cmdSave shows.
    ''' </summary>
    Public OnAccountAmount As Double
    Public OnOrginalAmount As Double
    ''' <summary>
    ''' "D" adds amounts in the F9 total and anything else subtracts them. Append rows copy it as
    ''' their side, and the save warning adds "r" after it.
    ''' </summary>
    Public AccountDC_Nataure As String
    ''' <summary>
    ''' Signed total of the grid amounts, set by the F9 handler and used to work out the default
    ''' amount of a picked reference.
    ''' </summary>
    Public tmpAccountAmt As Double

    ''' <summary>
    ''' Passed to the pending, append and duplicate-reference checks along with the account code.
    ''' </summary>
    Public tmpModvchcode As Long
    Public tmpModvchType As Long

    ''' <summary>
    ''' Grid column indices. Every cell read and write goes through these fields, so they must match
    ''' the grid's column order.
    ''' </summary>
    Private GrdTag_Method As Integer
    Private GrdTag_Ref As Integer
    Private GrdTag_Amount As Integer
    Private GrdTag_OrigAmt As Integer
    Private GrdTag_DC As Integer
    Private GrdTag_DueDate As Integer
    Private GrdTag_MultiCurr As Integer
    Private GrdTag_MultiCurrAmt As Integer
    Private GrdTag_Group As Integer
    Private GrdTag_Narration As Integer

    ''' <summary>
    ''' Filled from the due date only for a Nepali company, and only while empty.
    ''' </summary>
    Private GrdTag_NepaliDueDate As Integer
    Private GrdTag_NepaliDate As Integer
    Private tmpGrdIndex As Integer



    ''' <summary>
    ''' Drives the reference picker: while RefList is shown, the arrow keys move its selection, and
    ''' Enter copies the selected pending reference into the current row.
    ''' </summary>
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown

        ' Up and Down stop at the first and last item. With the list hidden, they send Shift+Tab
        ' or Tab instead, moving focus out of the box.
        If e.KeyCode = Keys.Up And RefList.Visible Then
            If RefList.SelectedIndex > 0 Then RefList.SelectedIndex = RefList.SelectedIndex - 1
        ElseIf e.KeyCode = Keys.Up And Not RefList.Visible Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        ElseIf e.KeyCode = Keys.Down And RefList.Visible Then
            If RefList.SelectedIndex < RefList.Items.Count - 1 Then RefList.SelectedIndex = RefList.SelectedIndex + 1
        ElseIf e.KeyCode = Keys.Down And Not RefList.Visible Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        ' Enter with no selected item does nothing.
        If e.KeyCode = Keys.Enter Then
            If RefList.SelectedIndex < 0 Then Exit Sub

            ' Characters 139 to 168 hold the reference's currency. Any non-blank value rejects the
            ' pick with a message and keeps the picker open.
            If Len(Trim(Mid(RefList.Text, 139, 30))) > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This Ref. No. Belong to (" & Mid(RefList.Text, 139, 30) & ") Currency."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtRefList.Focus()
                Exit Sub
            Else
                txtRefList.Text = Mid(RefList.Text, 1, 52)
                RefList.Visible = False
            End If


            txtRefList.Text = Trim(Mid(RefList.Text, 1, 52))
            ' The group column is looked up from the reference number, the account and the
            ' currency code.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Group).Value = C_MS.MasterCode2Name(C_MS.getAdjustmentRefGrp(txtRefList.Text, C_MS.MasterName2Code(AccountName, 2, 0), C_MS.MasterName2Code(MultiCurrSymbol, 7, 0)))

            tmpPendingAmt = CDbl(KPCurrencyFormat(CDbl(Trim(Mid(RefList.Text, 53, 11))), 2))

            ' Default amount. Example: AccountAmount 1000 and tmpAccountAmt 300 leave 700. A
            ' pending amount of 900 gives 700. A pending amount of 500 gives 500 on an Adj. Ref.
            ' row and 700 on other rows. AccountAmount 0 always takes the pending amount, and
            ' AccountAmount not above tmpAccountAmt takes AccountAmount itself.
            If AccountAmount = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpPendingAmt, 2)
            ElseIf AccountAmount <= tmpAccountAmt Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(AccountAmount, 2)
            ElseIf tmpPendingAmt = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(AccountAmount - tmpAccountAmt, 2)
            ElseIf AccountAmount - tmpAccountAmt < tmpPendingAmt Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(AccountAmount - tmpAccountAmt, 2)
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Adj. Ref." Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpPendingAmt, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(AccountAmount - tmpAccountAmt, 2)
                End If
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref).Value = txtRefList.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref)
            ' The original amount (characters 68 to 79) and the due date (characters 88 to 98) are
            ' copied as raw text. cmdSave later parses the trimmed due date as dd-MM-yyyy.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OrigAmt).Value = Mid(RefList.Text, 68, 12)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DueDate).Value = Mid(RefList.Text, 88, 11)
            ' A Nepali company also gets both Nepali date cells derived from the due date, if they
            ' are still empty.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value <> Nothing Then
                If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                End If
            End If

            ' An adjusting row takes the side opposite to the pending reference. "Cr" or "C" in
            ' the side field gives "D", and anything else gives "C". An appending row takes the
            ' account's own side, the side of the references it may append to.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Adj. Ref." Then
                If Trim(Mid(RefList.Text, 64, 2)) = "Cr" Or Trim(Mid(RefList.Text, 65, 2)) = "C" Or Trim(Mid(RefList.Text, 64, 2)) = "C" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = "D"
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = "C"
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Append Ref." Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = AccountDC_Nataure
            End If

            ' Moves on to the column right after Ref if there is one, otherwise to the first cell
            ' of the next row, then hides the picker and refreshes the totals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref).Value = txtRefList.Text
            If KpGridW1.Grid.Columns.Count > GrdTag_Ref + 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref + 1)
            Else
                If KpGridW1.Grid.Rows.Count > KpGridW1.Grid.CurrentCell.RowIndex + 1 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex + 1).Cells(0)
            End If
            txtRefList.Text = ""
            txtRefList.Visible = False
            KpGridW1.Grid.Focus()
            reCalculate()
            RecalculateGrid()
        End If

    End Sub


    ''' <summary>
    ''' Runs when a cell is entered or a key reaches the grid. F9 totals the rows, an empty editable
    ''' cell gets its overlay editor, and Return moves on to the next visible cell or row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As KeyEventArgs) Handles KpGridW1.RowColEnter


        Dim MyDataGridViewRow As DataGridViewRow
        Dim tmp_ListPending As String
        Dim CellIndex As Integer
        Dim I_R2 As Integer


        If e.KeyCode = Keys.F9 Then
            ' F9 rebuilds tmpAccountAmt from the rows down to the first empty Amount. Example: the
            ' D account with rows 200 and 150 gives 350; any other side gives -350.
            tmpAccountAmt = CDbl("0.00")

            For Each MyDataGridViewRow In KpGridW1.Grid.Rows

                If KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
                If AccountDC_Nataure = "D" Then
                    tmpAccountAmt = tmpAccountAmt + KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Amount).Value
                Else
                    tmpAccountAmt = tmpAccountAmt - KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Amount).Value
                End If
            Next
            lblCrDr_Amt.Text = tmpAccountAmt
            reCalculate()
        End If
        reCalculate()

        ' for Column Selection
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value) = 0 Then
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListMethod.Visible = True

            ' Comma-separated reference codes of the rows already filled (down to the first empty
            ' Amount), placed after a fixed prefix and handed to both reference queries.
            tmp_ListPending = "-99999,-99999"
            For Each MyDataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
                tmp_ListPending = tmp_ListPending & "," & GetRefNo2RefCode(CompInfo.DatabaseFullPath, KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Ref).Value, 0)
            Next
            ListMethod.ListBox1.Items.Clear()

            ' "Adj. Ref." is offered only when LoadPendingAdjust, given RefList, returns True.
            ' "Append Ref." is offered only when LoadAppendAdjust does. "New Ref." and "Advance"
            ' are always offered.
            If LoadPendingAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), tmp_ListPending, CrOpDate, False, tmpModvchcode) Then ListMethod.ListBox1.Items.Add("Adj. Ref.")
            If LoadAppendAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), tmp_ListPending, CrOpDate, False, tmpModvchcode, NewGlobalConstant.ConfigMiscIxdatix3.MaintainClearAppendReference) Then ListMethod.ListBox1.Items.Add("Append Ref.")
            ListMethod.ListBox1.Items.Add("New Ref.")
            ListMethod.ListBox1.Items.Add("Advance")
            Application.DoEvents()
            Application.DoEvents()
            ListMethod.Focus()
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' A space is sent to the now focused list after its text is cleared.
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value) = 0 Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Advance" Then

            Else
                txtRefList.SelectionStart = 1
                txtRefList.Visible = True
                txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefList.Focus()

                ' The list spans the grid's width and sits 5 pixels below the editor box.
                RefList.Left = KpGridW1.Left
                RefList.Top = txtRefList.Top + txtRefList.Height + 5
                RefList.Visible = True
                RefList.Width = KpGridW1.Width

            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) = 0 Then
            lstDC.TextBox1.Text = ""
            lstDC.TextBox1.SelectionStart = 1
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = 0 Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value) = 0 Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Return Then
            If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
            End If

            CellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex


            ' Finds the first visible column to the right. If there is one, the cursor moves there
            ' and the handler ends.
            For I_R2 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I_R2).Visible = True Then
                    CellIndex = I_R2
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 36 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I_R2)
                RecalculateGrid()
                Exit Sub
            End If

            ' With no visible column left, the cursor goes to the first cell of the next row, if
            ' that row exists.
            If KpGridW1.Grid.Rows.Count > KpGridW1.Grid.CurrentRow.Index + 1 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

            ' When nothing is left on account and the current row has no first-cell value, focus
            ' goes to cmdSave.
            If Not lblOnAccount.Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                GridLast_Colindex = False
                cmdSave.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' A printable key opens the overlay editor for the current column and seeds it with the typed
    ''' character. Tab, Return and Backspace are left to the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress1(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        Dim MyDataGridViewRow As DataGridViewRow
        Dim tmp_ListPending As String

        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Back Then

            Exit Sub
        End If


        ' The Method list is rebuilt as on cell entry, but here "Append Ref." depends on
        ' C_MS.CheckAppend_Ref and not on LoadAppendAdjust.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True

            tmp_ListPending = "-99999,-99999"
            For Each MyDataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
                tmp_ListPending = tmp_ListPending & "," & GetRefNo2RefCode(CompInfo.DatabaseFullPath, KpGridW1.Grid.Rows(MyDataGridViewRow.Index).Cells(GrdTag_Ref).Value, 0)
            Next
            ListMethod.ListBox1.Items.Clear()

            If LoadPendingAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), tmp_ListPending, CrOpDate, False, tmpModvchcode) Then ListMethod.ListBox1.Items.Add("Adj. Ref.")
            If C_MS.CheckAppend_Ref(C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, 0) Then ListMethod.ListBox1.Items.Add("Append Ref.")
            ListMethod.ListBox1.Items.Add("New Ref.")
            ListMethod.ListBox1.Items.Add("Advance")
            ListMethod.Focus()
            ListMethod.TextBox1.Text = e.KeyChar
            ListMethod.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

        ' For "New Ref." and "Advance" the Ref cell takes free text in txtDescription. For the
        ' other methods the typed character starts a search in txtRefList above RefList.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Advance" Then
                txtDescription.TextBox1.SelectionStart = 1

                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True

            Else

                txtRefList.Text = e.KeyChar
                txtRefList.SelectionStart = 1
                txtRefList.Visible = True
                txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefList.Focus()

                RefList.Left = KpGridW1.Left
                RefList.Top = txtRefList.Top + txtRefList.Height + 5
                RefList.Visible = True
                RefList.Width = KpGridW1.Width

            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt Then

            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then

            lstDC.TextBox1.SelectionStart = 1
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
            lstDC.TextBox1.Text = e.KeyChar
            lstDC.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        End If

        ' The due date is typed in txtDateNepali whether or not the company is Nepali.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then

            txtDateNepali.TextBox1.SelectionStart = 1

            txtDateNepali.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDateNepali.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDateNepali.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDateNepali.Visible = True
            txtDateNepali.Focus()
            txtDateNepali.TextBox1.Text = e.KeyChar
            txtDateNepali.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr Then

        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurrAmt Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If

        ' After the group list is seeded, a space and then a backspace are sent to it.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        ' The narration column uses the same text editor as new reference numbers, and the Enter
        ' handler tells the two apart by the current column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
    End Sub
    ''' <summary>
    ''' Enter in the text editor writes its text into the Ref or Narration cell, checks a new
    ''' reference for duplicates and then moves on like the grid's Return key.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim I_R1 As Integer
            txtDescription.Visible = False
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            e.SuppressKeyPress = True
            ' The value goes into the cell before the duplicate checks run, so a rejected
            ' reference number stays in the cell with focus back on the grid.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
                txtDescription.TextBox1.Text = ""
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
                txtDescription.TextBox1.Text = ""
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = "New Ref." Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = "Advance" Then
                    ' "New Ref." and "Advance" numbers already recorded for this account are
                    ' rejected, apart from those of the voucher in tmpModvchcode, judging by the
                    ' arguments passed.
                    If CheckNew_RefDuplicate(C_MS.MasterName2Code(AccountName, 2, 0), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value, tmpModvchcode) Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    ' An empty due date defaults to CrOpDate in dd-MM-yyyy, the format cmdSave
                    ' parses.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Format(CrOpDate, "dd-MM-yyyy")
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value <> Nothing Then
                        If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True Then
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                        End If
                    End If


                    ' The totals are refreshed first, and then the original amount of the new
                    ' reference is set to the whole AccountAmount.
                    RecalculateGrid()
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_OrigAmt).Value = KPCurrencyFormat(AccountAmount, 2)
                End If
                ' Any Ref value that matches a row above it is rejected, whatever its method.
                For I_R1 = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = KpGridW1.Grid.Rows(I_R1).Cells(GrdTag_Ref).Value Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                Next
            End If

            Dim CellIndex As Integer
            Dim I_R2 As Integer

            ' Same next-cell movement as Return in the grid handler: the next visible column,
            ' otherwise the next row's first cell, then cmdSave when nothing is left.
            CellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I_R2 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I_R2).Visible = True Then
                    CellIndex = I_R2
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 36 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I_R2)
                RecalculateGrid()
                Exit Sub

            End If

            If KpGridW1.Grid.Rows.Count > KpGridW1.Grid.CurrentRow.Index + 1 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

            If Not lblOnAccount.Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                GridLast_Colindex = False
                cmdSave.Focus()
            End If
        End If
    End Sub

    ' Ok, as in frmBillByBillRef: the rows down to the first without a method become line AccountRow of
    ' udtAccountRefArray, which the accounting voucher lists and saves, and the allocated total goes back in
    ' Allocated_AccAmount. An amount left on account is kept only when the message leaves YesNoClick non-zero.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        ' Stays True unless the on-account warning is shown; then it is False even if saving goes
        ' on.
        GlobalConstant.FullAllocation_RefAmt = True
        If lblOnAccount.Visible Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            GlobalConstant.FullAllocation_RefAmt = False
            If CompInfo.YesNoClick = 0 Then Exit Sub
        End If
        ' The label text is stored as it is, so it holds whatever BillRefRecalculate or the F9
        ' handler last wrote there.
        GlobalConstant.Allocated_AccAmount = lblCrDr_Amt.Text
        ' UBound over dimension 2 gives the last slot of a line. The whole line is cleared first,
        ' so references removed from the grid do not survive.
        Dim Last As Integer = UBound(GlobalConstant.udtAccountRefArray, 2)
        For i As Integer = 0 To Last
            GlobalConstant.udtAccountRefArray(AccountRow, i) = Nothing
        Next
        ' At most Last + 1 rows are copied. Copying stops at the first row without a method, and
        ' rows past the line's capacity are dropped.
        For i As Integer = 0 To Math.Min(KpGridW1.Grid.Rows.Count - 1, Last)
            Dim Row As DataGridViewRow = KpGridW1.Grid.Rows(i)
            If Row.Cells(GrdTag_Method).Value = Nothing Then Exit For
            ' Starting from Nothing leaves every field at its default, so RefCode stays empty for
            ' "New Ref." and "Advance" rows.
            Dim R As InventryVoucherUDT.udtMasterOpn = Nothing
            R.SrNo = i + 1
            R.Method = Row.Cells(GrdTag_Method).Value
            R.MasterCode = C_MS.MasterName2Code(AccountName, 2, 0)
            R.RefNo = Row.Cells(GrdTag_Ref).Value
            ' Credit rows are stored negated: 250 Cr gives Amount -250, 250 Dr gives 250.
            If Row.Cells(GrdTag_DC).Value = "D" Then
                R.DebitAmt = Row.Cells(GrdTag_Amount).Value
                R.Amount = R.DebitAmt
            Else
                R.CreditAmt = Row.Cells(GrdTag_Amount).Value
                R.Amount = -R.CreditAmt
            End If
            R.OrgnalBillAmt = Row.Cells(GrdTag_OrigAmt).Value
            If R.Method = "Adj. Ref." Or R.Method = "Append Ref." Then R.RefCode = C_MS.GetAdjustment_RefCode(R.MasterCode, R.RefNo)
            R.Dated = CrOpDate
            R.DC_Nature = GlobalConstant.MasterDrCr2Code(Row.Cells(GrdTag_DC).Value)
            ' ParseExact throws a FormatException when the trimmed cell is not exactly dd-MM-yyyy,
            ' and an empty due date fails here.
            R.DueDate = Date.ParseExact(Trim(Row.Cells(GrdTag_DueDate).Value), "dd-MM-yyyy", Nothing)
            ' Per-row currency first; a foreign-currency voucher below then overwrites MultiCur
            ' and MiltiCurrAmt.
            If MultiCurrINAccount Then
                R.MultiCur = C_MS.MasterName2Code(Row.Cells(GrdTag_MultiCurr).Value, 7, 0)
                R.MiltiCurrAmt = Row.Cells(GrdTag_MultiCurrAmt).Value
            End If
            ' A voucher in a foreign currency (MultiCurrCode, MultiCurrRate as the voucher hands them): the reference
            ' keeps its currency and rate, its amount as the foreign amount and that amount in rupees at the rate.
            If MultiCurrCode <> 0 And MultiCurrSymbol <> CompanyInfoIxdatix.CurrSymbol Then
                R.CurrencyCode = MultiCurrCode : R.MultiCur = MultiCurrCode : R.CurrencyRate = MultiCurrRate
                ' The sign carries through: Amount -250 at rate 2 gives MiltiCurrAmt -250 and
                ' DefaultAmtRS and DefCurrencyAmt -500.
                R.MiltiCurrAmt = R.Amount : R.DefaultAmtRS = R.Amount * MultiCurrRate : R.DefCurrencyAmt = R.DefaultAmtRS
            End If
            ' Narration and group are saved only when the bill reference configuration enables
            ' them. The group name is converted with kind 115.
            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration Then R.Narration = Row.Cells(GrdTag_Narration).Value
            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef Then R.RefGrp = C_MS.MasterName2Code(Row.Cells(GrdTag_Group).Value, 115, 0)
            GlobalConstant.udtAccountRefArray(AccountRow, i) = R
        Next
        Me.Close()
    End Sub

    ' The totals under the grid, refreshed from its rows.
    Private Sub reCalculate()
        ' Called after each F9 total and each cell entry, and after a picked reference is copied.
        RecalculateGrid()
    End Sub

    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' BillRefRecalculate gets the amount and side columns, the account amount and side, and
        ' the three labels. Its return becomes OnAccountAmount, and lblOnAccount.Visible decides
        ' whether cmdSave warns.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
End Class
