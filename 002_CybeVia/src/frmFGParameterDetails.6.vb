' Handles keys in the predefined-parameter editor that floats over the parameter columns of the
' item grid. F3 or Alt+C opens a modal picker, limited to the current column's width and the item
' group; the choice comes back through the shared GlobalConstant.Master_F3 value. Enter turns the
' list text into the master's parameter name and writes it into the current cell. It then hides
' the editor and fills empty defaults on the row. Last, it recalculates the grid and moves the
' cursor to the next visible cell, the next row, or the Save button.
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.TransactionInfo
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only F3, Alt+C, Escape and Enter do anything here; any other key passes through unchanged.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        Dim pos As Integer
        'F3 or Alt + C opens the predefined parameter list
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Starts from the first parameter's limit, so a column that matches none of the five
            ' parameter tags keeps ParaMaxChr1.
            Dim ParaMaxWidthChr As Integer = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMaxWidthChr = ParaMaxWidthChr
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            ' Parameter numbers run from 1 to 5. If the list type matches none of them,
            ' ParameterSrno keeps whatever value it held before.
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            ElseIf Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            ElseIf Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            ElseIf Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            ElseIf Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means the picker returned no choice, so the editor is left as it
            ' was.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            Me.txtParaPredifine.ListBox1.Items.Clear()
            Me.txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtParaPredifine.ListBox1.SelectedIndex = 0
            Me.txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            ' Clears the shared value so a later F3 or Enter does not reuse this pick.
            GlobalConstant.Master_F3 = ""
        End If
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' Marks the Enter key as consumed so the text box and form take no default action for
            ' it.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                ' Turns the list text into a code and back into a name, using parameter number 1
                ' and the item group. This puts the master's stored form of the name in the text
                ' box.
                Me.txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                Me.txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                Me.txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                Me.txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                Me.txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
            End If
            ' Only one of the five parameter columns can match, so the value goes into the current
            ' cell only when that cell is a parameter column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then KpGridW1.Grid.CurrentCell.Value = Me.txtParaPredifine.TextBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then KpGridW1.Grid.CurrentCell.Value = Me.txtParaPredifine.TextBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then KpGridW1.Grid.CurrentCell.Value = Me.txtParaPredifine.TextBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then KpGridW1.Grid.CurrentCell.Value = Me.txtParaPredifine.TextBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then KpGridW1.Grid.CurrentCell.Value = Me.txtParaPredifine.TextBox1.Text

            Me.txtParaPredifine.TextBox1.Text = ""
            ' The editor is cleared and hidden and the grid gets focus back. DoEvents lets the
            ' pending focus and paint messages run before the row is changed.
            Me.txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            Me.txtParaPredifine.Visible = False

            ' An empty tracking ID gets one generated, so every row edited here ends up with an
            ' ID.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackID).Value = Nothing Then
                AutugenrateTrackingID("", 9)
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
            End If

            ' An empty main quantity marks a new row. Each quantity is set to the form total minus
            ' the amount in its label; for example, MainQty 100 with lblMainQty "60" gives 40,
            ' formatted to QtyDecimal places. CDbl throws if a label is not numeric.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(Me.MainQty - CDbl(Me.lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(Me.AltQty - CDbl(Me.lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(Me.SubQty - CDbl(Me.lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                ' Every row but the first copies MRP from the row above, replacing the zero set
                ' just before.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                ' Runs the same recalculation as an edit of the main quantity, so amounts that
                ' depend on it follow the new default.
                Call GridCellEditCalculate(GrdTag_MainQty)
            End If

            ' The whole grid is recalculated after every Enter, whether or not defaults were
            ' filled.
            RecalculateGrid()
            Application.DoEvents()
            ' ActCol starts at the current column and becomes the first visible column to its
            ' right. If none exists it stays unchanged, which makes the first test below fail.
            Dim ActCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For pos = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(pos).Visible = True Then
                    ActCol = pos
                    Exit For
                End If
            Next
            ' Moves along the row when a later visible column exists and either the current column
            ' is not 85 or ActCol is past 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ActCol And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ActCol > 85) Then
                ' When the search loop exits early, pos equals ActCol, so this selects the visible
                ' column that was found.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(pos)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                ' Otherwise the cursor goes to the first visible column of the next row. For
                ' example, if columns 0 and 1 are hidden, it lands on column 2 of the row below.
                For pos = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(pos).Visible = True Then
                        ActCol = pos
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ActCol)
                KpGridW1.Focus()
            End If
        End If
    End Sub
End Class
