' Commits the number typed into the txtNumber overlay to the current cell of KpGridW1 when Return
' is pressed, then recomputes that row's quantity and amount and moves the cursor on. A value in
' any of the 75 GrdTag_Param columns goes through KPQuantityFormat, while MRP, sale price and
' amount columns go through KPCurrencyFormat. The row total comes from GridRowTotal through the
' shared field currentrowtaotal, fills MainQty and the prorated Amount, and is followed by
' GridCellEditCalculate and RecalculateGrid. The cursor then goes to the next visible column in
' the row, else to a starting cell in the next row, or to cmdSave once lblMainQty matches opnQty.
Imports System.Data.SqlClient
Imports GALRAZO.GALRAZO
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only Return runs the commit logic. Escape has an empty branch, so it is neither marked
    ''' handled nor does it change the overlay's text or visibility, and every other key falls
    ''' through untouched.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' ColParamInt is the counter of the column scan below and is read again after the loop, as
        ' the column the cursor moves to.
        Dim ColParamInt As Integer
        ' b starts as the current column index and changes only when the scan finds a visible cell
        ' to the right. Comparing it with the current index decides between moving right within
        ' the row and moving down to the next row.
        Dim b As Integer
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Return Then

            ' Val reads leading numeric characters and returns 0 for blank or non-numeric text, so
            ' an empty entry becomes "0.00" before any formatter sees it. Text such as "12x" gives
            ' 12, is not zero, and is passed on unchanged.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' Each parameter check is a separate If rather than ElseIf, so every comparison runs
            ' on each Return. If two GrdTag constants held the same index, the cell would simply
            ' be written twice with the same value.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_1 Then
                ' The raw overlay text is passed, not the result of Val, with
                ' ConfInventoryVij.QtyDecimal as the second argument. All parameter columns in
                ' groups 1 to 5 follow this same rule.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_4 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_5 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_6 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_7 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_8 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_9 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_10 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_11 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_12 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_13 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_14 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_15 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            '----------------------------Parameter2-------------------

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_1 Then
                ' Parameter groups 2 to 5 repeat the pattern of group 1. A parameter column that
                ' is not listed in one of these checks never receives the typed text at all.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_4 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_5 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_6 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_7 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_8 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_9 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_10 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_11 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_12 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_13 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_14 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_15 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)

            End If

            '------------------------Parameter3--------------------

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_1 Then
                ' Group 3 matches the group 1 rule: same formatter and same decimal setting.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_4 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_5 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_6 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_7 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_8 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_9 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_10 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_11 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_12 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_13 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_14 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_15 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            '-------------------------Parameter4-----------------
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_1 Then
                ' Group 4 matches the group 1 rule.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_4 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_5 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_6 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_7 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_8 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_9 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_10 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_11 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_12 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_13 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_14 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_15 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            '------------------------Parameter5-------------------------
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_1 Then
                ' Group 5 matches the group 1 rule.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_4 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_5 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_6 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_7 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_8 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_9 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_10 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_11 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_12 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_13 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_14 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_15 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If

            ' Runs for every column, matched or not. If the current cell is still blank at this
            ' point, or holds Nothing (Trim turns that into an empty string), it is set to a
            ' formatted zero before the row total is taken. For example, Return on an empty,
            ' unlisted cell leaves it at zero rather than blank.
            If Len(Trim(KpGridW1.Grid.CurrentCell.Value)) = 0 Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

            ' Order matters here. GridRowTotal is called for the edited row first, and only then
            ' is currentrowtaotal read. MainQty and Amount therefore receive whatever that shared
            ' field holds after this call.
            GridRowTotal(KpGridW1.Grid.CurrentCell.RowIndex)
            ' MainQty is rewritten from the row total on every Return, whichever column was
            ' edited, including price and amount columns.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(currentrowtaotal, ConfInventoryVij.QtyDecimal)

            Dim calcAMount As Double = 0
            ' Prorates the header amount. MainAmount divided by Opnqty gives a per-unit figure,
            ' which is multiplied by the row total. Example: MainAmount 1000, Opnqty 50 and a row
            ' total of 5 give 20 × 5 = 100. Opnqty and opnQty are the same member, since Visual
            ' Basic names are case-insensitive.
            calcAMount = (MainAmount / Opnqty) * currentrowtaotal
            ' If the edited cell is the Amount column itself, this computed value is replaced
            ' further down, because the typed value is formatted into the current cell after this
            ' point.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(calcAMount)



            ' Price columns are handled after the quantity recalculation. An entry in MRP or a
            ' sale price therefore still rewrites MainQty and Amount from the row total first, and
            ' then gets the currency format, which takes no QtyDecimal argument.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text)

                ' SalePrice2 and SalePrice3 are filled from SalePrice1 only when Val reads them as
                ' 0, so a price already entered is kept. Example: SalePrice1 entered as 120, with
                ' SalePrice2 blank and SalePrice3 at 110, leaves SalePrice2 at 120 and SalePrice3
                ' at 110.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 Then
                    ' Copies the SalePrice1 cell after it was formatted, not the raw overlay text,
                    ' so the copied price carries the same currency formatting.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value

                End If
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                End If
            End If

            ' A price typed directly into SalePrice2 or SalePrice3 is only formatted. It is never
            ' copied to the other price columns.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text)
            End If

            ' A typed Amount overrides the prorated amount written above. Pressing Return on
            ' another column later in the same row recomputes it from MainAmount, Opnqty and the
            ' row total again.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text)
            End If


            ' GridCellEditCalculate is always passed the MainQty column index, whichever column
            ' was actually edited.
            GridCellEditCalculate(GrdTag_MainQty)

            ' Handled stops further processing of this Return. SuppressKeyPress also prevents the
            ' KeyPress event, so the textbox does not act on the Enter keystroke.
            e.Handled = True
            e.SuppressKeyPress = True

            ' The flag is set before RecalculateGrid runs, so anything reading EnterKey_NotValid
            ' during the recalculation already sees it as True.
            EnterKey_NotValid = True
            RecalculateGrid()



            '-----------moving next cell -------------

            b = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' Scans the columns to the right of the current one in the current row and stops at
            ' the first visible cell. When none is visible, or the current column is the last, the
            ' loop ends with ColParamInt equal to ColumnCount and b still equal to the current
            ' index.
            For ColParamInt = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColParamInt).Visible = True Then
                    b = ColParamInt
                    ' Jumping out leaves ColParamInt on the same index as b, and the move to the
                    ' next cell relies on that.
                    GoTo CheckinArray
                End If

            Next


