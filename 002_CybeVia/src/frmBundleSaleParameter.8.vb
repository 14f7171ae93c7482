' Handles keys pressed in the predefined-parameter list editor that sits over the bundle grid. F3
' opens a predefined-parameter dialog for parameter slot 1 to 5, chosen from the list's load type,
' and loads the value it returns through Master_F3 into the list and text box. Enter converts the
' chosen text through the master lookups and writes it into the current cell. It then hides the
' editor and fills default values into a row whose main quantity is still empty. Finally it
' recalculates and moves focus to the next visible cell, to the next row's first visible cell, or
' to the save button.
Partial Class frmBundleSaleParameter
    Inherits System.Windows.Forms.Form

#Region "Para PreDefine 1"
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F3 Then
            Dim tmpInputPara() As String
            ' Each parameter column has a setting string in tmpParaSetting, found by the column's
            ' offset from GrdTag_Param1. For example, column GrdTag_Param1+2 reads the third
            ' entry. The string is split on "@@@@@", and its first piece is passed as the maximum
            ' width.
            tmpInputPara = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = tmpInputPara(0)
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            ' Only one of these five checks can match, so ParameterSrno gets the slot number 1 to
            ' 5 that matches the list's load type.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' Master_F3 carries the dialog's choice. If it is empty, nothing was picked and the
            ' editor keeps its current contents.
            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            ' Master_F3 is cleared after use so that a later F3 that picks nothing does not reuse
            ' this value.
            Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmpColIndex As Integer
            Dim tmpX As Integer
            Dim tmpColCount As Integer
            Dim tmpNextCol As Integer
            ' If no later visible cell exists, tmpColIndex keeps the current column. The move step
            ' further down then treats that as "no next cell in this row."
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            tmpNextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1

            tmpColCount = KpGridW1.Grid.ColumnCount - 1

            ' This scans to the right for the first visible cell in the current row. If the loop
            ' finds none, it runs to its end and tmpX finishes at ColumnCount.
            For tmpX = tmpNextCol To tmpColCount
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpX).Visible = True Then
                    tmpColIndex = tmpX
                    Exit For
                End If
            Next
            ' The round trip from name to code and back to name, for parameter slot n within
            ' ItemGrpCode, replaces the list's text with the name stored in the master.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets the pending focus and hide messages run before the row is read and
            ' changed.
            Application.DoEvents()

            ' Defaults are filled only when the main quantity is empty, which is the case for a
            ' row that has not been filled yet. Rows that already have a quantity keep their
            ' values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                ' Quantity text from the label is converted to a number implicitly. The row gets
                ' whatever is left: for example, MainQty 10 with the label showing "4" gives 6.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat((AltQty - lblAltQty.Text), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat((SubQty - lblSubQty.Text), ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                ' From the second row on, MRP, date, supplier name and grid price are copied from
                ' the row above. This overrides the master and voucher values set just before.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                ' The quantity-based calculation runs once the defaults are in place.
                ' RecalculateGrid then runs for every Enter, whether or not defaults were filled.
                GridCellEditCalculate(GrdTag_MainQty)
            End If
            RecalculateGrid()
            Application.DoEvents()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpX)
                KpGridW1.Focus()
            Else
                ' If there is no later visible cell in this row: on the last row focus goes to the
                ' save button; otherwise focus goes to the first visible column of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For tmpX = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpX).Visible = True Then
                            tmpColIndex = tmpX
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpColIndex)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
#End Region

End Class
