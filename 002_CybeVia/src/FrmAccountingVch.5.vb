' Lays out the voucher entry grid and works out the running balance shown for the account in the
' current row. Setgrid names, aligns and sizes the columns, hides the instrument and extra
' columns, and fills 100 numbered rows. It then places the debit and credit total labels under
' their columns and stacks the narration group and lblCurBalance below the grid. AccountBalance
' starts from the form's TempBaseCurrency and TempMultiCurrency balances, adds the grid's entries
' for the same account, and writes the result into that lblCurBalance.
Imports VB = Microsoft.VisualBasic
Imports BarcodeLib.Barcode
Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' tmpGrdIndex must be at least 23, because the loop further down hides columns 7 to 22 by
    ''' index and fails on a smaller column count.
    ''' </summary>
    Private Sub Setgrid()
        Dim i As Integer
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns(GrdTag_DC).Name = "D/C"
        KpGridW1.Grid.Columns(GrdTag_Account).Name = "Account"
        KpGridW1.Grid.Columns(GrdTag_Debit).Name = "Debit (Rs.)"
        KpGridW1.Grid.Columns(GrdTag_Credit).Name = "Credit (Rs.)"
        KpGridW1.Grid.Columns(GrdTag_InstType).Name = "Inst. Type"
        KpGridW1.Grid.Columns(GrdTag_InstNO).Name = "Inst. No."
        KpGridW1.Grid.Columns(GrdTag_ShortNarr).Name = "Short Narration"


        ' Sorting is turned off for every column, so clicking a header cannot reorder the entry
        ' rows.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        KpGridW1.Grid.Columns(GrdTag_DC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_Account).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_InstType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_InstNO).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ShortNarr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_DC).Width = 50
        KpGridW1.Grid.Columns(GrdTag_Account).Width = 325
        KpGridW1.Grid.Columns(GrdTag_Debit).Width = 140
        KpGridW1.Grid.Columns(GrdTag_Credit).Width = 140
        KpGridW1.Grid.Columns(GrdTag_InstType).Width = 80
        KpGridW1.Grid.Columns(GrdTag_InstNO).Width = 150
        KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 150

        ' A fixed 100 rows are created up front, and the header numbering below covers only these
        ' rows.
        KpGridW1.Grid.RowCount = 100

        ' Without instruments, the 230 pixels they used go to Account (+150) and Short Narration
        ' (+80). The visible columns then total 1035 pixels either way: 50+475+140+140+230 against
        ' 50+325+140+140+80+150+150.
        If InstruMentEnable = False Then
            KpGridW1.Grid.Columns(GrdTag_Account).Width = 475
            KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 230
            ' The hidden instrument columns go last: Mono counts hidden widths when it decides whether the cell it moves to is in view.
            KpGridW1.Grid.Columns(GrdTag_InstNO).DisplayIndex = tmpGrdIndex - 1 : KpGridW1.Grid.Columns(GrdTag_InstType).DisplayIndex = tmpGrdIndex - 1
            KpGridW1.Grid.Columns(GrdTag_InstType).Visible = False
            KpGridW1.Grid.Columns(GrdTag_InstNO).Visible = False
        End If

        For i = 7 To 22
            KpGridW1.Grid.Columns(i).Width = KpGridW1.Grid.Columns(i).MinimumWidth ' the least width (.NET clamps 0 to it)
            KpGridW1.Grid.Columns(i).Visible = False
        Next i

        ' Puts the debit total label under column 2 of the current row. GetCellDisplayRectangle
        ' returns an empty rectangle when that cell is not on screen, which leaves the label at
        ' the grid's own Left, so the check below swaps in a fixed position.
        lblDebitAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(2, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left

        If lblDebitAmt.Left = KpGridW1.Left Then
            If InstruMentEnable = False Then
                lblDebitAmt.Left = 600
            Else
                lblDebitAmt.Left = 450
            End If
        End If

        ' The credit label starts where the debit label ends and takes column 3's width, so the
        ' two totals sit side by side like their columns.
        lblDebitAmt.Width = KpGridW1.Grid.Columns(2).Width
        lblCreditAmt.Left = lblDebitAmt.Left + lblDebitAmt.Width
        lblCreditAmt.Width = KpGridW1.Grid.Columns(3).Width

        KpGridW1.Width = 1120
        GroupBox1.Width = KpGridW1.Width
        txtNarration1.Width = GroupBox1.Width - txtNarration1.Left - 19
        txtNarration2.Width = GroupBox1.Width - txtNarration2.Left - 19

        ' With ShowExtraInfo set here, the test below gives the grid 250 pixels of height.
        ShowExtraInfo = True

        If ShowExtraInfo = False Then
            KpGridW1.Height = 405
        Else
            KpGridW1.Height = 250
        End If
        ' Everything below the grid is placed from its bottom edge. The group box starts 22 pixels
        ' under it, the balance label 3 pixels under it and the total labels 5 pixels under it.
        GroupBox1.Top = KpGridW1.Top + KpGridW1.Height + 22
        lblCurBalance.Top = KpGridW1.Top + KpGridW1.Height + 3
        lblDebitAmt.Top = KpGridW1.Top + KpGridW1.Height + 5
        lblCreditAmt.Top = KpGridW1.Top + KpGridW1.Height + 5
        ' Processes pending window messages so the new sizes and positions take effect before the
        ' rows are numbered.
        Application.DoEvents()

        ' Row headers show 1-based numbers, so the first row reads 1 and the hundredth reads 100.
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Credits add to the balance and debits subtract from it, and a negative total is shown as a
    ''' positive Dr amount. For example, a starting 1000 with one 1500 debit line gives -500,
    ''' displayed as 500 Dr.
    ''' </summary>
    Private Sub AccountBalance()
        Dim i As Integer
        Dim TempBaseCurrency1 As Double
        Dim TempMultiCurrency1 As Double

        ' Works on copies, so the stored starting balances stay unchanged, and the column 1
        ' display below reports them as they are.
        TempBaseCurrency1 = TempBaseCurrency
        TempMultiCurrency1 = TempMultiCurrency

        i = 0
        ' Scans from the top and stops at the first row whose account cell is empty or Nothing, so
        ' entries below a blank row are not counted.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value) > 0 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Account).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value Then
                    ' In the company's own currency, the foreign total is zeroed and amounts go
                    ' straight into the base balance.
                    If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
                        TempMultiCurrency1 = 0
                        If Len(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value)) > 0 Then
                            TempBaseCurrency1 = TempBaseCurrency1 + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value)
                        End If
                        If Len(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value)) > 0 Then
                            TempBaseCurrency1 = TempBaseCurrency1 - CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value)
                        End If
                    Else
                        ' In another currency, each amount counts once in the foreign total and,
                        ' multiplied by the rate in txtConRate, in the base total. A rate of 80
                        ' turns a 10 credit into +10 foreign and +800 base. CDbl throws if the
                        ' rate text is not numeric.
                        If Len(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value)) > 0 Then
                            TempBaseCurrency1 = TempBaseCurrency1 + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value) * CDbl(txtConRate.TextBox1.Text)
                            TempMultiCurrency1 = TempMultiCurrency1 + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Credit).Value)
                        End If
                        If Len(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value)) > 0 Then
                            TempBaseCurrency1 = TempBaseCurrency1 - CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value) * CDbl(txtConRate.TextBox1.Text)
                            TempMultiCurrency1 = TempMultiCurrency1 - CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Debit).Value)
                        End If
                    End If
                End If
            Else
                Exit For
            End If

        Next i

        lblCurBalance.Visible = True

        ' Column index 1 shows the stored balance only, and any later column shows it with this
        ' voucher's lines for the account included. Column 0 leaves the label text as it was.
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                If TempBaseCurrency < 0 Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency * -1, 2) & " Dr )"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency, 2) & " Cr )"
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex > 1 Then
                If TempBaseCurrency1 < 0 Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency1 * -1, 2) & " Dr )"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency1, 2) & " Cr )"
                End If
            End If
        Else
            ' The foreign amount is appended as a plain number without KPCurrencyFormat, and its
            ' Dr or Cr suffix and sign flip follow the base balance's sign.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                If TempBaseCurrency < 0 Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency * -1, 2) & " Dr , " & txtCurrency.TextBox1.Text & " " & TempMultiCurrency * -1 & " Dr )"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency, 2) & " Cr , " & txtCurrency.TextBox1.Text & " " & TempMultiCurrency & " Cr )"
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex > 1 Then
                If TempBaseCurrency1 < 0 Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency1 * -1, 2) & " Dr , " & txtCurrency.TextBox1.Text & " " & TempMultiCurrency1 * -1 & " Dr)"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & KPCurrencyFormat(TempBaseCurrency1, 2) & " Cr , " & txtCurrency.TextBox1.Text & " " & TempMultiCurrency1 & " Cr)"
                End If
            End If
        End If

    End Sub

End Class
