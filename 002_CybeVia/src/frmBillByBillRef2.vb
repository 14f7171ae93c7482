' Lets the user split one account's amount across bill references in a grid, each row either a new
' reference or an adjustment against a pending one, and copies the rows into the shared
' udtAccountRef array on save. KpGridw1_RowColKeyPress opens an overlay editor (number, narration,
' reference text, D/C, group list or method list) over the current cell, seeded with the typed
' character. Enter in the reference editor commits its text, auto-fills a new reference's amount,
' side, currency and due date from the running balance, moves to another cell and recomputes
' totals. RecalculateGrid refreshes OnAccountAmount and the allocation labels that cmdSave_Click
' checks before saving, and Balance_reCalculate supplies the tmpBalance that the auto-fill starts
' from.
Imports CybeVia.GlobalConstant
Imports CybeVia.MasterStuctures
Public Class frmBillByBillRef2

    Public Master_F3New As Boolean
    ''' <summary>
    ''' When True, cmdSave_Click also stores each row's currency, looked up by name through C_MS,
    ''' and its multi-currency amount.
    ''' </summary>
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String

    Public tmpVchNoForNewRef As String
    Public tmpPendingAmt As Double
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim lastVisible_Colindex As Integer

    Private GridLast_Colindex As Boolean

    Public AccountName As String
    ''' <summary>
    ''' Total to allocate: the auto-fill compares it with tmpBalance, and RecalculateGrid passes it
    ''' to BillRefRecalculate.
    ''' </summary>
    Public AccountAmount As Double
    ''' <summary>
    ''' Days added to CrOpDate to give a new reference's default due date.
    ''' </summary>
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public AccountRow As Int16

    ''' <summary>
    ''' Stored as Dated on every saved row, and the base for the default due date.
    ''' </summary>
    Public CrOpDate As Date
    Public tmpNefRefVchNo As String

    ''' <summary>
    ''' Return value of BillRefRecalculate, quoted in the not-fully-allocated message on save.
    ''' </summary>
    Public OnAccountAmount As Double
    Public OnOrginalAmount As Double
    ''' <summary>
    ''' The save message appends "r" to this value, and Balance_reCalculate compares only its first
    ''' character. New rows take it as their side by default.
    ''' </summary>
    Public AccountDC_Nataure As String

    Public tmpAccountAmt As Double
    ''' <summary>
    ''' Netted total of the grid's references. Balance_reCalculate rebuilds it, and it then moves by
    ''' the amount auto-filled into a new row.
    ''' </summary>
    Public tmpBalance As Double
    Public tmpModvchcode As Long

    ''' <summary>
    ''' Column indexes into KpGridW1.Grid, one per field; cell reads and writes go through these.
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

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Set True up front and cleared only when the unallocated warning is shown, so it ends
        ' False only in that case.
        FullAllocation_RefAmt = True

        Dim i As Integer
        ' lblOnAccount shows while the amount is not fully allocated. YesNoClick is zeroed before
        ' the dialog, so unless the dialog changes it the save stops here and the form stays open.
        If lblOnAccount.Visible = True Then

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            FullAllocation_RefAmt = False
            If YesNoClick = 0 Then Exit Sub

        End If

        ' Captures the allocated total from the label that RecalculateGrid refreshes.
        Allocated_AccAmount = lblCrDr_Amt.Text

        ' Each slot up to the grid's row count is first reset from the template at index 100 of
        ' udtAccountRefArray. Slots for rows that turn out blank therefore hold the template's
        ' values.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            udtAccountRef(i) = udtAccountRefArray(100, i)
        Next

        For i = 0 To KpGridW1.Grid.Rows.Count - 1

            ' Rows are read in order until the first one with no Method; any rows after that are
            ' ignored even if filled.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value = Nothing Then Exit For

            udtAccountRef(i).SrNo = i + 1
            udtAccountRef(i).Method = KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value
            udtAccountRef(i).MasterCode = C_MS.MasterName2Code(AccountName, 2, 0)
            udtAccountRef(i).RefNo = KpGridW1.Grid.Rows(i).Cells(GrdTag_Ref).Value

            ' Debit rows keep Amount positive and credit rows store it negated. For example, a C
            ' row of 250 gives CreditAmt 250 and Amount -250.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                udtAccountRef(i).DebitAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value
                udtAccountRef(i).Amount = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value
                udtAccountRef(i).OrgnalBillAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
                If (KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value = "New Ref.") Then
                    udtAccountRef(i).OrgnalBillAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
                Else
                    udtAccountRef(i).OrgnalBillAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value * (-1)
                End If
            Else
                udtAccountRef(i).CreditAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value
                udtAccountRef(i).Amount = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value * (-1)

                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Method).Value = "New Ref." Then
                    udtAccountRef(i).OrgnalBillAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value * (-1)
                Else
                    udtAccountRef(i).OrgnalBillAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
                End If
            End If

            udtAccountRef(i).OrgnalBillAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
            ' Only adjustment rows carry the pending reference's code, found from the account code
            ' and reference number; every other method gets 0.
            If udtAccountRef(i).Method = "Adj. Ref." Then
                udtAccountRef(i).RefCode = C_MS.GetAdjustment_RefCode(udtAccountRef(i).MasterCode, udtAccountRef(i).RefNo)
            Else
                udtAccountRef(i).RefCode = 0
            End If
            udtAccountRef(i).Dated = CrOpDate
            ' The grid's D/C letter is converted to a stored code by MasterDrCr2Code.
            udtAccountRef(i).DC_Nature = MasterDrCr2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_DC).Value)
            ' Due dates sit in the grid as dd-MM-yyyy text, the form the Enter handler writes, so
            ' they are parsed with that exact pattern. A blank or differently formatted cell makes
            ' ParseExact throw.
            udtAccountRef(i).DueDate = DateTime.ParseExact(KpGridW1.Grid.Rows(i).Cells(GrdTag_DueDate).Value, "dd-MM-yyyy", Nothing)


            ' Currency fields are copied as the Enter handler set them for new references.
            udtAccountRef(i).DefCurrencyAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_DefCurrencyAmt).Value
            udtAccountRef(i).CurrencyCode = KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value
            udtAccountRef(i).CurrencyRate = KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value

            If MultiCurrINAccount = True Then
                udtAccountRef(i).MultiCur = C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_MultiCurr).Value, 7, 0)
                udtAccountRef(i).MiltiCurrAmt = KpGridW1.Grid.Rows(i).Cells(GrdTag_MultiCurrAmt).Value
            End If

            ' Narration, reference group and salesmen are stored only when the bill-by-bill
            ' configuration enables each of them.
            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
                udtAccountRef(i).Narration = KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value
            End If

            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
                udtAccountRef(i).RefGrp = C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Group).Value, 115, 0)
            End If

            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableSaleMan = True Then
                udtAccountRef(i).SaleMan1 = KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan1).Value
                udtAccountRef(i).SaleMan2 = KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan2).Value
                udtAccountRef(i).SaleMan3 = KpGridW1.Grid.Rows(i).Cells(GrdTag_SaleMan3).Value
            End If

            ' A blank group cell in a visible group column stops the save at that row. By then
            ' this row and all earlier ones have already been written into udtAccountRef.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Group).Value = "" And KpGridW1.Grid.Columns(GrdTag_Group).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Ref Group Name Row No : " & i + 1
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 0 Then Exit Sub
            End If

        Next

        ' The form closes only after every row up to the first blank Method has passed the group
        ' check.
        Me.Close()

    End Sub

    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim tmpGrdColIndex As Integer
        Dim tmpColLast As Integer

        ' tmpColLast starts at the current column and becomes the next visible column to its
        ' right, if there is one. After the loop, tmpGrdColIndex holds that column, or ColumnCount
        ' when none was found; the move at the end uses it.
        tmpColLast = KpGridW1.Grid.CurrentCell.ColumnIndex

        For tmpGrdColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpGrdColIndex).Visible = True Then
                tmpColLast = tmpGrdColIndex
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            ' The auto-fill runs only when the editor sits on column 1 and the row's method is New
            ' Ref. Column 1 is a fixed index, not one of the GrdTag fields.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Then
                    ' tmpBalance is rebuilt from the whole grid first, so the fill works from the
                    ' current amounts.
                    Call Balance_reCalculate()

                    ' An amount that is already present is kept; only an empty amount cell gets
                    ' the difference.
                    If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = 0 Then


                        ' With AccountAmount 1000 and tmpBalance 1200, the row gets 200 on the "C"
                        ' side. With tmpBalance 400, it gets 600 on the account's own side. When
                        ' the two are equal, for example 500 and 500, it gets 0.
                        If (AccountAmount - tmpBalance) < 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(tmpBalance - AccountAmount, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = FormatNumber(tmpBalance - AccountAmount, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C"
                            ' tmpBalance then moves by the same difference, so in the example
                            ' above 1200 becomes 1400.
                            tmpBalance = tmpBalance + (tmpBalance - AccountAmount)

                        ElseIf (AccountAmount - tmpBalance) > 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(AccountAmount - tmpBalance, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = FormatNumber(AccountAmount - tmpBalance, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure
                            ' Here tmpBalance ends equal to AccountAmount; for example, 400
                            ' becomes 1000.
                            tmpBalance = tmpBalance + (AccountAmount - tmpBalance)

                        Else

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(AccountAmount - tmpBalance, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * tmpCurrencyConRate
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = FormatNumber(AccountAmount - tmpBalance, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure
                            tmpBalance = tmpBalance + (AccountAmount - tmpBalance)

                        End If

                    End If
                    ' Currency fields are set on Enter for every New Ref. row, even when the
                    ' amount was already present. The default-currency amount is Amount times
                    ' tmpCurrencyConRate, so 200 at rate 1.5 gives 300.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DefCurrencyAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * tmpCurrencyConRate
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate

                    ' A row whose side is still empty takes the account's side.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DC).Value = AccountDC_Nataure
                    ' The due date is LimitSaleDays after CrOpDate, for example 30 days later,
                    ' written in the dd-MM-yyyy form that cmdSave_Click parses.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Format(CrOpDate.AddDays(LimitSaleDays), "dd-MM-yyyy")
                Else
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "Adj. Ref." Then

                    End If
                End If

            End If

            ' Salesman defaults come from udtAccountSalemanDetail only when the row's first enable
            ' cell is empty. All three pairs are then filled together, so a row that already has
            ' values keeps them.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable1).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable1).Value = udtAccountSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountSalemanDetail.SalesmanName1

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable2).Value = udtAccountSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountSalemanDetail.SalesmanName2

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalemanEnable3).Value = udtAccountSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountSalemanDetail.SalesmanName3
            End If


            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' The editor's text goes into whatever cell the editor was over.
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text

            ' The overlay is hidden and cleared, and DoEvents lets pending UI messages run before
            ' the current cell moves.
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()

            ' If there is a visible column to the right and the current column is not 85, focus
            ' moves to that column. If there is none and the current column is below 85, focus
            ' stays. On column 85, focus moves to the next visible column if one exists, otherwise
            ' to column 0 of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColLast And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or tmpColLast > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpGrdColIndex)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColLast And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If


            ' Totals and the on-account labels are refreshed after every Enter, so cmdSave_Click
            ' sees the committed row.
            Call RecalculateGrid()

        End If

    End Sub

    Private Sub KpGridw1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Tab keypresses open no editor.
        If Asc(e.KeyChar) = 9 Then Exit Sub

        ' Each branch below places an editor over the current cell, using the cell's display
        ' rectangle offset by the grid's position on the form. It focuses the editor and seeds it
        ' with the typed character, caret after it, so the keystroke that started editing is kept.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt) Then

            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
            txtNarration.TextBox1.Text = ""
            txtNarration.TextBox1.SelectionStart = 1
            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNarration.Visible = True
            txtNarration.Focus()
            txtNarration.TextBox1.Text = e.KeyChar
            txtNarration.TextBox1.SelectionStart = 1
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "Adj. Ref." Then
            ' Free-text references apply to any row whose method is not Adj. Ref., including rows
            ' with no method yet. The text is loaded in proper case and capped at 25 characters.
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
            ' The remaining columns are checked in separate If blocks, and each one opens its own
            ' editor when its column matches.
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

            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group) Then

                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = e.KeyChar
                ListMaster.TextBox1.SelectionStart = 1
                ' A space and then a backspace are sent to the focused list, which feeds it key
                ' input and leaves the typed text as it was.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")

            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
                ListMethod.TextBox1.Text = ""
                ListMethod.TextBox1.SelectionStart = 1
                ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMethod.Visible = True
                Dim tmpRowForNewRef As System.Windows.Forms.DataGridViewRow
                ' Reference codes of the rows already on the grid, up to the first row with no
                ' amount, are appended to a fixed comma-separated seed list and passed to
                ' LoadPendingAdjust.
                Dim tmpNewRef_RefList As String = "-99999,-99999"

                For Each tmpRowForNewRef In KpGridW1.Grid.Rows
                    If KpGridW1.Grid.Rows(tmpRowForNewRef.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
                    tmpNewRef_RefList = tmpNewRef_RefList & "," & MasterStuctures.GetRefNo2RefCode(DatabaseFullPath, KpGridW1.Grid.Rows(tmpRowForNewRef.Index).Cells(GrdTag_Ref).Value, 0)
                Next

                ListMethod.ListBox1.Items.Clear()
                ' Adj. Ref. is listed only when LoadPendingAdjust returns True for this account,
                ' side and CrOpDate. New Ref. is offered in every case, after it.
                If MasterStuctures.LoadPendingAdjust(Me.RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, 1391, tmpNewRef_RefList, CrOpDate, False, 0) = True Then
                    ListMethod.ListBox1.Items.Add("Adj. Ref.")
                End If

                ListMethod.ListBox1.Items.Add("New Ref.")
                ListMethod.Focus()
                ListMethod.TextBox1.Text = e.KeyChar
                ListMethod.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")

            ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Then
                Exit Sub

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then

                ' This branch is reached for the Ref column of an Adj. Ref. row, because other
                ' methods were routed to txtReference above. txtRefList covers the cell, and the
                ' RefList passed to LoadPendingAdjust opens 5 pixels below it, spanning the grid's
                ' width.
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

    End Sub

    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' Totals are delegated to BillRefRecalculate, which gets the amount and side column
        ' indexes, the account amount and side, and the three labels that cmdSave_Click later
        ' reads. Its return value becomes OnAccountAmount.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
    ' tmpBalance: the references on the grid netted on the account's own side (its D/C adds, the other subtracts).
    Private Sub Balance_reCalculate()
        tmpBalance = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Appending "" turns an empty cell into "", and rows with no side are skipped, which
            ' leaves blank rows out of the total.
            Dim DC As String = Strings.Left(R.Cells(GrdTag_DC).Value & "", 1)
            If DC = "" Then Continue For
            ' Thousands separators that FormatNumber adds are stripped before Val, so "1,200.00"
            ' reads as 1200. Text that Val cannot read counts as 0.
            Dim A As Double = Val(Replace(R.Cells(GrdTag_Amount).Value & "", ",", ""))
            ' For example, with the account on D, rows of D 500 and C 200 give 300.
            If DC = Strings.Left(AccountDC_Nataure & "", 1) Then tmpBalance += A Else tmpBalance -= A
        Next
    End Sub
End Class
