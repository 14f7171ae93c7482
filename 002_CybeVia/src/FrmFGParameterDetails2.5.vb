' Handles two things on the finished-goods parameter grid: keeping a row's unit quantities in
' step, and the pop-up editor used to fill its parameter cells. When a main or alternate quantity
' is edited, the other quantities in the current row are recalculated from conversion factors and
' unit-pair strings that are set elsewhere. The parameter editor's key handler opens a predefine
' dialog on F3 or Alt+C and reads its result back from the shared Master_F3 value. On Enter it
' normalises the entry, writes it to the cell and fills defaults for a new row. It then calls
' RecalculateGrid and moves focus to the next visible cell, the next row or the Save button.
Imports GALRAZO.ConfigurationInfo

Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites only the current row. A main-quantity edit sets AltQty and then SubQty, while an
    ''' alternate-quantity edit sets only SubQty. Other column numbers change nothing.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' The unit-pair string decides whether the factor multiplies or divides. With factor
            ' 12 and type AltUnit/MainUnit, a main quantity of 2 gives an alternate quantity of
            ' 24; with any other type, a main quantity of 24 gives 2.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' Some branches read AltQty, so this must run after AltQty was written above, or
            ' SubQty would use the old alternate quantity.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                ' When the type matches none of the three pairs above, the sub quantity is factor
                ' times the alternate quantity.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        If ColNumber = GrdTag_AltQty Then
            ' Same four-way sub-quantity rule as in the main-quantity branch, but it uses the
            ' AltQty value the user just entered.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            Dim ParaMaxWidthChr As Integer
            ' Defaults to the first parameter's limit, so a column that is none of the five
            ' parameter columns gets that width.
            ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMaxWidthChr = ParaMaxWidthChr
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            ' The dialog hands back its choice through Master_F3. An empty value means nothing was
            ' picked, and the editor is left as it was.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ' Swaps the list for the single chosen entry and selects it, so the Enter path below
            ' reads this value from ListBox1.Text.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            ' Clears the shared value so the next dialog call does not see a leftover selection.
            Master_F3 = ""
        ElseIf (e.KeyCode = Keys.Escape) Then
        ElseIf (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Searches for the next visible cell to the right. If none is found, the loop ends
            ' with i equal to ColumnCount, and the test further down relies on that to tell the
            ' two cases apart.
            Dim CurrGridColIndex As Integer
            Dim i As Integer
            CurrGridColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    CurrGridColIndex = i
                    Exit For
                End If
            Next
            ' Converts the listed name to a code and back to a name for parameter number 1 to 5
            ' within the item group, so the text written to the cell comes from the name-to-code
            ' lookups.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' An empty main quantity marks a row being filled for the first time. It gets zero
            ' prices at two decimals, the MRP is carried down from the row above (the first row
            ' keeps zero), and the quantity columns are derived.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(0, 2)
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If
                GridCellEditCalculate(GrdTag_MainQty)
            End If
            RecalculateGrid()
            Application.DoEvents()
            ' And binds tighter than Or here, so this reads ((column changed and not 85) or target
            ' beyond 85) and a visible column was found. Only then does focus move to column i on
            ' the same row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrGridColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurrGridColIndex > 85) And i < KpGridW1.Grid.ColumnCount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' On the last row, focus goes to Save and no new row is entered.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Otherwise focus lands on the first visible column of the next row. The
                    ' column index is taken from the current row's cells.
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            CurrGridColIndex = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CurrGridColIndex)
                    KpGridW1.Focus()
                End If
            End If

        End If
    End Sub
End Class
