' Handles keys for two list editors that float over the KpGridW1 grid, one for item parameter
' values and one for supplier names. F3 or Alt+C opens a master-entry dialog. Its result comes
' back through a shared GlobalConstant field, which the handler loads as the list's only entry and
' then clears so the next call starts empty. On commit, each handler writes the chosen text into
' the current cell, fills an empty row with default quantities, prices, date and barcode, and
' calls RecalculateGrid. The cursor then moves to the next visible column, or to the first visible
' column of the next row, or to the Save button from the last row.
Partial Public Class frmBundlePurcParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        Dim TmpSaveRowColumnIndex As Integer
        Dim TmpStringArray() As String = Nothing
        ' VB gives And higher precedence than Or, so this tests F3 alone or Alt+C. After this
        ' block the key is neither Escape nor Enter, so nothing below runs for it.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            ' Column GrdTag_Param1 + k reads tmpParaSetting(k), so column 2 past GrdTag_Param1
            ' reads entry 2. Each entry holds fields separated by "@@@@@", and the first field is
            ' passed as the maximum width.
            TmpStringArray = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = TmpStringArray(0)
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            ' The list's load type picks the parameter slot from 1 to 5. Any other load type
            ' leaves ParameterSrno holding whatever it had before.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            ' The dialog returns its result through GlobalConstant.Master_F3. An empty value means
            ' nothing was chosen, and the list is left untouched.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The returned value replaces the whole list as its single selected entry, so a
            ' following Enter commits exactly that value.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If
        ' Escape falls into an empty branch and changes nothing; only Enter commits.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' The key is marked handled and suppressed so it goes no further. The two flags are
            ' form state shared with other handlers.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            TmpSaveRowColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    TmpSaveRowColumnIndex = I
                    Exit For
                End If
            Next
            ' The list text is turned into its code for parameter n and back into a name, so the
            ' cell stores the master's form of the name. ItemGrpCode scopes the lookup, and the
            ' five lines differ only in the parameter number.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            ' The editor is hidden and DoEvents lets the grid take focus and repaint before the
            ' row is filled.
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            'Add New Row
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)
            ' An empty main quantity marks a fresh row, which gets defaults. A row that already
            ' has a quantity is only recalculated.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                ' Each quantity defaults to the total less the figure in the matching label, so
                ' the label text must be numeric for VB's implicit conversion. For example,
                ' MainQty 100 with lblMainQty showing 60 gives 40, formatted to the configured
                ' decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                ' From the second row on, MRP, date, supplier and grid price are copied from the
                ' row above, overwriting the master defaults just written. The first row keeps the
                ' defaults.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                ' This recomputes the row as if the main quantity had just been edited, so the
                ' dependent columns follow the new values.
                GridCellEditCalculate(GrdTag_MainQty)
            End If
            ' Recalculation runs on every Enter, whether the row was filled or not, before the
            ' cursor moves.
            RecalculateGrid()
            Application.DoEvents()
            ' The test is current <> next and (current <> 85 or next > 85). When it
            ' holds, the cursor moves right within the row. Otherwise it wraps to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpSaveRowColumnIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or TmpSaveRowColumnIndex > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' The last row has no next row to wrap to, so focus goes to the Save button
                ' instead.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then cmdSave.Focus() : Exit Sub
                ' This finds the first visible column and moves to that cell in the following row.
                ' If no column is visible, the saved index keeps its earlier value.
                For I = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        TmpSaveRowColumnIndex = I
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(TmpSaveRowColumnIndex)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        Dim TmpSaveRowColumnIndex As Integer
        Dim tmpNextColumnIndex As Integer
        ' The key test matches the parameter handler's: F3 alone or Alt+C. Unlike that handler, a
        ' successful add continues into the commit code below as if Enter had been pressed.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            ' Without the add right the key is ignored. Master_F3 is cleared before the dialog so
            ' only a value set by this dialog is used.
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        TmpSaveRowColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        tmpNextColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                TmpSaveRowColumnIndex = I
                Exit For
            End If
        Next
        ' The selected list item becomes the committed text and is written into the supplier cell
        ' before it is checked, so an empty choice still clears the cell.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text
        ' An empty selection shows an error box and stops without moving the cursor. YesNoClick is
        ' reset before the message form opens.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListSupplier.TextBox1.Text = "" Then Exit Sub
        ' A fresh row gets quantities, sale prices, MRP and date as in the parameter handler. List
        ' price, discount and markup are not set, and nothing is copied from the row above.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
        End If
        RecalculateGrid()
        ' The cursor moves as in the parameter handler: right to the next visible column, else to
        ' the first visible column of the next row, or to Save from the last row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpSaveRowColumnIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or TmpSaveRowColumnIndex > 85) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then cmdSave.Focus() : Exit Sub
            For I = 0 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    TmpSaveRowColumnIndex = I
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(TmpSaveRowColumnIndex)
            KpGridW1.Focus()
        End If
        ' Here the list editor is hidden only after the cursor has moved, with DoEvents letting
        ' pending messages run around it.
        Application.DoEvents()
        Application.DoEvents()
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub
End Class