CheckinArray:

            ' This reads current <> b And (current <> 99 Or b > 99). When the current column is
            ' 99, the cursor stays in the row only if b is above 99.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> b And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 99 Or b > 99) Then
                ' ColParamInt equals b whenever this branch runs. b differs from the current
                ' column only when the scan found a visible cell and jumped out with the counter
                ' still on it.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColParamInt)
                ' Focus returns to the grid on the new cell, so the overlay stops receiving keys.
                ' The overlay is hidden at the end of the handler.
                KpGridW1.Focus()
            Else

                ' No visible column is left to the right, so the row is complete. Both quantities
                ' go through KPCurrencyFormat with 2 and are compared as the resulting values.
                ' When they match, focus goes to cmdSave. This early exit does not change
                ' txtNumber's visibility, unlike the two exits further down.
                If GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(opnQty, 2) Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                ' The next row's starting cell is the first visible one of BCN_Manual, Batch,
                ' ManufDate, ExpDate and Param1_1, checked in that order. Every branch indexes
                ' Rows at CurrentRow.Index + 1, so a row must exist below the current one.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                Else
                    If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
                    Else
                        If KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                            Else

                                If KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)

                                Else
                                    ' Param1 is the fallback when none of the other starting
                                    ' columns is visible, and its own visibility is not checked.
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)

                                End If


                            End If
                        End If



                    End If
                End If

                ' CurrentCell has just moved, so CurrentRow is now the new row, and these tests
                ' read that row's Param1 or Param1_1 cell. If that cell holds Nothing and the
                ' quantities match, the overlay is hidden and focus goes to cmdSave.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(opnQty, 2) Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And GlobalConstant.KPCurrencyFormat(lblMainQty.Text, 2) = GlobalConstant.KPCurrencyFormat(opnQty, 2) Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                Else
                    ' Otherwise the grid takes focus on the starting cell chosen above in the next
                    ' row.
                    KpGridW1.Focus()
                End If
            End If
            ' Reached after a move right or down without an early exit. Hiding the overlay here
            ' leaves the formatted value visible in the grid cell.
            txtNumber.Visible = False
        End If
    End Sub


End Class
