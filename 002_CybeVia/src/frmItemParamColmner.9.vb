' Keeps the quantity cells of the current grid row in step and fills in a random barcode value,
' all on the single grid KpGridW1. Each routine reads form-level settings set outside this file:
' the tmp* conversion types and factors, the unit names, tmpAlphanumeric_Type and the GrdTag_*
' column indices. GridCellEditCalculate and AutugenrateBCN act only on the grid's CurrentRow, so a
' current row must exist when they are called. GridRowTotal takes an explicit row index and leaves
' its sum in the field currentrowtaotal rather than returning it.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

#Region "GretTagType"




#End Region

    ''' <summary>
    ''' Writes prefix followed by random padding into the BCN cell of the current row, so that the
    ''' result is AutonumberWidth characters long. Neither ByRef argument is changed.
    ''' </summary>
    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)

        ' The alphanumeric pool holds 36 symbols, upper-case letters then digits; the digit pool
        ' is used when alphanumeric mode is off.
        Dim chars() As Char = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
        Dim digits() As Char = "0123456789".ToCharArray()
        Dim randomnum As Random = New Random()
        Dim sb As String = String.Empty
        ' The padding length is the width minus the prefix length, and Len returns 0 for a Nothing
        ' prefix. For example, prefix "AB" with width 6 loops until 4 characters are added. If the
        ' width is not larger than the prefix, the loop never runs and the cell gets the prefix
        ' alone.
        While sb.Length < (AutonumberWidth - (Len(prefix)))
            If tmpAlphanumeric_Type Then
                ' In alphanumeric mode a character is appended only on a coin flip of 0. A flip of
                ' 1 adds nothing and the loop simply goes round again, so the final length is
                ' unchanged and only the number of iterations varies.
                If (randomnum.Next(0, 2) = 0) Then
                    sb = sb & chars(randomnum.Next(0, chars.Length))
                End If
            End If
            ' The two If tests are complementary, so exactly one mode applies in each pass. In
            ' numeric mode every pass adds one digit.
            If Not (tmpAlphanumeric_Type) Then
                sb = sb & digits(randomnum.Next(0, digits.Length))
            End If
        End While

        ' The target is always the current row, not a row passed in. The result is not checked
        ' against existing values in other rows.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = prefix & sb
    End Sub

    ''' <summary>
    ''' Sums 75 numeric cells of the given row, parameter groups 1 to 5 with columns 1 to 15 each,
    ''' into the form field currentrowtaotal. Callers read that field after the call.
    ''' </summary>
    Private Sub GridRowTotal(ByVal rowindex As Integer)

        ' The field is reset first because every following line accumulates into it. Without the
        ' reset, a second call would add onto the previous row's total.
        currentrowtaotal = 0.0

        ' CDbl turns an empty (Nothing) cell into 0 and converts numeric strings. A DBNull or
        ' non-numeric text value raises an exception, which stops the sum partway with the field
        ' holding a partial total.
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_1).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_2).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_3).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_4).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_5).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_6).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_7).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_8).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_9).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_10).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_11).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_12).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_13).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_14).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param1_15).Value)

        ' Group 2 continues the same running total, so the order of the groups does not affect the
        ' result.
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_1).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_2).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_3).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_4).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_5).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_6).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_7).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_8).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_9).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_10).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_11).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_12).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_13).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_14).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param2_15).Value)

        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_1).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_2).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_3).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_4).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_5).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_6).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_7).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_8).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_9).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_10).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_11).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_12).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_13).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_14).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param3_15).Value)

        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_1).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_2).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_3).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_4).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_5).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_6).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_7).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_8).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_9).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_10).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_11).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_12).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_13).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_14).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param4_15).Value)

        ' Group 5 is the last block; after its fifteenth cell the field holds the full row total.
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_1).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_2).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_3).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_4).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_5).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_6).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_7).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_8).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_9).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_10).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_11).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_12).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_13).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_14).Value)
        currentrowtaotal += CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Param5_15).Value)

    End Sub

    ''' <summary>
    ''' Recomputes dependent quantity cells of the current row after the column with index ColNumber
    ''' was edited. Every result goes through KPQuantityFormat with the decimal setting for the
    ''' target unit.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)


        ' An edit to the main quantity updates the alternate quantity first and then the sub
        ' quantity, in that order.
        If ColNumber = GrdTag_MainQty Then
            ' When the conversion type reads AltUnit/MainUnit, the factor multiplies; otherwise it
            ' divides. With tmpConFAU = 12 and a main quantity of 3, the first case gives 36 and
            ' the second 0.25, before formatting.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, ConfInventoryVij.AltQtyDecimal)
            End If
            ' The sub-unit cases that read GrdTag_AltQty use the value written just above. Moving
            ' this block before the alternate-quantity update would make them read the old
            ' alternate quantity.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            Else
                ' Any conversion type not matched above multiplies the factor by the alternate
                ' quantity.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        If ColNumber = GrdTag_Param1 Or ColNumber = GrdTag_Param2 Or ColNumber = GrdTag_Param3 Or ColNumber = GrdTag_Param4 Or ColNumber = GrdTag_Param5 Then
        End If

        ' An edit to the alternate quantity recomputes only the sub quantity. The main quantity is
        ' left as it is, so the MainUnit-based cases below still use the existing main value. For
        ' example, with tmpConFSU = 4 and an edited alternate quantity of 10, the AltUnit/SubUnit
        ' case gives 2.5.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
            End If
        End If

    End Sub

End Class
