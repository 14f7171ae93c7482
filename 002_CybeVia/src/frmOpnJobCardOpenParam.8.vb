' Handles the keys for two pick lists that float over the job-card grid: one for predefined
' parameter values and one for suppliers. F3 or Alt+C opens a modal master form, which hands back
' its result through the shared GlobalConstant.Master_F3 field. For supplier edits, Alt+M or
' Ctrl+M hands it back through Master_AltM instead, and each field is cleared once read. Enter
' commits the list choice into the current grid cell, seeds an empty row with balance quantities,
' prices, date and supplier defaults, and calls RecalculateGrid. Focus then moves to the next
' visible column, the next row or the Save button. Both handlers read and write the row at
' KpGridW1.Grid.CurrentRow, so a current cell must exist when a key arrives.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only F3, Alt+C and Enter have an effect here; Escape falls into an empty branch and leaves
    ''' the list showing.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Starts from ParaMaxChr1, so a column matching none of the five parameter tags still
            ' gets a length limit.
            Dim lMaxLen As Integer = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then lMaxLen = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then lMaxLen = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then lMaxLen = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then lMaxLen = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then lMaxLen = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMaxWidthChr = lMaxLen
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            ' ParameterSrno follows the list's load type, not the grid column; if the type is none
            ' of Parameter1 to Parameter5, the property keeps whatever value it held before.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' The dialog returns its pick through the shared Master_F3 field; an empty value means
            ' nothing was chosen, and the list is left untouched.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' Replacing the items with the one returned value and selecting it makes ListBox1.Text
            ' equal that value, which is what the Enter path reads.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            ' Cleared after use, so a later F3 in another list does not pick up this value.
            GlobalConstant.Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then

            ' Suppressing the key keeps Enter from also reaching the control underneath, since
            ' this handler does its own cell movement below.
            e.SuppressKeyPress = True
            e.Handled = True

            EnterKey_NotValid = True
            EnterKey_GridList = True

            ' The round trip from name to code and back, using the parameter number and item
            ' group, turns the list text into the stored master name for that parameter; the
            ' number passed matches the load type checked on the same line.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text

            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            ' An empty MainQty cell marks a row not yet filled, so defaults are seeded only once;
            ' a row that already has a quantity keeps its values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    ' The seeded quantity is the balance still open: MainQty 100 with lblMainQty
                    ' showing "60" gives 40. CDbl throws if the label text is not numeric.
                    Dim tmpBalQty As Double = MainQty - CDbl(lblMainQty.Text)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(tmpBalQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' The alternate and sub quantities follow the same rule, each with its own decimal
                ' setting from ConfInventoryVij.
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    Dim tmpBalQty As Double = AltQty - CDbl(lblAltQty.Text)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpBalQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    Dim tmpBalQty As Double = SubQty - CDbl(lblSubQty.Text)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpBalQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' All three sale price columns get the same master sale price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo

                ' The tracking number is set only when empty, while the lot number above is always
                ' overwritten with VchNo.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = VchNo
                End If
                ' For any row after the first, MRP, date, supplier and price are copied from the
                ' row above, replacing the master values just written; row 0 keeps the master
                ' values.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value

                ' Recalculating from the main quantity column brings the row's derived cells in
                ' line with the seeded quantity and price.
                GridCellEditCalculate(GrdTag_MainQty)

            End If
            ' Runs on every Enter, whether or not the row was seeded.
            RecalculateGrid()
            Application.DoEvents()
            Dim lngOldCol As Integer
            Dim lngCol As Integer


            ' lngOldCol starts at the current column and becomes the first visible column to its
            ' right; if there is none, it stays equal to the current column.
            lngOldCol = KpGridW1.Grid.CurrentCell.ColumnIndex

            For lngCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lngCol).Visible = True Then
                    lngOldCol = lngCol
                    Exit For
                End If
            Next

            ' And binds tighter than Or, so this moves right when a later visible column was found
            ' and the current column is not 85, or whenever that column's index exceeds 85. lngCol
            ' holds the found column because the loop left through Exit For.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> lngOldCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or lngOldCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lngCol)
                KpGridW1.Focus()
            ElseIf (KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1) Then
                cmdSave.Focus()
            Else
                ' Otherwise the cursor wraps to the first visible column of the next row.
                For lngCol = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lngCol).Visible = True Then
                        lngOldCol = lngCol
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(lngOldCol)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds an account, Alt+M or Ctrl+M modifies the account named in the text box, and
    ''' Enter commits; any other key returns at once. After a successful add or modify, control does
    ''' not return but falls through to the same commit-and-move code that Enter uses.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then

            ' This is a user-rights check; without add permission the key is ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            ' Cleared before the dialog so that an older value is not taken as the newly added
            ' account.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            GlobalConstant.Master_F3 = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account to edit is found by turning the current text box name back into a master
            ' code.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' The modify form returns the saved name through Master_AltM; when it is empty the
            ' list is left as it was.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            GlobalConstant.Master_AltM = ""
        Else
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
        End If
        Dim lngGrid As Integer
        Dim lngOldCol As Integer
        Dim lngCol As Integer

        lngOldCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        lngGrid = lngOldCol

        lngCol = 0
        ' This is the same search for the next visible column as in the parameter handler, done
        ' before the list text is written.
        For lngCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lngCol).Visible = True Then
                lngOldCol = lngCol
                Exit For
            End If
        Next

        ' The selected list entry, not the typed text, becomes the supplier; with nothing selected
        ' it is empty, and the grid cell is cleared.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text
        ' An empty choice shows a "No Item Found" message, and the method then returns after the
        ' list is hidden.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ListSupplier.Visible = False

        If ListSupplier.TextBox1.Text = "" Then Exit Sub

        ' Seeds fewer defaults than the parameter handler: no price, amount, lot or tracking
        ' number, and nothing is copied from the previous row.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            If MainQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Else
                Dim tmpBalQty As Double = MainQty - CDbl(lblMainQty.Text)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(tmpBalQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            If AltQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                Dim tmpBalQty As Double = AltQty - CDbl(lblAltQty.Text)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpBalQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            If SubQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                Dim tmpBalQty As Double = SubQty - CDbl(lblSubQty.Text)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpBalQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
        End If

        RecalculateGrid()

        ' This uses the same precedence rule as the parameter handler: move right when a later
        ' visible column exists and the current column is not 85, or when that column's index
        ' exceeds 85.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> lngOldCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or lngOldCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lngCol)
            KpGridW1.Focus()
        ElseIf (KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1) Then

            cmdSave.Focus()
        Else

            ' The next row starts at the first parameter column rather than at the first visible
            ' column.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
            KpGridW1.Focus()
            ' If the new row's first cell is empty and the label total already equals MainQty, the
            ' whole quantity is allocated, so focus jumps to Save instead.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                cmdSave.Focus()
                Exit Sub
            End If
        End If
        Application.DoEvents()

        ListSupplier.Visible = False

        Application.DoEvents()
    End Sub


End Class
