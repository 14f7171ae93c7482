''' <summary>
''' Splits one amount across reference rows in a grid, works out GST for each row, and shows
''' per-rate totals in eight rows of summary labels. LoadGridBinModify clears the grid, seeds the
''' current row from tmpVchNo and tmpAmount, and fills rows from the shared udtSelnoviaReceiptRef
''' array. The two key handlers recompute the current row's tax when column 2 is current, then move
''' the current cell along the row, to the next row or to cmdSave. AccountCentral picks the scheme
''' everywhere: True puts the whole tax in the IGST columns, while False halves it into CGST and
''' SGST and widens KpGroup2 for the extra column. After each edit, both handlers rebuild the
''' summary labels from the grid and then call reCalculate.
''' </summary>
Public Class frmSelnoviaGST
    ''' <summary>
    ''' Five parallel label arrays form the summary table, and slot j of each describes one tax
    ''' rate; the loops here touch slots 0 to 7. In the split (non-central) scheme the IGST labels
    ''' hold CGST figures and the SGST labels hold SGST figures.
    ''' </summary>
    Dim TRate() As Label
    Dim TAmt() As Label
    Dim IGST() As Label
    Dim SGST() As Label
    Dim Total() As Label

    Dim firsttimeActivate As Boolean
    Public AccountName As String
    ''' <summary>
    ''' True selects the single IGST scheme with the narrow summary panel; False selects the CGST
    ''' plus SGST split with the wide panel.
    ''' </summary>
    Public AccountCentral As Boolean
    ''' <summary>
    ''' Amount to be distributed over the rows. Its difference from lblCrDr_Amt prefills a new row's
    ''' amount, and matching it to lblCrDr_Amt sends focus to cmdSave.
    ''' </summary>
    Public tmpAmount As Double
    ''' <summary>
    ''' Written into the Ref cell of the current row when LoadGridBinModify seeds the grid.
    ''' </summary>
    Public tmpVchNo As String
    Public StateCode As Long
    Public OnAccountAmount As Double
    Public tmpAccountAmt As Double

    ''' <summary>
    ''' Column indexes into KpGridW1.Grid for each field; cells are addressed through these, while
    ''' the navigation code uses the literal column indexes 0, 1 and 2.
    ''' </summary>
    Dim GrdTag_Ref As Integer
    Dim GrdTag_Amount As Integer

    Dim GrdTag_TaxRate As Integer
    Dim GrdTag_IGST As Integer
    Dim GrdTag_CGST As Integer
    Dim GrdTag_SGST As Integer

    Dim GrdTag_IGSTAMT As Integer
    Dim GrdTag_CGSTAMT As Integer
    Dim GrdTag_SGSTAMT As Integer
    Dim GrdTag_TAXAMT As Integer
    Dim tmpGrdIndex As Integer


    ''' <summary>
    ''' Rebuilds the grid and the summary for an existing entry. Grid cells are written as formatted
    ''' text, and here the summary labels get one slot per array entry, not one slot per rate as in
    ''' the handlers' rebuild.
    ''' </summary>
    Private Sub LoadGridBinModify()

        ' Sets the header captions for the scheme before any rows are drawn; the bind loop below
        ' sets them again for each entry.
        If AccountCentral = False Then
            Label5.Text = "CGST"
            Label6.Visible = True
        Else
            Label5.Text = "IGST"
            Label6.Visible = False
        End If

        Dim i, k As Integer
        'Blank Grid Value
        For i = 0 To KpGridW1.Grid.RowCount - 1
            ' Clearing stops at the first row whose column 0 is empty, so it assumes the used rows
            ' run contiguously from the top.
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            For k = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(i).Cells(k).Value = Nothing
            Next k
        Next i
        ' Seeds whichever row is current, not necessarily row 0; the bind loop below then
        ' overwrites rows from row 0 upward.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref).Value = tmpVchNo
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpAmount, 2)
        ' The taxable amount starts as the full amount, unformatted, and the IGST rate starts at
        ' 0, so the seeded row begins untaxed.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = tmpAmount
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = 0

        Dim row As DataGridViewRow
        ' In the central scheme every row writes slot 0, so after the loop slot 0 shows the last
        ' row before the first empty Amount cell.
        For Each row In Me.KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
            If AccountCentral = True Then
                TRate(0).Visible = True
                TRate(0).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"

                TAmt(0).Visible = True
                TAmt(0).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)

                IGST(0).Visible = True
                IGST(0).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGST).Value, 2)
                KpGroup2.Width = 416
            End If
        Next row


        'Grid Bind
        Dim p As Integer
        ' Reads entries 0 to UBound minus 1 and stops at the first entry whose RefNo is Nothing.
        ' For example, an array with upper bound 8 yields at most entries 0 to 7, matching the
        ' eight label slots.
        For p = 0 To UBound(udtSelnoviaReceiptRef) - 1
            If udtSelnoviaReceiptRef(p).RefNo = Nothing Then Exit For
            KpGridW1.Grid.Rows(p).Cells(GrdTag_Ref).Value = udtSelnoviaReceiptRef(p).RefNo
            KpGridW1.Grid.Rows(p).Cells(GrdTag_Amount).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).SelnoviaAmt, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_TaxRate).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxRate, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_IGST).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).IGSTPer, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_CGST).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).CGSTPer, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_SGST).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).SGSTPer, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_IGSTAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).IGSTAmt, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_CGSTAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).CGSTAmt, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_SGSTAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).SGSTAmt, 2)
            KpGridW1.Grid.Rows(p).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt, 2)
            ' Central scheme: only the rate, taxable amount and IGST columns are shown, so the
            ' panel shrinks to width 416 and the IGST header replaces CGST.
            If AccountCentral = True Then
                TRate(p).Visible = True
                TRate(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxRate, 2) & "%"
                TAmt(p).Visible = True
                TAmt(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt, 2)
                IGST(p).Visible = True
                IGST(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                KpGroup2.Width = 416

                Label5.Text = "IGST"
                Label6.Visible = False
                Label15.Location = New Point(350, 323)
                ' Total labels are placed at y 347 for slot 0, 357 for slot 1, then every 15
                ' pixels up to 447 for slot 7. An entry with p above 7 matches none of these
                ' branches and gets no Total.
                If p = 0 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 347)
                    ' Total adds the taxable amount and IGST back together, e.g. 1000.00 + 180.00
                    ' = 1180.00, which is the gross amount of the row.
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If

                If p = 1 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 357)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
                If p = 2 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 372)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
                If p = 3 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 387)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
                If p = 4 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 402)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
                If p = 5 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 417)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
                If p = 6 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 432)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
                If p = 7 Then
                    Total(p).Visible = True
                    Total(p).Location = New Point(350, 447)
                    Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).IGSTAmt, 2)
                End If
            Else
                ' Split scheme: the IGST label column carries CGST and the SGST column carries
                ' SGST, with Label6 shown as the second tax header.
                TRate(p).Visible = True
                TRate(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxRate, 2) & "%"
                TAmt(p).Visible = True
                TAmt(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt, 2)
                IGST(p).Visible = True
                IGST(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).CGSTAmt, 2)
                SGST(p).Visible = True
                SGST(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).SGSTAmt, 2)


                Label6.Visible = True
                Label5.Text = "CGST"
                KpGroup2.Width = 535
                Label15.Location = New Point(450, 324)
                ' In this branch Total keeps its current location; only its text and visibility
                ' change.
                Total(p).Visible = True
                ' Total = taxable + CGST + SGST, e.g. 1000.00 + 90.00 + 90.00 = 1180.00.
                Total(p).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(p).TaxAmt + udtSelnoviaReceiptRef(p).CGSTAmt + udtSelnoviaReceiptRef(p).SGSTAmt, 2)
            End If
        Next p
        ' Processes pending window messages before the cell rectangle is measured for positioning.
        Application.DoEvents()
        ' Aligns lblCrDr_Amt under column 1 of the current row. The cell's left edge is relative
        ' to the grid, so KpGridW1.Left is added to get form coordinates.
        lblCrDr_Amt.Left = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblCrDr_Amt.Width = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Width
    End Sub
    ''' <summary>
    ''' Reacts to a key in the grid. F9 only calls reCalculate. Otherwise the method checks the Ref
    ''' cell, recomputes tax when column 2 is current, moves the current cell, rebuilds the summary
    ''' and calls reCalculate.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F9 Then
            reCalculate()
            Exit Sub
        End If

        ' Leaving column 0 with an empty Ref cell shows a modal message and returns the current
        ' cell to column 0, so no later step runs.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Ref).Value) = 0 Then
            ' YesNoClick is reset before the modal message, and frmMsgOk is disposed once it
            ' closes.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Ref No. Field Not Be Empty"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Focus()
            Exit Sub
        End If

        Dim i As Integer

        ' Finds the next visible column to the right of the current one. On the last column the
        ' current column is kept.
        If KpGridW1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridW1.Grid.ColumnCount Then
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then Exit For
            Next
        Else
            i = KpGridW1.Grid.CurrentCell.ColumnIndex
        End If
        Dim Tax As Double
        ' Column 2 holds the entered rate. The tax is taken out of the amount as tax-inclusive.
        ' For example, amount 1180 at rate 18 gives 1180 * 18 / 118 = 180, so IGST is 180.00 and
        ' CGST and SGST are 90.00 each.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            Dim tmpAmt As Double
            Dim AmtTax As Double
            Dim IGST, CGST, SGST As Double

            Tax = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TaxRate).Value
            tmpAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value
            AmtTax = (tmpAmt * Tax / (Tax + 100))
            ' Each figure goes through KPCurrencyFormat and back through CDbl, so later arithmetic
            ' uses the two-decimal values; the two halves are formatted separately.
            IGST = CDbl(KPCurrencyFormat(AmtTax, 2))
            CGST = CDbl(KPCurrencyFormat(AmtTax / 2, 2))
            SGST = CDbl(KPCurrencyFormat(AmtTax / 2, 2))
            If AccountCentral = True Then

                ' Central scheme: taxable = 1180 - 180 = 1000.00, the IGST rate cell holds the
                ' full rate, and the CGST and SGST columns are zeroed so that no split values from
                ' an earlier edit remain.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(tmpAmt - IGST, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = KPCurrencyFormat(Tax, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAMT).Value = KPCurrencyFormat(IGST, 2)


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGST).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGST).Value = 0

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAMT).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAMT).Value = 0
            Else
                ' Split scheme: taxable = amount minus both halves, and the IGST columns are
                ' zeroed.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(tmpAmt - (CGST + SGST), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAMT).Value = 0

                ' The rate is halved without formatting, so 18 becomes 9 and 9 in the rate cells.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGST).Value = Tax / 2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGST).Value = Tax / 2

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAMT).Value = CGST
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAMT).Value = SGST

            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)

            ' A new row's empty amount is prefilled with the balance still to allocate. For
            ' example, tmpAmount 5000 with 3000 already shown in lblCrDr_Amt gives 2000.00.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value) = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpAmount - CDbl(lblCrDr_Amt.Text), 2)
            End If

        Else

            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                ' Once lblCrDr_Amt equals tmpAmount after a rate entry, focus goes to cmdSave;
                ' otherwise the current cell moves to column 0 of the next row.
                If tmpAmount = CDbl(lblCrDr_Amt.Text) And KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                    cmdSave.Focus()
                Else
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                        ' Repeats the completion test with Val instead of CDbl before moving to
                        ' the next row.
                        If Val(lblCrDr_Amt.Text) = tmpAmount Then
                            cmdSave.Focus()

                        Else
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                            KpGridW1.Focus()
                        End If
                    End If
                End If
            End If
        End If

        Dim j As Integer
        ' Hides all eight slots before the rebuild. Their Text is kept, so the slot search below
        ' can still match a hidden slot's old caption.
        For j = 0 To 7
            TRate(j).Visible = False : TAmt(j).Visible = False : IGST(j).Visible = False : SGST(j).Visible = False
            Total(j).Visible = False
        Next j

        Dim row As DataGridViewRow
        Dim Index As Integer
        ' Groups grid rows by rate until the first row with an empty Ref cell, adding up each
        ' rate's figures in one slot.
        For Each row In Me.KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Ref).Value = Nothing Then Exit For
            Index = -1
            ' Takes the first slot whose caption equals the rate as Val plus "%", or else the
            ' first hidden slot. For example, rows at 18, 12 and 18.00 map to "18%" in slot 0,
            ' "12%" in slot 1, and slot 0 again.
            For j = 0 To 7
                If TRate(j).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%" Then
                    Index = j

                    Exit For
                End If
                If TRate(j).Visible = False Then
                    Index = j

                    Exit For
                End If
            Next j
            If row.Index = 0 Then Index = 0
            ' With all eight slots taken by other rates, the row is left out of the summary.
            If Index = -1 Then Continue For
            j = Index
            ' Only a slot already made visible in this pass carries a running sum. A hidden slot
            ' starts from zero even when its old caption matched.
            Dim SlotUsed As Boolean = TRate(j).Visible
            If AccountCentral = True Then
                TRate(j).Visible = True
                TRate(j).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"

                TAmt(j).Visible = True
                ' Adds this row's taxable amount to the slot. For example, two 18% rows with
                ' 1000.00 and 500.00 give 1500.00, and their IGST 180.00 and 90.00 gives 270.00.
                TAmt(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(TAmt(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)), 2)

                IGST(j).Visible = True
                IGST(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(IGST(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAMT).Value, 2)), 2)
                KpGroup2.Width = 416

                Label5.Text = "IGST"
                Label6.Visible = False
                Label15.Location = New Point(350, 323)
                ' Total is recomputed from the slot's current sums each time a row joins the slot,
                ' using the same fixed y positions as LoadGridBinModify.
                If j = 0 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 347)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If

                If j = 1 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 357)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 2 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 372)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 3 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 387)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 4 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 402)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 5 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 417)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 6 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 432)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 7 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 447)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
            Else
                ' Split scheme: the slot sums CGST into the IGST label and SGST into the SGST
                ' label.
                TRate(j).Visible = True
                TRate(j).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"

                TAmt(j).Visible = True
                TAmt(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(TAmt(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)), 2)

                IGST(j).Visible = True
                IGST(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(IGST(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAMT).Value, 2)), 2)

                SGST(j).Visible = True
                SGST(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(SGST(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAMT).Value, 2)), 2)
                Label6.Visible = True
                Label5.Text = "CGST"
                KpGroup2.Width = 535
                Label15.Location = New Point(450, 324)

                Total(j).Visible = True
                ' Total for the slot is taxable + CGST + SGST as they stand after this row.
                Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text) + CDbl(SGST(j).Text), 2)
            End If
        Next row
        ' Runs only after the summary labels have been rebuilt from the grid.
        reCalculate()
    End Sub
    ''' <summary>
    ''' Commits the txtqty overlay editor into column 1 or 2 of the current row on Enter, recomputes
    ''' tax for column 2 and moves on. The summary rebuild after the Enter block runs for every key
    ''' that reaches this handler.
    ''' </summary>
    Private Sub txtqty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Marks the Enter as handled for the shared grid-entry flags, and the key press is
            ' suppressed so the grid does not act on it as well.
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtqty.Visible = False
            Dim EnteredValue As Double
            ' If parsing fails, EnteredValue stays 0, so text that is not a number writes 0.00
            ' into the cell.
            Double.TryParse(txtqty.TextBox1.Text, EnteredValue)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                ' Re-selects the same column of the current row before writing the formatted
                ' value.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(EnteredValue, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(EnteredValue, 2)
            End If


            Dim Tax As Double
            ' Same tax-inclusive split as in KpGridW1_RowColEnter, e.g. 1180 at 18 gives taxable
            ' 1000.00 and tax 180.00 or 90.00 plus 90.00. Both copies must be changed together.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                Dim tmpAmt As Double
                Dim AmtTax As Double
                Dim IGST, CGST, SGST As Double

                Tax = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TaxRate).Value
                tmpAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value
                AmtTax = (tmpAmt * Tax / (Tax + 100))
                IGST = CDbl(KPCurrencyFormat(AmtTax, 2))
                CGST = CDbl(KPCurrencyFormat(AmtTax / 2, 2))
                SGST = CDbl(KPCurrencyFormat(AmtTax / 2, 2))
                If AccountCentral = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(tmpAmt - IGST, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = KPCurrencyFormat(Tax, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAMT).Value = KPCurrencyFormat(IGST, 2)


                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGST).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGST).Value = 0

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAMT).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAMT).Value = 0
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(tmpAmt - (CGST + SGST), 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAMT).Value = 0

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGST).Value = (Tax / 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGST).Value = (Tax / 2)

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAMT).Value = CGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAMT).Value = SGST
                End If
            End If
            txtqty.Visible = False
            KpGridW1.Focus()
            ' After an amount entry the cursor goes to the rate in column 2. After a rate entry it
            ' goes to cmdSave if the allocation matches tmpAmount, else to column 0 of the next
            ' row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                KpGridW1.Focus()
            Else
                If Val(lblCrDr_Amt.Text) = tmpAmount Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
        End If

        ' Sits outside the Enter block, so any key reaching this handler rebuilds the summary from
        ' the grid.
        Dim j As Integer
        For j = 0 To 7
            TRate(j).Visible = False : TAmt(j).Visible = False : IGST(j).Visible = False : SGST(j).Visible = False
            Total(j).Visible = False
        Next j

        Dim row As DataGridViewRow
        Dim Index As Integer
        For Each row In Me.KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Ref).Value = Nothing Then Exit For
            Index = -1
            For j = 0 To 7
                ' Same slot search as in KpGridW1_RowColEnter: the first caption equal to Val of
                ' the rate plus "%", or else the first hidden slot.
                If TRate(j).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%" Then
                    Index = j

                    Exit For
                End If
                If TRate(j).Visible = False Then
                    Index = j

                    Exit For
                End If
            Next j
            If row.Index = 0 Then Index = 0
            ' With all eight slots taken by other rates, the row is left out of the summary.
            If Index = -1 Then Continue For
            j = Index
            ' A visible slot already holds this pass's sums; a hidden slot starts from zero.
            Dim SlotUsed As Boolean = TRate(j).Visible
            If AccountCentral = True Then
                TRate(j).Visible = True
                TRate(j).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"

                TAmt(j).Visible = True
                ' Adds this row's taxable amount to the slot's running sum, as in the other
                ' handler.
                TAmt(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(TAmt(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)), 2)

                IGST(j).Visible = True
                IGST(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(IGST(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAMT).Value, 2)), 2)
                KpGroup2.Width = 416
                Label5.Text = "IGST"
                Label6.Visible = False
                Label15.Location = New Point(350, 323)
                ' Same fixed Total positions per slot as above, from y 347 to 447.
                If j = 0 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 347)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If

                If j = 1 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 357)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 2 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 372)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 3 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 387)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 4 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 402)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 5 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 417)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 6 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 432)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
                If j = 7 Then
                    Total(j).Visible = True
                    Total(j).Location = New Point(350, 447)
                    Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text), 2)
                End If
            Else
                TRate(j).Visible = True
                TRate(j).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"

                TAmt(j).Visible = True
                TAmt(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(TAmt(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)), 2)

                IGST(j).Visible = True
                ' Split scheme: CGST sums go into the IGST labels and SGST sums into the SGST
                ' labels.
                IGST(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(IGST(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAMT).Value, 2)), 2)

                SGST(j).Visible = True
                SGST(j).Text = KPCurrencyFormat(If(SlotUsed, CDbl(SGST(j).Text), 0.0) + CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAMT).Value, 2)), 2)
                Label6.Visible = True
                KpGroup2.Width = 535
                Label5.Text = "CGST"
                KpGroup2.Width = 535
                Label15.Location = New Point(450, 324)
                Total(j).Visible = True
                ' Total for the slot is taxable + CGST + SGST.
                Total(j).Text = KPCurrencyFormat(CDbl(TAmt(j).Text) + CDbl(IGST(j).Text) + CDbl(SGST(j).Text), 2)

            End If
        Next row
        ' reCalculate runs after the summary rebuild, whatever key was pressed.
        reCalculate()
    End Sub

End Class
