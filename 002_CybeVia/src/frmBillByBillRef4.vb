' Lets the user split one account's amount across bill-by-bill references, one grid row per
' reference, each with a method (New Ref., Adj. Ref. or Append Ref.), reference number, amount,
' D/C side, due date and optional group, narration, currency and salesman columns. A keystroke on
' a grid cell opens an overlay editor placed over that cell. When Enter is pressed in the
' reference editor, it checks for duplicates, fills defaults for a new reference, commits the text
' and calls RecalculateGrid, which stores the unallocated remainder in OnAccountAmount. The caller
' must set AccountName, AccountAmount, AccountDC_Nataure and CrOpDate before these run.
' cmdSave_Click validates the grid, copies the filled rows into the shared udtAccountRef_New_DLL
' array, sets CompInfo.YesNoClick to 1 and closes the form, while each rejected check first resets
' YesNoClick to 0 and shows frmMsgOk.
Partial Public Class frmBillByBillRef4
    Public FormID As String
    Dim FirstTime_Active As Boolean
    Public AccountMasterCode As Long
    Public tmpvchtype As Long
    Public Master_F3New As Boolean
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    Public tmpVchNoForNewRef As String
    Public tmpPendingAmt As Double
    Public tmpVchCode As Long
    Dim tmpForNewBlankRefGrpCode As Long
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim lastVisible_Colindex As Integer
    Dim GridLast_Colindex As Boolean
    Public PartyAndRefNameMatch As Boolean
    Public AccountName As String
    ''' <summary>
    ''' Total the references must cover. Balance_reCalculate's result is compared against it, and it
    ''' is passed to BillRefRecalculate as the amount to allocate.
    ''' </summary>
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public AccountRow As Short
    ''' <summary>
    ''' Date stamped on every saved reference. It is also the base for a new reference's default due
    ''' date (plus LimitSaleDays) and is passed to the pending and append reference loaders.
    ''' </summary>
    Public CrOpDate As Date
    Public PurGST_Date As Date
    Public tmpNefRefVchNo As String
    ''' <summary>
    ''' Filled from BillRefRecalculate's return value and quoted in the save-time "not fully
    ''' allocated" message.
    ''' </summary>
    Public OnAccountAmount As Double
    Public OnOrginalAmount As Double
    ''' <summary>
    ''' D/C letter of the account. It is the default side for a New Ref. row, and the save message
    ''' appends "r" to it, so "D" prints as "Dr".
    ''' </summary>
    Public AccountDC_Nataure As String
    Public tmpAccountAmt As Double
    ''' <summary>
    ''' Running net of the grid's references, rebuilt by Balance_reCalculate and then advanced by
    ''' the default amount the reference editor fills in.
    ''' </summary>
    Public tmpBalance As Double
    ''' <summary>
    ''' Passed as the third argument to every CheckNew_RefDuplicate call, both on save and on Enter
    ''' in the reference editor.
    ''' </summary>
    Public tmpModvchcode As Long

    ''' <summary>
    ''' Column indexes used for every grid cell access in this form; they must match the grid's
    ''' actual column layout or reads and writes land in the wrong column.
    ''' </summary>
    Dim GrdTag_Method As Integer
    Dim GrdTag_Ref As Integer
    Dim GrdTag_Amount As Integer
    Dim GrdTag_OrigAmt As Integer
    Dim GrdTag_DC As Integer
    Dim GrdTag_DueDate As Integer
    Dim GrdTag_MultiCurr As Integer
    Dim GrdTag_MultiCurrAmt As Integer
    Dim GrdTag_Group As Integer
    Dim GrdTag_Narration As Integer
    Dim GrdTag_SaleMan1 As Integer
    Dim GrdTag_SaleMan2 As Integer
    Dim GrdTag_SaleMan3 As Integer
    Dim GrdTag_SalemanEnable1 As Integer
    Dim GrdTag_SalemanEnable2 As Integer
    Dim GrdTag_SalemanEnable3 As Integer
    Dim GrdTag_DefCurrencyAmt As Integer
    Dim GrdTag_CurrencyCode As Integer
    Dim GrdTag_CurrencyRate As Integer

    ''' <summary>
    ''' txtReference_Text_KeyDown declares a local with the same name, so that method reads and
    ''' writes its own copy, not this field.
    ''' </summary>
    Dim tmpGrdIndex As Integer
    ''' <summary>
    ''' Checks run in this order: a duplicate ref against earlier rows, unallocated amount, blank or
    ''' duplicate new refs, and then row copying with the group check. Any check that exits leaves
    ''' the form open with YesNoClick at 0.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Starts true and is cleared only when the on-account warning below is raised, so callers
        ' can tell whether the amount was fully allocated.
        GlobalConstant.FullAllocation_RefAmt = True
        ' Only the current row's reference is compared, and only against the rows above it; other
        ' duplicate pairs are not caught here.
        For I As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
            If Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Ref).Value Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.KpGridW1.Focus()
                Exit Sub
            End If
        Next
        ' lblOnAccount is handed to BillRefRecalculate along with the totals labels. While it is
        ' showing, the save is held and the dialog reports OnAccountAmount against the allocated
        ' label amount.
        If Me.lblOnAccount.Visible Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & Me.AccountDC_Nataure & "r and Allocated Amt. : " & Me.lblCrDr_Amt.Text & " " & Me.lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            GlobalConstant.FullAllocation_RefAmt = False
            ' The save goes on only if the dialog left YesNoClick nonzero; otherwise it stops with
            ' FullAllocation_RefAmt already false.
            If CompInfo.YesNoClick = 0 Then Exit Sub
        End If
        ' Read before any row is copied, so the caller gets the allocated figure shown on screen
        ' at the moment of saving.
        GlobalConstant.Allocated_AccAmount = Me.lblCrDr_Amt.Text
        For I As Integer = 0 To Me.KpGridW1.Grid.Rows.Count - 1
            ' A row whose first cell has text but whose reference is empty either ends the whole
            ' scan (no method chosen) or is rejected as a blank reference. Once the scan ends,
            ' later rows get no duplicate check either.
            If (Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Ref).Value) = 0) And (Len(KpGridW1.Grid.Rows(I).Cells(0).Value) > 0) Then
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value = Nothing Then
                    Exit For
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Reference "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            ' New references are checked against references already stored for this account,
            ' looked up through the account's master code.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value = "New Ref." Then
                If MasterStuctures.CheckNew_RefDuplicate(GlobalConstant.C_MS.MasterName2Code(AccountName, 2), KpGridW1.Grid.Rows(I).Cells(GrdTag_Ref).Value, tmpModvchcode) = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        Next
        ' The shared array is cleared first, so rows from an earlier save cannot survive; ReDim
        ' Preserve then grows it one row at a time.
        Erase udtAccountRef_New_DLL
        For I As Integer = 0 To Me.KpGridW1.Grid.Rows.Count - 1
            ' The first row with no method ends copying, so the array holds only the leading run
            ' of rows that have a method, and its length equals that count.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value = Nothing Then
                Exit For
            Else
                ReDim Preserve udtAccountRef_New_DLL(I)
                udtAccountRef_New_DLL(I).SrNo = I + 1
                udtAccountRef_New_DLL(I).Method = KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value
                udtAccountRef_New_DLL(I).MasterCode = GlobalConstant.C_MS.MasterName2Code(Me.AccountName, 2)
                udtAccountRef_New_DLL(I).RefNo = KpGridW1.Grid.Rows(I).Cells(GrdTag_Ref).Value
                ' Sign convention: a D row stores Amount as entered, and any other side stores it
                ' negated. For example, 500 on C gives CreditAmt 500 and Amount -500.
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_DC).Value = "D" Then
                    udtAccountRef_New_DLL(I).DebitAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value
                    udtAccountRef_New_DLL(I).Amount = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value
                    udtAccountRef_New_DLL(I).OrgnalBillAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_OrigAmt).Value
                    If KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value = "New Ref." Then
                        udtAccountRef_New_DLL(I).OrgnalBillAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_OrigAmt).Value
                    Else
                        udtAccountRef_New_DLL(I).OrgnalBillAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_OrigAmt).Value * -1
                    End If
                Else
                    udtAccountRef_New_DLL(I).CreditAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value
                    udtAccountRef_New_DLL(I).Amount = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value * -1
                    If KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value = "New Ref." Then
                        udtAccountRef_New_DLL(I).OrgnalBillAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_OrigAmt).Value * -1
                    Else
                        udtAccountRef_New_DLL(I).OrgnalBillAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_OrigAmt).Value
                    End If
                End If
                ' OrgnalBillAmt ends up as the original-amount cell value as entered, with no sign
                ' applied, whichever branch ran above.
                udtAccountRef_New_DLL(I).OrgnalBillAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_OrigAmt).Value
                ' Adjusting and appending rows look up the code of the existing reference by
                ' account and ref number; a new reference gets code 0.
                If udtAccountRef_New_DLL(I).Method = "Adj. Ref." Then
                    udtAccountRef_New_DLL(I).RefCode = GlobalConstant.C_MS.GetAdjustment_RefCode(udtAccountRef_New_DLL(I).MasterCode, udtAccountRef_New_DLL(I).RefNo)
                ElseIf udtAccountRef_New_DLL(I).Method = "Append Ref." Then
                    udtAccountRef_New_DLL(I).RefCode = GlobalConstant.C_MS.GetAdjustment_RefCode(udtAccountRef_New_DLL(I).MasterCode, udtAccountRef_New_DLL(I).RefNo)
                Else
                    udtAccountRef_New_DLL(I).RefCode = 0
                End If
                udtAccountRef_New_DLL(I).Dated = CrOpDate
                udtAccountRef_New_DLL(I).DC_Nature = GlobalConstant.MasterDrCr2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_DC).Value)
                ' The grid holds the due date as a display string. It is turned back into a date
                ' and stored as dd-MMM-yyyy text.
                udtAccountRef_New_DLL(I).DueDate = Format(GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(I).Cells(GrdTag_DueDate).Value), "dd-MMM-yyyy")
                udtAccountRef_New_DLL(I).NepaliDate = GlobalConstant.SetRomanDate_2_NepaliDate(CrOpDate)
                ' Fiscal-year label built from the year of FYBegin and the next year, joined by a
                ' hyphen.
                udtAccountRef_New_DLL(I).NepaliFY = Year(NewGlobalConstant.CompanyInfoIxdatix.FYBegin) & "-" & Year(NewGlobalConstant.CompanyInfoIxdatix.FYBegin) + 1
                udtAccountRef_New_DLL(I).DefCurrencyAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_DefCurrencyAmt).Value
                udtAccountRef_New_DLL(I).CurrencyCode = KpGridW1.Grid.Rows(I).Cells(GrdTag_CurrencyCode).Value
                udtAccountRef_New_DLL(I).CurrencyRate = KpGridW1.Grid.Rows(I).Cells(GrdTag_CurrencyRate).Value
                ' Currency and amount for the row are copied only for multi-currency accounts;
                ' otherwise those fields keep their defaults.
                If Me.MultiCurrINAccount = True Then
                    udtAccountRef_New_DLL(I).MultiCur = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_MultiCurr).Value, 7)
                    udtAccountRef_New_DLL(I).MiltiCurrAmt = KpGridW1.Grid.Rows(I).Cells(GrdTag_MultiCurrAmt).Value
                End If
                ' Narration and reference group are copied only when the bill-by-bill
                ' configuration enables them. A hidden group column is filled further below
                ' instead.
                If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
                    udtAccountRef_New_DLL(I).Narration = KpGridW1.Grid.Rows(I).Cells(GrdTag_Narration).Value
                End If
                If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
                    udtAccountRef_New_DLL(I).RefGrp = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Group).Value, 115)
                End If
                udtAccountRef_New_DLL(I).SaleMan1 = KpGridW1.Grid.Rows(I).Cells(GrdTag_SaleMan1).Value
                udtAccountRef_New_DLL(I).SaleMan2 = KpGridW1.Grid.Rows(I).Cells(GrdTag_SaleMan2).Value
                udtAccountRef_New_DLL(I).SaleMan3 = KpGridW1.Grid.Rows(I).Cells(GrdTag_SaleMan3).Value
                ' Each salesman enable flag is set only when its cell compares greater than zero;
                ' otherwise the flag stays at its default.
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_SaleMan1).Value > 0 Then
                    udtAccountRef_New_DLL(I).SaleManEnable1 = True
                End If
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_SaleMan2).Value > 0 Then
                    udtAccountRef_New_DLL(I).SaleManEnable2 = True
                End If
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_SaleMan3).Value > 0 Then
                    udtAccountRef_New_DLL(I).SaleManEnable3 = True
                End If
                ' With the group column visible, an empty or "0" group rejects the save unless the
                ' dialog leaves YesNoClick nonzero. In that case the loop continues to the next
                ' row.
                If (Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Group).Value) = 0 Or KpGridW1.Grid.Rows(I).Cells(GrdTag_Group).Value = "0") And KpGridW1.Grid.Columns(GrdTag_Group).Visible Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid Ref Group Name Row No : " & I + 1
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 0 Then Exit Sub
                Else
                    ' With the group column hidden, the row is given group code 1406, and the cell
                    ' shows that group's name.
                    If KpGridW1.Grid.Columns(GrdTag_Group).Visible = False Then
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_Group).Value = GlobalConstant.C_MS.MasterCode2Name(1406)
                        udtAccountRef_New_DLL(I).RefGrp = 1406
                    End If
                End If
            End If
        Next
        ' YesNoClick 1 tells the caller the references were accepted and udtAccountRef_New_DLL is
        ' filled.
        CompInfo.YesNoClick = 1
        tmptestEnter_ProcessComplete = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles keys in the overlay reference editor. On Enter it validates the typed reference,
    ''' fills default values for a New Ref. row, writes the text into the cell, moves focus onward
    ''' and recalculates the totals.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim tmpGrdIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim I As Integer
        ' Finds the next visible column to the right of the current one. If there is none,
        ' tmpGrdIndex stays at the current column.
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible Then
                tmpGrdIndex = I
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' The typed text, not the cell value, is checked against stored references. This
            ' catches a duplicate before it ever reaches the grid.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = "New Ref." Then
                If MasterStuctures.CheckNew_RefDuplicate(GlobalConstant.C_MS.MasterName2Code(AccountName, 2), txtReference.TextBox1.Text, tmpModvchcode) = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.txtReference.Focus()
                    Exit Sub
                End If
            End If
            ' The typed text is compared only with rows above the current one, matching the check
            ' made on save.
            For J As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If Me.txtReference.TextBox1.Text = KpGridW1.Grid.Rows(J).Cells(GrdTag_Ref).Value Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.txtReference.Focus()
                    Exit Sub
                End If
            Next
            ' Defaults are filled only while editing column 1 of a New Ref. row; Adj. Ref. rows
            ' get no defaults here.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Then
                    ' Refreshes tmpBalance from the grid so the default amount below reflects
                    ' every row already entered.
                    Balance_reCalculate()
                    ' An amount already entered is kept; a default is proposed only when the cell
                    ' is blank.
                    If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = 0 Then
                        ' Over-allocated case. With AccountAmount 1000 and tmpBalance 1200, the
                        ' row gets 200 on side C, and tmpBalance becomes 1200 + 200 = 1400.
                        If (AccountAmount - tmpBalance) < 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat((tmpBalance - AccountAmount), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * GlobalConstant.tmpCurrencyConRate
                            ' The original amount of a new reference is always the full account
                            ' amount, whatever part is allocated to this row.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = GlobalConstant.KPCurrencyFormat((AccountAmount), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C"
                            tmpBalance += (tmpBalance - AccountAmount)
                        ElseIf (AccountAmount - tmpBalance) > 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat((AccountAmount - tmpBalance), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * GlobalConstant.tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = GlobalConstant.KPCurrencyFormat((AccountAmount), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure
                            tmpBalance += (AccountAmount - tmpBalance)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat((AccountAmount - tmpBalance), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * GlobalConstant.tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = GlobalConstant.KPCurrencyFormat((AccountAmount), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure
                            tmpBalance += (AccountAmount - tmpBalance)
                        End If
                    End If
                    ' Recomputed after the branch so that an amount typed before Enter also gets
                    ' its default-currency value, together with the current currency code and
                    ' rate.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * GlobalConstant.tmpCurrencyConRate
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CurrencyCode).Value = GlobalConstant.tmpCurrencyCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CurrencyRate).Value = GlobalConstant.tmpCurrencyConRate

                    ' A blank group takes the name of tmpForNewBlankRefGrpCode, and a blank side
                    ' takes the account's own D/C.
                    If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value = Nothing) Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value = GlobalConstant.C_MS.MasterCode2Name(tmpForNewBlankRefGrpCode)
                    End If
                    If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = Nothing) Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = AccountDC_Nataure
                    End If
                    ' A blank due date on any row after the first copies the row above. Every
                    ' other case, including a due date already entered, gets CrOpDate plus
                    ' LimitSaleDays.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Nothing And KpGridW1.Grid.CurrentRow.Index > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DueDate).Value
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = GlobalConstant.SetDate_2_RomanNepali(CrOpDate.AddDays(LimitSaleDays))
                    End If
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Adj. Ref." Then
                End If
            End If

            ' Salesman defaults come from the account's salesman detail and are applied only while
            ' the enable cell is blank, which is in effect on the first Enter for the row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable1).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable1).Value = MasterStuctures.udtAccountSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = MasterStuctures.udtAccountSalemanDetail.SalesmanName1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable2).Value = MasterStuctures.udtAccountSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = MasterStuctures.udtAccountSalemanDetail.SalesmanName2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable3).Value = MasterStuctures.udtAccountSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = MasterStuctures.udtAccountSalemanDetail.SalesmanName3
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The typed reference is written into the cell, and then the overlay is hidden and
            ' cleared so the next key press starts it empty.
            KpGridW1.Grid.CurrentCell.Value = Me.txtReference.TextBox1.Text
            Me.txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()
            ' Moves to the column found by the scan above, stays on the current cell, or drops to
            ' the first cell of the next row, depending on tmpGrdIndex and column 85.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpGrdIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or tmpGrdIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = tmpGrdIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Then
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Runs after the reference has been committed and defaults filled, so the totals and
            ' on-account label include this row.
            Call RecalculateGrid() 'this line is important and not to be changed 
        End If
    End Sub
    ''' <summary>
    ''' Each printable key on a grid cell opens the overlay editor that fits the current column. The
    ''' editor is sized and placed over the cell and seeded with the key that was pressed.
    ''' </summary>
    Private Sub KpGridw1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (character 9) is ignored so it can move between cells without opening an editor.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' Column 1 with no reference yet on a row that is not New Ref. opens the reference picker,
        ' with the pending-reference list shown under it at full grid width.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "New Ref." Then
            Me.txtRefList.Text = ""
            Me.txtRefList.SelectionStart = 1
            Me.txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to
            ' place the overlay over the cell.
            Me.txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtRefList.Focus()
            Me.txtRefList.Text = e.KeyChar
            ' Queues a space and then a backspace to the focused editor. This leaves its text as
            ' seeded but sends it keystrokes.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Me.RefList.Left = KpGridW1.Left
            Me.RefList.Top = Me.txtRefList.Top + Me.txtRefList.Height + 5
            Me.RefList.Visible = True
            Me.RefList.Width = KpGridW1.Width
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt Then
            Me.txtNumber.TextBox1.Text = ""
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtNumber.Visible = True
            Me.txtNumber.Focus()
            Me.txtNumber.TextBox1.Text = (e.KeyChar)
            Me.txtNumber.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
            Me.txtNarration.TextBox1.Text = ""
            Me.txtNarration.TextBox1.SelectionStart = 1
            Me.txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtNarration.Visible = True
            Me.txtNarration.Focus()
            Me.txtNarration.TextBox1.Text = (e.KeyChar)
            Me.txtNarration.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "Adj. Ref." And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "Append Ref." Then
            Me.txtReference.TextLoadType = TextLoadType.ProperCase
            Me.txtReference.TextMaxLength = 25
            Me.txtReference.TextBox1.Text = ""
            Me.txtReference.TextBox1.SelectionStart = 1
            Me.txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtReference.Visible = True
            Me.txtReference.Focus()
            Me.txtReference.TextBox1.Text = (e.KeyChar)
            Me.txtReference.TextBox1.SelectionStart = 1
        Else
            ' In this branch the D/C, group and method columns are tested one after another, each
            ' opening its own overlay.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                Me.txtDC.TextBox1.Text = ""
                Me.txtDC.TextBox1.SelectionStart = 1
                Me.txtDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtDC.Visible = True
                Me.txtDC.Focus()
                Me.txtDC.TextBox1.Text = (e.KeyChar)
                Me.txtDC.TextBox1.SelectionStart = 1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then      'RefGrp 
                Me.ListMaster.TextBox1.Text = ""
                Me.ListMaster.TextBox1.SelectionStart = 1
                Me.ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.ListMaster.Visible = True
                Me.ListMaster.Focus()
                Me.ListMaster.TextBox1.Text = (e.KeyChar)
                Me.ListMaster.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' The method list is rebuilt on every opening. Adj. Ref. is offered only when
            ' LoadPendingAdjust returns True, Append Ref. only when LoadAppendAdjust returns True,
            ' and New Ref. always.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
                Me.ListMethod.TextBox1.Text = ""
                Me.ListMethod.TextBox1.SelectionStart = 1
                Me.ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.ListMethod.Visible = True
                ' tmpStr starts with two fixed entries and gains one reference code per grid row.
                ' The list is passed to both loaders together with the account, side, currency,
                ' date and voucher code.
                Dim tmpStr As String = "-99999,-99999"
                For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
                    ' Collection stops at the first row with a blank amount, so later rows add no
                    ' codes.
                    If KpGridW1.Grid.Rows(Row.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
                    tmpStr = tmpStr & "," & MasterStuctures.GetRefNo2RefCode(CompInfo.DatabaseFullPath, KpGridW1.Grid.Rows(Row.Index).Cells(GrdTag_Ref).Value, GlobalConstant.C_MS.MasterName2Code(AccountName, 2))
                Next
                ListMethod.ListBox1.Items.Clear()
                If MasterStuctures.LoadPendingAdjust(Me.RefList, GlobalConstant.C_MS.MasterName2Code(AccountName, 2), Me.AccountDC_Nataure, GlobalConstant.C_MS.MasterName2Code(MultiCurrSymbol, 7), tmpStr, CrOpDate, False, tmpVchCode) = True Then
                    Call Me.ListMethod.ListBox1.Items.Add("Adj. Ref.")
                End If
                If MasterStuctures.LoadAppendAdjust(Me.RefList, GlobalConstant.C_MS.MasterName2Code(AccountName, 2), Me.AccountDC_Nataure, GlobalConstant.C_MS.MasterName2Code(MultiCurrSymbol, 7), tmpStr, CrOpDate, False, tmpVchCode, NewGlobalConstant.ConfigMiscIxdatix3.MaintainClearAppendReference) = True Then
                    Call Me.ListMethod.ListBox1.Items.Add("Append Ref.")
                End If
                Call Me.ListMethod.ListBox1.Items.Add("New Ref.")
                ListMethod.Focus()
                Me.ListMethod.TextBox1.Text = (e.KeyChar)
                Me.ListMethod.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Then
                GoTo NoaccessRow
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
                Me.txtRefList.Text = e.KeyChar
                Me.txtRefList.SelectionStart = 1
                Me.txtRefList.Visible = True
                Me.txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                Me.txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtRefList.Focus()
                Me.RefList.Left = KpGridW1.Left
                Me.RefList.Top = Me.txtRefList.Top + Me.txtRefList.Height + 5
                Me.RefList.Visible = True
                Me.RefList.Width = KpGridW1.Width
            End If
' Reached directly for a New Ref. row's reference column. The due-date column then opens the date
' editor, and the Enter key is marked as not valid through CompInfo.EnterKey_NotValid.
NoaccessRow:
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
                Me.txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
                Me.txtDate.TextBox1.SelectionStart = 1
                Me.txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtDate.Visible = True
                Me.txtDate.Focus()
                Me.txtDate.TextBox1.Text = e.KeyChar
                Me.txtDate.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            Else
            End If
        End If
    End Sub
    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' Called after each reference commit. The save-time allocation check relies on the labels
        ' and OnAccountAmount that this call refreshes.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
    ' tmpBalance: the references on the grid netted on the account's own side (its D/C adds, the other subtracts).
    Private Sub Balance_reCalculate()
        tmpBalance = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Appending "" turns an empty cell into an empty string; rows with no side, such as
            ' the blank entry row, are skipped.
            Dim DC As String = Strings.Left(R.Cells(GrdTag_DC).Value & "", 1)
            If DC = "" Then Continue For
            ' Thousands separators are removed before Val. For example, "1,250.00" gives 1250, and
            ' text with no leading number gives 0.
            Dim A As Double = Val(Replace(R.Cells(GrdTag_Amount).Value & "", ",", ""))
            ' For an account on D, rows of 1000 D and 300 C give tmpBalance 1000 - 300 = 700.
            If DC = Strings.Left(AccountDC_Nataure & "", 1) Then tmpBalance += A Else tmpBalance -= A
        Next
    End Sub
End Class
