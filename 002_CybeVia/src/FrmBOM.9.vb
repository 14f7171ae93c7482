' Handles Enter in the pop-up editors over the consumed-items grid, and focus changes on the
' by-product grid. On Enter, each editor finds the next visible column in the current row and
' writes the chosen list text into the row. It then moves the current cell either to that column
' or to column 0 of the next row, and hides itself. The unit editor can also open the wastage
' dialog, passing values through the form's Bom_WastageQty and Bom_WastageUnit fields. It does not
' move on while its text is empty.
Imports System.Linq
Imports System.Data.OleDb

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    Private Sub KpListDefault1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1Alt.Text_KeyDown


        If e.KeyCode = Keys.Enter Then
            Dim v_oldColIndex As Integer = KpGridWConsume.Grid.CurrentCell.ColumnIndex
            Dim v_NextColIndex As Integer = v_oldColIndex
            Dim i As Integer = 0
            ' After the loop, i holds the first visible column to the right, and v_oldColIndex
            ' takes that value. For example, from column 3 with column 4 hidden and column 5
            ' visible, both become 5. If no later column is visible, v_oldColIndex keeps the
            ' current column.
            For i = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
                If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    v_oldColIndex = i
                    Exit For
                End If
            Next
            Grid1Alt.TextBox1.Text = Grid1Alt.ListBox1.Text
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_AltYN).Value = Grid1Alt.TextBox1.Text
            ' A changed index means a later visible column exists, so the current cell steps right
            ' to Cells(i). Otherwise the move wraps to the start of the next row.
            If (KpGridWConsume.Grid.CurrentCell.ColumnIndex <> v_oldColIndex And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 85) Or v_oldColIndex > 85 Then
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(i)
                KpGridWConsume.Focus()
            Else
                ' Wrapping reads the row below, so it happens only when the current row is not the last row.
                If KpGridWConsume.Grid.CurrentRow.Index + 1 < KpGridWConsume.Grid.Rows.Count Then KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridWConsume.Focus()
            End If
            ' Pending window messages are processed before and after the editor is hidden, so the
            ' focus move has been handled first.
            Application.DoEvents()
            Grid1Alt.Visible = False
            Application.DoEvents()
        End If
    End Sub

    Private Sub txtGrid1Unit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Unit.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            Dim v_oldColIndex As Integer = KpGridWConsume.Grid.CurrentCell.ColumnIndex
            Dim v_NextColIndex As Integer = v_oldColIndex
            Dim i As Integer = 0
            ' Same forward scan as the alternate editor: i ends on the first visible column after
            ' the current one.
            For i = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
                If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    v_oldColIndex = i
                    Exit For
                End If
            Next

            txtGrid1Unit.TextBox1.Text = txtGrid1Unit.ListBox1.Text
            ' The text goes through MasterName2Code and back through MasterCode2Name, and the
            ' result fills both column 2 and the wastage-unit column.
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(2).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(txtGrid1Unit.TextBox1.Text, 8, 0L))
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(txtGrid1Unit.TextBox1.Text, 8, 0L))

            If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = True Then
                If KpGridWConsume.Grid.CurrentCell.ColumnIndex = GrdTagConsumed_Unit And e.KeyCode = Keys.Enter Then
                    ' The row's wastage values are staged in form fields, the dialog runs modally,
                    ' and the fields are copied back afterwards. Whatever the fields hold when the
                    ' dialog closes becomes the row's wastage quantity and unit.
                    Bom_WastageQty = CDbl(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value)
                    Bom_WastageUnit = CStr(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value)

                    EnterKey_NotValid = True
                    frmBOMWastage.ItemName = CStr(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value)
                    frmBOMWastage.ShowDialog()
                    frmBOMWastage.Dispose()
                    KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageQty).Value = Bom_WastageQty
                    KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_WastageUnit).Value = Bom_WastageUnit

                End If
            End If


            'If User Not Enter The Costing Unit And Key Entered
            If txtGrid1Unit.TextBox1.Text = "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "No Unit Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            End If
            ' With no unit, the handler stops here: the editor stays visible and the current cell
            ' does not move, though the unit cells above were already written.
            If txtGrid1Unit.TextBox1.Text = "" Then
                Exit Sub
            End If
            If (KpGridWConsume.Grid.CurrentCell.ColumnIndex <> v_oldColIndex And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 85) Or v_oldColIndex > 85 Then
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(i)
                KpGridWConsume.Focus()
            Else
                If KpGridWConsume.Grid.CurrentRow.Index + 1 < KpGridWConsume.Grid.Rows.Count Then KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridWConsume.Focus()
            End If
            Application.DoEvents()
            txtGrid1Unit.Visible = False
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Entering any by-product cell hides all four by-product editors and switches the selection
    ''' highlight to silver.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridWByProduct.Grid_CellGotFocus

        KpGridWByProduct.BackColor = Color.Transparent
        KpGridWByProduct.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtGrid2Item.Visible = False
        txtGrid2Qty.Visible = False
        ListYesNo1.Visible = False
        txtGrid2Unit.Visible = False
    End Sub

    ''' <summary>
    ''' The selection turns white when a cell loses focus, so the silver highlight shows only while
    ''' a by-product cell has focus.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridWByProduct.Grid_CellLostFocus
        KpGridWByProduct.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

End Class
