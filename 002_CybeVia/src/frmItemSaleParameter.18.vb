' Handles the item sale parameter grid's cell-leave and numeric-entry events. Leaving a cell
' refreshes the item picture from a parameter or barcode value and calls lblCurrentStk, which
' reloads the shared ConfigParam for ItemGrpCode. Pressing Enter in the txtNumber editor
' normalises the sign, formats the value into the current cell and runs the
' GridCellEditCalculateQty, GridCellEditCalculate and RecalculateGrid passes. It then moves the
' current cell to the next visible column, the next row, or cmdSave. Row 0 is skipped by every
' step except the parameter-image refresh.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the current row's five parameter cells into strParam, one slot per configured
    ''' parameter up to ConfigParam.SrNo.
    ''' </summary>
    Private Sub lblCurrentStk()
        ' Needs a current cell, and row 0 is never processed.
        If IsNothing(KpGridW1.Grid.CurrentCell) = True Then Exit Sub
            If KpGridW1.Grid.CurrentRow.Index = 0 Then Exit Sub
            Dim a As Integer = KpGridW1.Grid.CurrentRow.Index
            Dim strParam(5) As String
            ' Reassigns the form-level ConfigParam on every call, so other code reading it sees
            ' the settings for the current ItemGrpCode.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For ij As Integer = 0 To ConfigParam.SrNo - 1
                ' A parameter whose PredefineN flag is 1 is stored as the "@#@#@#" marker followed
                ' by the code that MasterParaName2Code returns for the cell's displayed name. The
                ' second argument (1 to 5) is the parameter number.
                If ij = 0 And ConfigParam.Predefine1 = 1 Then
                    strParam(ij) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param1).Value, 1, , ItemGrpCode)
                ElseIf ij = 1 And ConfigParam.Predefine2 = 1 Then
                    strParam(ij) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param2).Value, 2, , ItemGrpCode)
                ElseIf ij = 2 And ConfigParam.Predefine3 = 1 Then
                    strParam(ij) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param3).Value, 3, , ItemGrpCode)
                ElseIf ij = 3 And ConfigParam.Predefine4 = 1 Then
                    strParam(ij) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param4).Value, 4, , ItemGrpCode)
                ElseIf ij = 4 And ConfigParam.Predefine5 = 1 Then
                    strParam(ij) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param5).Value, 5, , ItemGrpCode)
                Else
                    ' Parameters that are not predefined keep the raw cell value; slot ij always
                    ' maps to GrdTag_Param(ij+1).
                    If ij = 0 Then
                        strParam(ij) = KpGridW1.Grid.Rows(a).Cells(GrdTag_Param1).Value
                    ElseIf ij = 1 Then
                        strParam(ij) = KpGridW1.Grid.Rows(a).Cells(GrdTag_Param2).Value
                    ElseIf ij = 2 Then
                        strParam(ij) = KpGridW1.Grid.Rows(a).Cells(GrdTag_Param3).Value
                    ElseIf ij = 3 Then
                        strParam(ij) = KpGridW1.Grid.Rows(a).Cells(GrdTag_Param4).Value
                    ElseIf ij = 4 Then
                        strParam(ij) = KpGridW1.Grid.Rows(a).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next

        
    End Sub

    ''' <summary>
    ''' Runs only after firstActive is set. The picture chosen by the parameter block can be
    ''' replaced further down when barcode images are enabled, so the barcode image wins when both
    ''' settings are on.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        If firstActive = False Then Exit Sub

        ' PNoImage (1 to 5) selects which parameter column names the image file. Any other value
        ' leaves the picture unchanged.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then

            If PNoImage = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else

                    ' The file is BarcodeImagePath & "\" & cell value & ".jpg"; for example,
                    ' Param2 = "RED" loads "<path>\RED.jpg". An empty cell or any load failure
                    ' falls back to the built-in Itm_Image.
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If

        End If

        ' These guards follow the parameter-image block, so that block runs even on row 0 or
        ' before any cell is current.
        If IsNothing(KpGridW1.Grid.CurrentCell) = True Then Exit Sub
        If KpGridW1.Grid.CurrentRow.Index = 0 Then Exit Sub
        If firstActive = False Then Exit Sub

        ' An empty grid, or one holding only a single column, has nothing to process.
        If KpGridW1.Grid.RowCount = 0 Or KpGridW1.Grid.ColumnCount = 1 Then Exit Sub

        ' Nothing below runs until row 0 has a Param1 value.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1).Value) = 0 Then Exit Sub
        lblCurrentStk()

        ' Picks the image by barcode: the GrdTag_BCN cell when it is visible, otherwise the manual
        ' barcode column. The same path pattern and Itm_Image fallback apply.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape is ignored. Every other key first finds the next column to move to, but only Enter
    ''' commits the value.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        Dim J, I As Integer
        I = KpGridW1.Grid.CurrentCell.ColumnIndex
        For J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible Then
                I = J
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Val returns 0 for blank or non-numeric text, so such input is committed as "0.00".
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            ' Quantity columns keep a negative value only for return entry. That means Vchtype 9
            ' with AllowSaleRetInSalesVch on, or Vchtype 2 with AllowPurcRetInPurVch on.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                ' Example: -3 typed into MainQty with Vchtype 9 and the sale-return flag off
                ' becomes 3; with the flag on it stays -3.
                If Vchtype = 9 And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                    If Val(txtNumber.TextBox1.Text) < 0 Then
                        txtNumber.TextBox1.Text = CDbl(txtNumber.TextBox1.Text) * -1
                    End If
                End If
                If Vchtype = 2 And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False Then
                    If Val(txtNumber.TextBox1.Text) < 0 Then
                        txtNumber.TextBox1.Text = CDbl(txtNumber.TextBox1.Text) * -1
                    End If
                End If
                ' Any other voucher type never accepts a negative quantity.
                If Vchtype <> 2 And Vchtype <> 9 Then
                    If Val(txtNumber.TextBox1.Text) < 0 Then
                        txtNumber.TextBox1.Text = CDbl(txtNumber.TextBox1.Text) * -1
                    End If
                End If
            Else
                ' Price, discount, amount and every other non-quantity column are always forced
                ' positive.
                If Val(txtNumber.TextBox1.Text) < 0 Then
                    txtNumber.TextBox1.Text = CDbl(txtNumber.TextBox1.Text) * -1
                End If
            End If
            ' Each quantity column is formatted with its own decimal setting from
            ' ConfInventoryVij.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' A hidden AltQty mirrors MainQty, and a hidden SubQty then mirrors AltQty. The order
            ' matters because SubQty copies the AltQty value just set.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' Price-type columns are stored with two decimals through KPCurrencyFormat.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            ' Both recalculation passes receive the edited column index so they can tell which
            ' value the user changed.
            GridCellEditCalculateQty(KpGridW1.Grid.CurrentCell.ColumnIndex)
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' An edited amount is written back after the recalculation passes, and the unit price
            ' is derived from it.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
                ' Price = amount / MainQty; for example, 250 / 4 gives 62.50. The zero-quantity
                ' check prevents a division by zero and leaves the price unchanged.
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
                End If
                ' A zero list price is filled from the derived grid price.
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value
            End If
            ' Marks Enter as consumed so the grid does not also act on it, then hides the editor
            ' before RecalculateGrid refreshes the rows.
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            txtNumber.Visible = False
            RecalculateGrid()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> I And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or I > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J)
                KpGridW1.Focus()
            Else
                ' On the last row Enter passes focus to cmdSave instead of moving to a next row.
                If (KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1) Then
                    cmdSave.Focus()
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                    KpGridW1.Focus()
                    ' If the new row's starting cell is empty and lblMainQty already equals
                    ' MainQty, focus jumps to cmdSave instead.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    End If
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If
        End If
    End Sub
End Class
