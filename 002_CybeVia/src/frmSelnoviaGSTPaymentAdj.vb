' Loads tax reference rows from udtSelnoviaReceiptRef into a grid and keeps a tax summary, built
' from five label arrays of eight slots, next to it. LoadGridBinModify copies each reference into
' the grid with its amounts negated and fills one summary slot per row. txtNumber_Text_KeyDown
' commits a typed value to the current cell and splits that row's tax-inclusive amount into a
' taxable value and IGST, or into CGST and SGST. It then moves the cursor and rebuilds the summary
' grouped by rate before calling reCalculate. AccountCentral is read by both methods and picks the
' single-IGST layout or the split layout, including header text, the SGST column label and the
' KpGroup2 width.
Imports GALRAZO.MasterStructures
Imports System.Math
Imports GALRAZO.MasterService
Imports BarCodeClass

Public Class frmSelnoviaGSTPaymentAdj

#Region " Drag "
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
#End Region

    ''' <summary>
    ''' Parallel summary label arrays: slot k in all five describes one summary line. The code
    ''' indexes slots 0 to 7, so each array must hold eight labels. In the split layout, IGST(k)
    ''' shows the CGST amount.
    ''' </summary>
    Private TRate(), TAmt(), IGST(), SGST(), Total() As Label

#Region "Form Enum"

    ''System Variable
    Public ModVchCode As Long
    Public PartyCode As Long
    ''Grid Based Variables
    Public AccountName As String
    ''' <summary>
    ''' True means one IGST tax at the full rate. False splits the tax into equal CGST and SGST
    ''' halves, shows Label6 and widens KpGroup2 to fit the extra column.
    ''' </summary>
    Public AccountCentral As Boolean
    Public tmpAmount As Double
    Public tmpVchNo As String

    Public StateCode As Long
    Public OnAccountAmount As Double
    Public tmpAccountAmt As Double
    Public tmpAccountAmt1 As Double

    Dim tmpPendingAmt As Double
    Dim AccountAmount As Double

    ''' <summary>
    ''' Column indexes used for every grid cell read and write in this class.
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

#End Region
    ''' <summary>
    ''' This fills the grid and the tax summary from udtSelnoviaReceiptRef. The column headers are set to
    ''' match the account type before any rows are written.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim I As Integer

        If AccountCentral = False Then
            Label5.Text = "CGST"
            Label6.Visible = True

        Else
            Label5.Text = "IGST"
            Label6.Visible = False

        End If

        For I = 0 To UBound(udtSelnoviaReceiptRef) - 1
            If udtSelnoviaReceiptRef(I).RefNo = vbNullString Then Exit For

            KpGridW1.Grid.Rows(I).Cells(GrdTag_Ref).Value = udtSelnoviaReceiptRef(I).RefNo
            ' Stored amounts are negated for display, so a stored -1180 shows as 1180. Rates and
            ' percentages are copied unchanged.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).SelnoviaAmt, 2) * -1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TaxRate).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).TaxRate, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_IGST).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).IGSTPer, 2)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_CGST).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).CGSTPer, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SGST).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).SGSTPer, 2)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).IGSTAmt, 2) * -1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).CGSTAmt, 2) * -1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).SGSTAmt, 2) * -1

            KpGridW1.Grid.Rows(I).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(I).TaxAmt, 2) * -1

            ' Unlike the rebuild in txtNumber_Text_KeyDown, rows are not grouped by rate here. Two
            ' rows at the same rate get two separate slots.
            If AccountCentral = True Then
                TRate(I).Visible = True
                TRate(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).TaxRate, 2) & "%"
                TAmt(I).Visible = True
                TAmt(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).TaxAmt * -1, 2)
                IGST(I).Visible = True
                IGST(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).IGSTAmt * -1, 2)

                KpGroup2.Width = 416

                Label5.Text = "IGST"
                Label6.Visible = False

                Label15.Location = New System.Drawing.Point(350, 323)


                ' Each slot's total is placed 15 pixels below the last, except for a 10-pixel step
                ' from slot 0 to slot 1. The total is taxable value plus IGST.
                If I = 0 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 347)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 1 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 357)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 2 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 372)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 3 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 387)

                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 4 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 402)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 5 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 417)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 6 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 432)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If
                If I = 7 Then
                    Total(I).Visible = True
                    Total(I).Location = New System.Drawing.Point(350, 447)
                    Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).IGSTAmt) * -1, 2)
                End If

            Else
                ' In the split layout, the IGST label of each slot carries the CGST amount and the
                ' SGST label carries the SGST amount.
                TRate(I).Visible = True
                TRate(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).TaxRate, 2) & "%"
                TAmt(I).Visible = True
                TAmt(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).TaxAmt * -1, 2)
                IGST(I).Visible = True
                IGST(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).CGSTAmt * -1, 2)
                SGST(I).Visible = True
                SGST(I).Text = KPCurrencyFormat(udtSelnoviaReceiptRef(I).SGSTAmt * -1, 2)

                Label6.Visible = True

                Label5.Text = "CGST"
                KpGroup2.Width = 535

                Label15.Location = New System.Drawing.Point(450, 324)
                ' In this branch the total label keeps its current position. Its value is taxable
                ' value plus CGST plus SGST.
                Total(I).Visible = True
                Total(I).Text = KPCurrencyFormat((udtSelnoviaReceiptRef(I).TaxAmt + udtSelnoviaReceiptRef(I).CGSTAmt + udtSelnoviaReceiptRef(I).SGSTAmt) * -1, 2)
            End If
        Next I

        ' Lets queued window messages run before the grid's cell rectangle is read for placement.
        System.Windows.Forms.Application.DoEvents()
        ' Aligns lblCrDr_Amt horizontally with column 1 of the current row, converting from grid
        ' coordinates by adding the grid's Left.
        lblCrDr_Amt.Left = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblCrDr_Amt.Width = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Width

    End Sub

    ''' <summary>
    ''' On Enter, writes the number typed in txtNumber into the current cell, recomputes that row's
    ''' tax columns, moves to the next cell and rebuilds the rate summary. Escape is matched but
    ''' does nothing.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then

            ' Stops the Enter from reaching the control as a key press.
            e.SuppressKeyPress = True
            e.Handled = True

            CompInfo.EnterKey_NotValid = True

            Dim tmpGridIndex, I As Integer

            tmpGridIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpGridIndex = I
                    Exit For
                End If
            Next I

            ' Empty, zero or non-numeric text becomes "0.00", so CDbl on the next line gets a
            ' number.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)

            Dim dqty As Double
            Dim dRate As Double
            Dim TaxAmt As Double

            'TaxRate
            dRate = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TaxRate).Value
            ' Rate and amount are read after the cell write above, so when the edited cell is the
            ' amount or rate, the new value drives the tax split.
            dqty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value

            ' TaxAmt holds the tax inside a tax-inclusive amount. For example, 1180
            ' at 18 gives 1180*18/118 = 180, which leaves a taxable value of 1000.
            TaxAmt = (dqty * dRate) / (dRate + 100)

            Dim IGSTAMT, CGSTAMT, SGSTAMT As Double

            IGSTAMT = KPCurrencyFormat(TaxAmt, 2)
            ' Each half is formatted from TaxAmt/2 on its own, so CGST+SGST need not equal the
            ' IGST figure. At 101 and 5, the tax is 4.8095: IGST shows 4.81, but each half shows
            ' 2.40, summing to 4.80.
            CGSTAMT = KPCurrencyFormat(TaxAmt / 2, 2)
            SGSTAMT = KPCurrencyFormat(TaxAmt / 2, 2)


            ' With AccountCentral, 1180 at 18 stores IGST rate 18, IGST amount 180 and 1000 in the
            ' TAXAMT column. That column holds the taxable value, not the tax.
            If AccountCentral = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(dqty - IGSTAMT, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = KPCurrencyFormat(dRate, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAMT).Value = KPCurrencyFormat(IGSTAMT, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGST).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGST).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAMT).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAMT).Value = 0

            Else
                ' Split case for 1180 at 18: CGST and SGST rates of 9 each, amounts of 90 each,
                ' and a taxable value of 1180 - 180 = 1000.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_TAXAMT).Value = KPCurrencyFormat(dqty - (CGSTAMT + SGSTAMT), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGST).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAMT).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGST).Value = dRate / 2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGST).Value = dRate / 2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAMT).Value = CGSTAMT
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAMT).Value = SGSTAMT

            End If

            ' Hides the overlay editor once its value is committed.
            txtNumber.Visible = False

            ' And binds tighter than Or, so this reads as (column changed And column is not 85) Or
            ' tmpGridIndex > 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpGridIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpGridIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' With no later visible column, the cursor goes to the first cell of the next row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' Hides every slot before the rebuild. Slot texts are left as they were, so stale text
            ' is ignored through tmpUsed below.
            For I = 0 To 7
                TRate(I).Visible = False
                TAmt(I).Visible = False
                IGST(I).Visible = False
                SGST(I).Visible = False
                Total(I).Visible = False

            Next

            ' Walks the grid rows in order and stops at the first row with an empty reference.
            For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                If Me.KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Ref).Value = vbNullString Then Exit For

                ' This starts at -1 for each row, so when all eight slots are visible with other
                ' rates, this row is left out of the summary.
                Dim tmpIndex As Integer = -1

                ' Scanning in order, a row takes the first slot already showing its rate, or else
                ' the first hidden slot. Slots fill from 0 upward, so a hidden slot is never
                ' followed by a used one.
                For I = 0 To 7
                    If TRate(I).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%" Then
                        tmpIndex = I
                        Exit For

                    End If
                    If TRate(I).Visible = False Then
                        tmpIndex = I
                        Exit For
                    End If
                Next
                If row.Index = 0 Then tmpIndex = 0
                ' When all eight slots are in use with other rates, the row is skipped.
                If tmpIndex = -1 Then Continue For

                I = tmpIndex
                ' A slot that was already visible adds to its shown figures. A slot just claimed
                ' starts from zero, even if its hidden text holds an old value.
                Dim tmpUsed As Boolean = TRate(I).Visible
                If AccountCentral = True Then
                    TRate(I).Visible = True
                    TRate(I).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"
                    TAmt(I).Visible = True
                    ' Taxable values are summed per rate. Two 18% rows with 1000 and 500 give 1500
                    ' in that slot's TAmt.
                    TAmt(I).Text = KPCurrencyFormat(CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)) + If(tmpUsed, CDbl(TAmt(I).Text), 0.0), 2)
                    IGST(I).Visible = True
                    IGST(I).Text = KPCurrencyFormat(CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAMT).Value, 2)) + If(tmpUsed, CDbl(IGST(I).Text), 0.0), 2)

                    KpGroup2.Width = 416

                    Label5.Text = "IGST"
                    Label6.Visible = False

                    ' These offsets differ from the ones in LoadGridBinModify. Totals here sit 15
                    ' pixels apart, from 330 for slot 0 to 435 for slot 7.
                    Label15.Location = New System.Drawing.Point(344, 311)

                    If I = 0 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 330)
                        ' The total is taxable value plus IGST: 1000 + 180 shows 1180.
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 1 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 345)
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 2 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 360)
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 3 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 375)

                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 4 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 390)
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 5 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 405)
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 6 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 420)
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If
                    If I = 7 Then
                        Total(I).Visible = True
                        Total(I).Location = New System.Drawing.Point(344, 435)
                        Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text), 2)
                    End If

                Else
                    TRate(I).Visible = True
                    TRate(I).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TaxRate).Value) & "%"
                    TAmt(I).Visible = True
                    TAmt(I).Text = KPCurrencyFormat(CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_TAXAMT).Value, 2)) + If(tmpUsed, CDbl(TAmt(I).Text), 0.0), 2)
                    IGST(I).Visible = True
                    ' In the split layout, the IGST label of the slot accumulates the CGST
                    ' amounts.
                    IGST(I).Text = KPCurrencyFormat(CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAMT).Value, 2)) + If(tmpUsed, CDbl(IGST(I).Text), 0.0), 2)
                    SGST(I).Visible = True
                    SGST(I).Text = KPCurrencyFormat(CDbl(KPCurrencyFormat(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAMT).Value, 2)) + If(tmpUsed, CDbl(SGST(I).Text), 0.0), 2)

                    Label6.Visible = True

                    KpGroup2.Width = 535
                    Label5.Text = "CGST"

                    KpGroup2.Width = 535

                    Label15.Location = New System.Drawing.Point(444, 312)

                    ' In this branch the total label keeps its position. Its value is taxable
                    ' value plus CGST plus SGST for the rate.
                    Total(I).Visible = True
                    Total(I).Text = KPCurrencyFormat(CDbl(TAmt(I).Text) + CDbl(IGST(I).Text) + CDbl(SGST(I).Text), 2)

                End If

            Next row

            ' Runs only after the row's tax columns and the summary have been rewritten.
            reCalculate()
            KpGridW1.Focus()


        End If
    End Sub

End Class
