' Handles the keystrokes of the pop-up parameter editor laid over the item grid. F3 or Alt+C opens
' a predefined-parameter picker, and Enter commits the chosen value into the current cell.
' Committing can generate a barcode, seed prices, supplier and lot details on a row's first fill,
' and prorate the row amount from the quantity. It then moves the cursor to the next visible
' column, to the next row, or to Save once the entered quantity matches the opening quantity. The
' picker hands its result back through the shared Master_F3 value.
Option Explicit On

Imports CybeVia.GlobalConstant
Imports CybeVia.CompInfo
Imports System.Data.OleDb
Imports CybeVia.ItemStock

Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F3 or Alt+C opens the picker. When it returns a value, that value becomes the only list
    ''' entry and the text, and the handler goes on into the Enter path below. Escape and every key
    ''' other than Return leave without doing anything.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' The picker is set up before ShowDialog: width limit, item group, and parameter slot
            ' 1 to 5 taken from the editor's ListLoadType.
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            ' Master_F3 and Master_AltM are cleared so a later keystroke does not reuse this
            ' result.
            Master_F3 = ""
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If

        ' The key is swallowed so the grid does not also act on Enter, and the flags mark the
        ' Enter as handled by the list editor.
        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        EnterKey_GridList = True

        Dim j, i As Integer
        ' i becomes the first visible column to the right in the current row, or stays at the
        ' current column if there is none. j keeps the column where the loop stopped.
        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        For j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                i = j
                Exit For
            End If
        Next


        Dim tmpErpCode As Long

        ' The selected text is mapped name to code to name for the active parameter slot within
        ' ItemGrpCode, so the cell receives the master's stored name.
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, tmpErpCode, ItemGrpCode))
        End If
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, tmpErpCode, ItemGrpCode))
        End If
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, tmpErpCode, ItemGrpCode))
        End If
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, tmpErpCode, ItemGrpCode))
        End If

        If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, tmpErpCode, ItemGrpCode))
        End If

        ' The value is written to the cell before the editor is hidden and focus returns to the
        ' grid. DoEvents lets that focus change finish before the recalculations.
        KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
        txtParaPredifine.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()

        ' A barcode is generated only when the BCN cell is empty and its column is visible.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If
        End If

        ' An empty SalePrice1 marks the first fill of this row. The three sale prices take the
        ' master sale price, and lot and tracking are set to "Opn.".
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

            ' On any row after the first, the MRP and supplier name are copied from the row above.
            ' This overrides the master values set just before.
            If KpGridW1.Grid.CurrentRow.Index > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
            End If

            If KpGridW1.Grid.CurrentRow.Index > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
            End If

        End If

        Call PrevCopyData(KpGridW1.Grid.CurrentRow.Index)
        Call GridRowTotal(KpGridW1.Grid.CurrentRow.Index)

        ' The quantity is filled from the row total only when the cell is empty, so a quantity the
        ' user typed is kept.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(currentrowtaotal), ConfInventoryVij.QtyDecimal)
        End If

        ' The opening amount is split in proportion to this row's share of the opening quantity.
        ' For example, MainAmount 1000, Opnqty 10 and a row total of 3 give 1000 / 10 × 3 = 300.
        Dim AmtRow As Double = 0
        AmtRow = MainAmount / Opnqty * currentrowtaotal
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(AmtRow, 2)
        ' The quantity-edit calculation runs first, then the whole grid is recalculated, so the
        ' totals label is current before the checks below.
        Call GridCellEditCalculate(GrdTag_MainQty)
        Call RecalculateGrid()
        Application.DoEvents()

        ' And binds tighter than Or, so this reads (column ≠ i And column ≠ 99) Or i > 99. When a
        ' visible column lies to the right, the cursor moves to cell j of the same row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 99 Or i > 99 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
            KpGridW1.Focus()
            Exit Sub
        End If


        ' Once the total quantity equals the opening quantity at two decimals, entry is finished
        ' and focus goes to Save.
        If KPCurrencyFormat(CDbl(lblMainQty.Text), 2) = KPCurrencyFormat(Opnqty, 2) Then cmdSave.Focus() : Exit Sub
        ' The cursor moves down one row, to the first visible column among manual barcode, batch,
        ' manufacture date, expiry date and Param1_1, with Param1 as the fallback.
        If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
        ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
        ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
        ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
        ElseIf KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
        End If
        ' These checks run after the move, so they test the new row: if it has no parameter and
        ' the quantities match, the number editor is hidden and focus goes to Save.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And KPCurrencyFormat(CDbl(lblMainQty.Text), 2) = KPCurrencyFormat(Opnqty, 2) Then
            txtNumber.Visible = False : cmdSave.Focus() : Exit Sub
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And KPCurrencyFormat(CDbl(lblMainQty.Text), 2) = KPCurrencyFormat(Opnqty, 2) Then
            txtNumber.Visible = False : cmdSave.Focus() : Exit Sub
        End If

    End Sub
End Class
