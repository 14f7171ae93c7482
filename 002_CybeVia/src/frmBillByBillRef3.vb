' Drives a bill-by-bill reference grid for one account. A key press on KpGridW1 opens an overlay
' editor (a text box or a list) over the current cell, and the reference editor's Enter handler
' checks the value and writes it back. For a new reference, that handler also fills in the amount,
' group, D/C, due date and salesmen, moves to the next visible column and calls RecalculateGrid to
' refresh the allocated total. Balance_reCalculate nets the rows already entered, so a new
' reference can be pre-filled with what is left of the account amount. cmdSave_Click checks the
' grid, copies each filled row into GlobalConstant.udtAccountRef_New, sets CompInfo.YesNoClick to
' 1 and closes the form.
Imports CybeVia.MasterStuctures

Public Class frmBillByBillRef3

    Dim FirstTime_Active As Boolean
    Public AccountMasterCode As Long
    Public Master_F3New As Boolean
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    ''' <summary>
    ''' tmpVchCode is passed to LoadPendingAdjust and LoadAppendAdjust when the method list is
    ''' built.
    ''' </summary>
    Public tmpVchNoForNewRef As String
    Public tmpPendingAmt As Double
    Public tmpVchCode As Long
    ''' <summary>
    ''' Group code whose name is put into a New Ref. row's group cell when that cell is still empty
    ''' after Enter.
    ''' </summary>
    Dim tmpForNewBlankRefGrpCode As Long
    Dim drag As Boolean
    Dim mousex As Int32
    Dim mousey As Int32
    Dim lastVisible_Colindex As Integer
    Dim GridLast_Colindex As Boolean
    Public PartyAndRefNameMatch As Boolean
    Public AccountName As String
    Public AccountAmount As Double
    ''' <summary>
    ''' Days added to CrOpDate to give the due date written for a New Ref. row.
    ''' </summary>
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public AccountRow As Int16
    ''' <summary>
    ''' Stored as Dated on every saved reference, used as the base for due dates and passed to both
    ''' pending-reference loaders.
    ''' </summary>
    Public CrOpDate As Date
    Public tmpNefRefVchNo As String
    ''' <summary>
    ''' Holds what BillRefRecalculate returns and is quoted in the not-fully-allocated message on
    ''' save.
    ''' </summary>
    Public OnAccountAmount As Double
    Public OnOrginalAmount As Double

    ''' <summary>
    ''' Default D/C for new rows. Only its first character is compared in Balance_reCalculate, and
    ''' the save message appends "r" to it, so "D" is shown as "Dr".
    ''' </summary>
    Public AccountDC_Nataure As String
    Public tmpAccountAmt As Double
    ''' <summary>
    ''' Net of the grid rows on the account's own side, rebuilt by Balance_reCalculate and then
    ''' moved by the New Ref. fill-in.
    ''' </summary>
    Public tmpBalance As Double
    ''' <summary>
    ''' Passed to CheckNew_RefDuplicate along with the account code and the typed reference.
    ''' </summary>
    Public tmpModvchcode As Long

    ''' <summary>
    ''' Column indexes into KpGridW1.Grid. The GrdTag_ fields name each column that the handlers
    ''' read or write.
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
    Dim tmpGrdIndex As Integer


    ''' <summary>
    ''' Checks the grid, then rebuilds GlobalConstant.udtAccountRef_New from the filled rows. Each
    ''' failing check shows frmMsgOk and returns before YesNoClick is set to 1, so the caller can
    ''' tell a completed save by that value.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Starts as True and is set to False only on the not-fully-allocated path further down.
        GlobalConstant.FullAllocation_RefAmt = True
        Dim i As Integer

        'first validation 
        For i = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1

            ' Only rows above the current row are compared with it. With the cursor on row 3, rows
            ' 2, 1 and 0 are checked, and rows below are not.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Ref).Value Then


                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()

                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref No"

                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub

            End If

        Next i

        ' lblOnAccount is one of the labels RecalculateGrid passes to BillRefRecalculate, so its
        ' visibility follows the last recalculation.
        If lblOnAccount.Visible = True Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' Builds the message from OnAccountAmount, the account D/C plus "r", and the allocated
            ' amount and nature labels.
            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            GlobalConstant.FullAllocation_RefAmt = False

            ' YesNoClick was set to 0 before the dialog, so the save stops unless the dialog
            ' leaves a non-zero value. Otherwise it goes on with FullAllocation_RefAmt left False.
            If CompInfo.YesNoClick = 0 Then
                Exit Sub
            End If
        End If

        'account amount and allocated amount
        GlobalConstant.Allocated_AccAmount = lblCrDr_Amt.Text


        'blank ref and blank amount

        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Flags a row that has something in column 0 but an empty reference. If that row also
            ' has no method, the scan ends there without a message.
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Ref).Value) = 0 And Len(KpGridW1.Grid.Rows(i).Cells(0).Value) > 0 Then
                ' An empty method ends the scan, so rows after it are not checked for blank
                ' references.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value = Nothing Then
                    Exit For
                End If
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Reference "


                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        Next i

        '---------------------------


        'new ref code
        GlobalConstant.udtAccountRef_New = Nothing
        'allocation new filled cell
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The loop walks rows from the top and stops at the first row with no method, so only
            ' a contiguous run of filled rows is copied.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value <> Nothing Then

                ' Grows the array to index i while keeping earlier entries. Because the loop stops
                ' at the first gap, the indexes match the row numbers: three filled rows give
                ' entries 0 to 2 with SrNo 1 to 3.
                ReDim Preserve GlobalConstant.udtAccountRef_New(i)
                GlobalConstant.udtAccountRef_New(i).SrNo = i + 1

                GlobalConstant.udtAccountRef_New(i).Method = KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value
                ' The account is looked up by name for every row, so all entries carry the same
                ' MasterCode.
                GlobalConstant.udtAccountRef_New(i).MasterCode = GlobalConstant.C_MS.MasterName2Code(AccountName, 2, 0)
                GlobalConstant.udtAccountRef_New(i).RefNo = KpGridW1.Grid.Rows(i).Cells(GrdTag_Ref).Value
                ' Debit rows keep a positive Amount and fill DebitAmt. Credit rows fill CreditAmt
                ' and store a negative Amount, so 250 in "C" gives CreditAmt 250 and Amount -250.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then

                    GlobalConstant.udtAccountRef_New(i).DebitAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value)
                    GlobalConstant.udtAccountRef_New(i).Amount = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value)
                    GlobalConstant.udtAccountRef_New(i).OrgnalBillAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value)
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value = "New Ref." Then
                        GlobalConstant.udtAccountRef_New(i).OrgnalBillAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value)
                    Else
                        GlobalConstant.udtAccountRef_New(i).OrgnalBillAmt = CDbl((KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value) * -1)
                    End If
                Else
                    GlobalConstant.udtAccountRef_New(i).CreditAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value)
                    GlobalConstant.udtAccountRef_New(i).Amount = CDbl((KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) * -1)
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value = "New Ref." Then
                        GlobalConstant.udtAccountRef_New(i).OrgnalBillAmt = CDbl((KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value) * -1)
                    Else
                        GlobalConstant.udtAccountRef_New(i).OrgnalBillAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value)
                    End If

                End If
                GlobalConstant.udtAccountRef_New(i).OrgnalBillAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value)
                ' Only an Adj. Ref. row looks up an existing reference code, by account code and
                ' reference number. Every other method stores 0.
                If GlobalConstant.udtAccountRef_New(i).Method = "Adj. Ref." Then
                    GlobalConstant.udtAccountRef_New(i).RefCode = GlobalConstant.C_MS.GetAdjustment_RefCode(GlobalConstant.udtAccountRef_New(i).MasterCode, GlobalConstant.udtAccountRef_New(i).RefNo)
                Else
                    GlobalConstant.udtAccountRef_New(i).RefCode = 0
                End If

                ' Every row is dated CrOpDate, whatever its due date.
                GlobalConstant.udtAccountRef_New(i).Dated = CrOpDate
                ' The D/C cell text is turned into its code by MasterDrCr2Code.
                GlobalConstant.udtAccountRef_New(i).DC_Nature = MasterDrCr2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value)
                ' The due-date cell holds text; the Enter handler writes it as dd-MM-yyyy.
                GlobalConstant.udtAccountRef_New(i).DueDate = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(i).Cells(GrdTag_DueDate).Value, False)
                ' The three currency fields come from the cells that the Enter handler filled from
                ' tmpCurrencyCode and tmpCurrencyConRate.
                GlobalConstant.udtAccountRef_New(i).DefCurrencyAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_DefCurrencyAmt).Value)
                GlobalConstant.udtAccountRef_New(i).CurrencyCode = CLng(KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value)
                GlobalConstant.udtAccountRef_New(i).CurrencyRate = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value)

                ' Multi-currency fields are set only for a multi-currency account; otherwise they
                ' keep their defaults.
                If MultiCurrINAccount = True Then
                    GlobalConstant.udtAccountRef_New(i).MultiCur = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_MultiCurr).Value, 7, 0)
                    GlobalConstant.udtAccountRef_New(i).MiltiCurrAmt = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MultiCurrAmt).Value)
                End If


                ' Narration, reference group and salesmen are copied only when the bill-by-bill
                ' configuration enables them.
                If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
                    GlobalConstant.udtAccountRef_New(i).Narration = KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value
                End If

                If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
                    GlobalConstant.udtAccountRef_New(i).RefGrp = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Group).Value, 115, 0)
                End If

                If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableSaleMan = True Then
                    GlobalConstant.udtAccountRef_New(i).SaleMan1 = CLng(KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan1).Value)
                    GlobalConstant.udtAccountRef_New(i).SaleMan2 = CLng(KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan2).Value)
                    GlobalConstant.udtAccountRef_New(i).SaleMan3 = CLng(KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan3).Value)
                    ' The enable flags are only ever turned on here, one for each salesman cell
                    ' above 0.
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan1).Value > 0 Then
                        GlobalConstant.udtAccountRef_New(i).SaleManEnable1 = True
                    End If
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan2).Value > 0 Then
                        GlobalConstant.udtAccountRef_New(i).SaleManEnable2 = True
                    End If
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan3).Value > 0 Then
                        GlobalConstant.udtAccountRef_New(i).SaleManEnable3 = True
                    End If

                End If

                ' With the group column visible, a group that is empty or "0" is rejected with its
                ' 1-based row number. If the dialog leaves YesNoClick at 0, the save stops.
                ' Otherwise the row stays in the array with whatever RefGrp it got.
                If (((Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Group).Value) = 0) Or (KpGridW1.Grid.Rows(i).Cells(GrdTag_Group).Value = "0")) And KpGridW1.Grid.Columns(GrdTag_Group).Visible) Then

                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid Ref Group Name Row No : " & i + 1

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 0 Then
                        Exit Sub
                    End If

                ElseIf (KpGridW1.Grid.Columns(GrdTag_Group).Visible = False) Then
                    ' With the group column hidden, the row gets the fixed group 1406, both as a
                    ' name in the grid and as the code in the entry.
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Group).Value = GlobalConstant.C_MS.MasterCode2Name(1406)
                    GlobalConstant.udtAccountRef_New(i).RefGrp = 1406

                End If

            Else
                ' The first row without a method ends the copy; rows below it are ignored.
                Exit For
            End If
        Next i

        ' Marks the save as completed for whoever reads CompInfo.YesNoClick after the form closes.
        CompInfo.YesNoClick = 1
        GlobalVariables.tmptestEnter_ProcessComplete = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter handler for the reference overlay. It rejects duplicates, fills defaults for a New
    ''' Ref. row, writes the typed text into the current cell, moves the cursor and recalculates the
    ''' totals. Keys other than Enter only run the column search.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim j As Integer
        Dim k As Integer
        Dim i As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex

        ' Finds the first visible column to the right of the current one and keeps its index in
        ' both i and j. If none is visible, i stays at the current column and j ends one past the
        ' last column.
        For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                i = j
                Exit For
            End If
        Next j

        If e.KeyCode = Keys.Enter Then
            'first validation 
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = "New Ref." Then


                ' A New Ref. is first checked against references already stored for this account,
                ' using the account code, the typed text and tmpModvchcode.
                If CheckNew_RefDuplicate(C_MS.MasterName2Code(AccountName, 2, 0), txtReference.TextBox1.Text, tmpModvchcode) = True Then

                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()

                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If


            End If


            'first validation 
            For k = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1

                ' Then the typed text is compared with the references in the rows above. As in
                ' cmdSave_Click, rows below are not checked.
                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(k).Cells(GrdTag_Ref).Value Then


                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()

                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub

                End If

            Next k
            ' Defaults are filled in only while column 1 is being edited, and only for a New Ref.
            ' row. The Adj. Ref. branch does nothing.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Then
                    ' tmpBalance is rebuilt from the grid first, so the suggested amount reflects
                    ' every row entered so far.
                    Balance_reCalculate()

                    ' An amount already typed is kept; only an empty amount gets the suggestion.
                    If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = 0 Then
                        ' With AccountAmount 1000 and rows netting 1200, the row gets 200.00 in
                        ' "C". With rows netting 600, it gets 400.00 on the account's own side and
                        ' tmpBalance becomes 1000. When the two are equal, the row gets 0.00 on
                        ' the account side.
                        If AccountAmount - tmpBalance < 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(tmpBalance - AccountAmount, 2)
                            ' The default-currency amount is the formatted amount times
                            ' tmpCurrencyConRate, so with 400.00 and a rate of 2 it is 800.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) * tmpCurrencyConRate
                            ' The original amount is always the full account amount, not the
                            ' suggested remainder.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = FormatNumber(AccountAmount, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C"
                            tmpBalance = tmpBalance + (tmpBalance - AccountAmount)
                        ElseIf AccountAmount - tmpBalance > 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(AccountAmount - tmpBalance, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) * tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = FormatNumber(AccountAmount, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure
                            tmpBalance = tmpBalance + (AccountAmount - tmpBalance)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(AccountAmount - tmpBalance, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) * tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = FormatNumber(AccountAmount, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure
                            tmpBalance = tmpBalance + (AccountAmount - tmpBalance)
                        End If
                    End If
                    ' This runs even when the amount was already present, so the currency amount,
                    ' code and rate always match the current tmpCurrencyConRate and
                    ' tmpCurrencyCode.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) * tmpCurrencyConRate
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate
                    ' Empty group and D/C cells get defaults; values already chosen are kept.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value = GlobalConstant.C_MS.MasterCode2Name(tmpForNewBlankRefGrpCode)
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = AccountDC_Nataure
                    End If
                    ' The due date is always rewritten as CrOpDate plus LimitSaleDays, formatted
                    ' dd-MM-yyyy.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Format(CrOpDate.AddDays(LimitSaleDays), "dd-MM-yyyy")
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Adj. Ref." Then
                End If

            End If

            ' Salesman defaults come from udtAccountSalemanDetail only when the first enable cell
            ' is empty, so a row that already has salesmen keeps them.
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable1).Value = Nothing) Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable1).Value = udtAccountSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountSalemanDetail.SalesmanName1

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable2).Value = udtAccountSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountSalemanDetail.SalesmanName2

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable3).Value = udtAccountSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountSalemanDetail.SalesmanName3

            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Commits the typed reference to the current cell, then hides and clears the overlay
            ' so the next key press starts empty.
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()
            ' If the current column is neither i nor 85, or if i is above 85, the cursor jumps to
            ' column j. If it is on i and i is not 85, it stays. The remaining case, sitting on 85
            ' with i no higher than 85, moves to column 0 of the next row.
            If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> i) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85)) Or (i > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                KpGridW1.Focus()
            ElseIf ((KpGridW1.Grid.CurrentCell.ColumnIndex = i) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85)) Then
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' The totals and on-account labels are refreshed after every committed reference.
            RecalculateGrid()
        End If
    End Sub

    ''' <summary>
    ''' Routes a typed character to an overlay editor chosen by the current column and the row's
    ''' method. The editor is placed over the cell, focused and seeded with the character, so typing
    ''' starts editing directly.
    ''' </summary>
    Private Sub KpGridw1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Tab (character 9) opens no editor.
        If Asc(e.KeyChar) = 9 Then

        ElseIf ((KpGridW1.Grid.CurrentCell.ColumnIndex = 1) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref).Value) = 0)) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "New Ref.") Then
            ' Column 1 with an empty reference and a method other than New Ref. opens the
            ' reference picker, with RefList shown under it across the full grid width.
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' GetCellDisplayRectangle is relative to the grid, so KpGridW1's Left and Top are
            ' added to put the overlay over the cell on the form.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            txtRefList.Text = e.KeyChar
            ' Sending a space and then a backspace leaves the text as the typed character while
            ' the picker still receives keyboard input.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width

        ElseIf ((KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt)) Then
            ' The amount and original-amount columns share one numeric editor.
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration) Then
            txtNarration.TextBox1.Text = ""
            txtNarration.TextBox1.SelectionStart = 1

            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNarration.Visible = True

            txtNarration.Focus()
            txtNarration.TextBox1.Text = e.KeyChar
            txtNarration.TextBox1.SelectionStart = 1

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "Adj. Ref." And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "Append Ref." Then

            ' The free-text reference editor is used only when the method is neither Adj. Ref. nor
            ' Append Ref. It uses proper case and allows at most 25 characters.
            txtReference.TextLoadType = TextLoadType.ProperCase
            txtReference.TextMaxLength = 25
            txtReference.TextBox1.Text = ""
            txtReference.TextBox1.SelectionStart = 1
            txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtReference.Visible = True
            txtReference.Focus()
            txtReference.TextBox1.Text = e.KeyChar
            txtReference.TextBox1.SelectionStart = 1
        Else
            ' The checks from here on are separate If blocks, so the D/C check, the
            ' group/method/reference chain and the due-date check can each open their editor for
            ' the same key.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
                txtDC.TextBox1.Text = ""
                txtDC.TextBox1.SelectionStart = 1

                txtDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDC.Visible = True
                txtDC.Focus()
                txtDC.TextBox1.Text = e.KeyChar
                txtDC.TextBox1.SelectionStart = 1


            End If
            ' The group list is seeded the same way as the reference picker, with a space and a
            ' backspace.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
                ListMaster.TextBox1.Text = ""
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

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
                ListMethod.TextBox1.Text = ""
                ListMethod.TextBox1.SelectionStart = 1
                ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMethod.Visible = True


                Dim tmpNewRefType As String

                ' Starts a comma-separated list of reference codes with a fixed seed pair, then
                ' adds the code of each row's reference for this account.
                tmpNewRefType = "-99999,-99999"
                For Each r As DataGridViewRow In KpGridW1.Grid.Rows
                    ' The scan stops at the first row with no amount, so only the contiguous
                    ' filled rows are listed.
                    If KpGridW1.Grid.Rows(r.Index).Cells(GrdTag_Amount).Value = Nothing Then
                        Exit For
                    Else
                        tmpNewRefType = tmpNewRefType & "," & GetRefNo2RefCode(CompInfo.DatabaseFullPath, KpGridW1.Grid.Rows(r.Index).Cells(GrdTag_Ref).Value, C_MS.MasterName2Code(AccountName, 2, 0))
                    End If


                Next

                ' The method list is rebuilt on every key. Adj. Ref. and Append Ref. appear only
                ' when their loader returns True for this account, D/C, currency and code list.
                ' New Ref. is always offered, and always last.
                ListMethod.ListBox1.Items.Clear()
                ' Both loaders are given RefList along with the other arguments.
                If LoadPendingAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), tmpNewRefType, CrOpDate, False, tmpVchCode) = True Then
                    ListMethod.ListBox1.Items.Add("Adj. Ref.")
                End If

                If LoadAppendAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), tmpNewRefType, CrOpDate, False, tmpVchCode, False) = True Then
                    ListMethod.ListBox1.Items.Add("Append Ref.")
                End If

                ListMethod.ListBox1.Items.Add("New Ref.")
                ListMethod.Focus()
                ListMethod.TextBox1.Text = e.KeyChar
                ListMethod.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf ((KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref.")) Then

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
                ' An Adj. Ref. or Append Ref. row's reference column opens the picker seeded with
                ' the character, without the space and backspace.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref) Then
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


            ' The due-date editor briefly shows the cell's current value, which is then replaced
            ' by the typed character.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
                txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = e.KeyChar
                txtDate.TextBox1.SelectionStart = 1
                ' Sets CompInfo.EnterKey_NotValid to True only when the date editor opens.
                CompInfo.EnterKey_NotValid = True
            Else
            End If
        End If
    End Sub
    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' BillRefRecalculate gets the grid, the amount and D/C column indexes, the account amount
        ' and D/C, and the three labels. What it returns becomes OnAccountAmount.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
    ' tmpBalance: the references on the grid netted on the account's own side (its D/C adds, the other subtracts).
    Private Sub Balance_reCalculate()
        ' Recomputed from zero on each call, so repeated calls give the same result.
        tmpBalance = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Rows with an empty D/C are skipped. Only the first letter is compared, so "Dr" and
            ' "D" count as the same side.
            Dim DC As String = Strings.Left(R.Cells(GrdTag_DC).Value & "", 1)
            If DC = "" Then Continue For
            ' Thousands separators are stripped before Val, so "1,200.00" counts as 1200. Text
            ' that Val cannot read counts as 0.
            Dim A As Double = Val(Replace(R.Cells(GrdTag_Amount).Value & "", ",", ""))
            ' For an account in "D" with rows 500 D and 200 C, tmpBalance is 500 - 200 = 300.
            If DC = Strings.Left(AccountDC_Nataure & "", 1) Then tmpBalance += A Else tmpBalance -= A
        Next
    End Sub
End Class
