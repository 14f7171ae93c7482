' Commits the text typed into the floating txtName editor to the current cell of the KpGridW1
' grid. On Enter, it can reject a batch value that CheckBCNBatchDuplicate reports as existing.
' Otherwise it writes the text and, for a row whose main quantity is still empty, fills in default
' quantities, dates, prices and supplier. It then recalculates the grid and moves to the next
' cell, row or the Save button. It relies on shared form state such as MainQty, AltQty, SubQty,
' the quantity labels, the tmpMaster prices and the GrdTag column indexes.
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape leaves at once, so the cell keeps its old value and the editor stays as it is.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' Marking the key suppressed and handled stops the Enter from being passed on as an
            ' ordinary keystroke once this handler has acted on it.
            e.SuppressKeyPress = True
            e.Handled = True
            ' The shared flag is set before any check and is not reset here, even when the
            ' duplicate check exits early.
            EnterKey_NotValid = True
            Dim RetVal As Boolean
            Dim SelControlIndex, j As Integer

            ' SelControlIndex starts at the current column, so when no visible column follows it
            ' stays equal to it. The move logic at the end treats that case as the end of the row.
            SelControlIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            'Move To next visible control
            For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                ' Visibility is read from the cell in the current row, and the loop stops at the
                ' first visible cell to the right.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    SelControlIndex = j
                    Exit For
                End If
            Next

            'Validate Batch Already Exists ...
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
                ' The duplicate check runs only when configuration disallows duplicate barcodes
                ' and the edited column is the manual batch column. On a duplicate the text is
                ' never written to the cell.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch_Manual Then
                    RetVal = CheckBCNBatchDuplicate(txtName.TextBox1.Text, 1, tmpVchCode, False, ItemCode, ItemGridSrno, FormID)
                    If RetVal = True Then
                        ' YesNoClick is cleared before the message box is shown.
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Batch Already exists in BCN."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' The cell is written first, then SetBatchInfo receives the same row index and text.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            SetBatchInfo(KpGridW1.Grid.CurrentRow.Index, txtName.TextBox1.Text)
            ' Defaults are seeded only while the row's main quantity cell is empty, so entering a
            ' batch again on a filled row keeps its existing values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    ' The default is the quantity still left to assign: for example, MainQty 10
                    ' less lblMainQty "4" gives 6, formatted to QtyDecimal places. The label text
                    ' is converted implicitly in the subtraction.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat((AltQty - lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If

                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat((SubQty - lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' BatchManufactureFormat 0 selects a day-month-year text for the date. Any other
                ' value selects a month-year text.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "MMM-yyyy")
                End If

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "MMM-yyyy")
                End If

                ' A new row starts with all three sale prices at the master sale price. List and
                ' grid price start at the master purchase price, and the amount starts at zero.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                ' Any row after the first then takes the sale prices, MRP, both dates and the
                ' supplier from the row above. Only the list price, discount, markup, grid price
                ' and amount keep the master defaults there.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If
                ' GridCellEditCalculate runs only when defaults were seeded. RecalculateGrid below
                ' runs on every commit.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            End If

            RecalculateGrid()

            ' The cursor moves right to the next visible column when one exists, except at column
            ' 85. From column 85 it still moves when a visible column lies beyond 85. Example: at
            ' column 3 with column 5 next visible, the cursor goes to 5. At a last visible column
            ' of 85 or below, control falls to the row-end branches.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> SelControlIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or SelControlIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SelControlIndex)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                ' Otherwise the next row opens at the first visible column among manual batch,
                ' manufacture date and expiry date, falling back to the first parameter column.
                ' Only that last fallback refocuses the grid here.
                If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hiding on focus loss means the editor is shown only while a cell is being edited.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

End Class
