' Handles the Enter key for two text editors, txtDate and txtName, that sit over the KpGridW1
' grid. Each writes its text into the grid's current cell and, if that row's main quantity cell is
' still empty, fills the row with default quantities, prices and dates. It then calls
' RecalculateGrid and moves the cursor to the next visible column, the next row, or cmdSave once
' lblMainQty matches Opnqty. Both handlers set the shared EnterKey_NotValid flag, and txtDate also
' sets EnterKey_GridList. The cell value must be written before the defaults and the
' recalculation, because both read the grid as it stands.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Leave

    End Sub

    ''' <summary>
    ''' Commits the date editor's text on Enter. The navigation step afterwards compares the current
    ''' column with j, the next visible column found by the scan below.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim i As Int32
        ' j starts as the current column. If no visible column lies to the right, j keeps that
        ' value, and the navigation test below treats the cell as the last one in the row.
        Dim j As Int32 = KpGridW1.Grid.CurrentCell.ColumnIndex

        ' Finds the first visible cell to the right of the current one in the current row. For
        ' example, from column 4 with column 5 hidden and column 6 visible, j becomes 6.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                j = i
                Exit For
            End If
        Next i

        ' Suppressing the key press stops the grid or text box from also acting on Enter, so it
        ' does not move the cursor a second time.
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            ' Lets queued window messages run so the hidden editor and the refocused grid take
            ' effect before the row is changed.
            Application.DoEvents()


            ' Defaults are filled only while the main quantity cell is empty, so a row that
            ' already holds a quantity keeps its values on later edits.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Generates a code with tmpPrefix and tmpLength when the visible BCN cell is
                ' empty, or when the BCN cell is filled or hidden but the visible batch cell is
                ' empty.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                    Call AutugenrateBCN(tmpPrefix, tmpLength)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible Then
                    Call AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                ' The new row receives the remainder of MainQty after the figure shown in
                ' lblMainQty. For example, 100 and 60 give 40, rounded to QtyDecimal places. Alt
                ' and sub quantities follow the same rule with their own decimal settings.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty) - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat((AltQty) - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat((SubQty) - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

            End If
            ' Recalculates after every Enter, whether or not defaults were filled, so the labels
            ' read below hold current totals.
            Call RecalculateGrid()
            If e.KeyCode = Keys.Return Then
                ' Stays in the row when a later visible column exists and the current column is
                ' not 85, or when that column lies beyond 85.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> j And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or j > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()

                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = j And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                ElseIf Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                Else
                    ' The next row starts at column 0 when the manual BCN column is visible, and
                    ' at GrdTag_Param1 otherwise.
                    If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    End If

                    KpGridW1.Focus()
                End If
            End If
        End If


        ' Cleared after every key, not only after Enter.
        vvalidDate = False
    End Sub
    ''' <summary>
    ''' Commits the name editor's text on Enter. It checks manual batch values for duplicates, fills
    ''' an empty row from defaults or from the row above, and then chooses where the cursor goes.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim i As Int32
        Dim j As Int32
        Dim udtStkBalance As GALRAZO.MasterService.udtStkBalance

        ' Escape leaves the editor visible and writes nothing to the grid.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            j = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Same scan as in the date editor: j becomes the next visible column to the right, or
            ' stays the current column if there is none.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                    j = i
                    Exit For
                End If
            Next
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch_Manual Then
                ' A manual batch value that CheckBCNBatchDuplicate reports as existing is
                ' rejected. The message is shown and the handler exits before the editor is
                ' hidden, so the cell keeps its old value.
                If CheckBCNBatchDuplicate(txtName.TextBox1.Text, 1, Vchcode, True, ItemMasterCode, 0, "") Then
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
            txtName.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' Fills the row only while its main quantity cell is empty. The quantities are the
            ' remainders of MainQty, AltQty and SubQty after the label figures.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty) - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat((AltQty) - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat((SubQty) - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' A BatchManufactureFormat of 0 stores full dd-MM-yyyy dates. Any other value
                ' stores MMM-yyyy for the expiry and manufacture cells. GrdTag_Date always uses
                ' the full form.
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
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                ' The supplier name is resolved from SupplierCode through C_MS.MasterCode2Name.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' Each row after the first copies prices, dates and supplier name from the row
                ' above, overriding the master defaults just written. Only the first row keeps
                ' those defaults.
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
                ' Runs the per-column calculation for the edited column, but only on the
                ' row-filling path.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            End If

            Call RecalculateGrid()



            ' If a later visible column exists, the cursor moves to it in the same row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> j And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or j > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                ' On the last row, the cursor moves to cmdSave only when the quantity matches
                ' Opnqty. Otherwise focus stays put.
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                Else
                End If


            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible Then

                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
                End If
            ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible Then
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                End If
            ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible Then
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                End If
            Else
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                End If

            End If


        Else

        End If
    End Sub


    ''' <summary>
    ''' Losing focus only hides the editor. Text typed without pressing Enter is not written to the
    ''' grid.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

End Class
