' Handles keyboard and text events for the grid editors and header fields of a work-order form.
' When a quantity is confirmed with Enter in the grid's quantity editor, the typed value goes into
' whichever of the row's main, alternate or sub quantity columns matches the row's chosen unit.
' The other quantities are derived through the row's conversion factors, the row's bin record is
' rewritten, and focus moves on before the grid is recalculated. The mode editor copies its list
' choice into the row and moves focus by the same rules. The type field toggles the BOM controls,
' and the process BOM field opens the BOM form to add or modify an entry, reading the result back
' through shared form-level variables.
Imports CybeVia.GlobalConstant

Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape leaves the cell untouched. Every other key first finds the next visible column, but
    ''' only Enter acts on the result.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridQty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub

        Dim ColNo As Integer
        Dim ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' ColNo is read after this loop. On Exit For it holds the first visible column to the
        ' right; otherwise it ends one past the last column. ColIndex keeps the current column
        ' when nothing visible follows.
        For ColNo = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNo).Visible = True Then
                ColIndex = ColNo
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' A zero, empty or non-numeric quantity is not stored. It becomes 1.00 before formatting and conversion.
            If Not IsNumeric(txtGridQty.TextBox1.Text) OrElse CDbl(txtGridQty.TextBox1.Text) = 0 Then txtGridQty.TextBox1.Text = "1.00"
            ' The current cell gets the quantity with QtyDecimal places whichever column it sits
            ' in. The unit-specific columns below use their own decimal settings.
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            ' The first of main, alternate and sub unit that equals the row's chosen unit receives
            ' the typed quantity, and the others are derived from it. If none of them matches,
            ' only the current cell changes.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)

                ' ConFTypeAU gives the direction of ConFAU as two unit names joined by a slash.
                ' Example: AltUnit B, MainUnit A, ConFTypeAU "B/A", ConFAU 12 and a main quantity
                ' of 5 give an alternate quantity of 5 × 12 = 60; with "A/B" it would be 5 / 12.
                ' If neither form matches, AltQty keeps its previous value.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                End If


                ' Runs after AltQty has been written, so the Sub/Alt and Alt/Sub cases use the new
                ' alternate quantity, while the Sub/Main and Main/Sub cases scale the main
                ' quantity directly. Example: ConFTypeSU "C/B" with ConFSU 10 and the AltQty of 60
                ' above gives a SubQty of 600.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                ' When the chosen unit is the alternate unit, the conversion runs the other way.
                ' The same "Alt/Main" form that multiplies above now divides, so an alternate
                ' quantity of 60 with "B/A" and factor 12 gives a main quantity of 5.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)


                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                End If


                ' MainQty is derived before this block, so the sub quantity comes from either the
                ' typed alternate quantity or the just-derived main quantity.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                ' When the chosen unit is the sub unit, only SubQty is set; MainQty and AltQty
                ' keep whatever they held.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If

            '''''''Logic for BatchItem values save 
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where   FormID='" & FormID & "' and  GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' The delete just before keys on the same FormID and 1-based row number, so confirming
            ' a quantity again replaces the row's bin record instead of adding another. The insert
            ' stores the item, MC and BIN codes from vchData for this row (the BIN code twice),
            ' the three quantities as numbers, and then zeros.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).MCCode & "," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).BINCode & "," & vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).BINCode & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & "," & 0 & "," & 0 & "," & 0 & ",0,0) ", 1)
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
            ' Marking the key handled and suppressed keeps the Enter keystroke from reaching the
            ' editor or the grid after this handler has moved focus itself.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            ' And binds tighter than Or here. When a visible column was found, ColIndex is greater
            ' than the current column and the test is always true, so focus moves to that column
            ' (ColNo). When none was found, ColIndex equals the current column and only ColIndex >
            ' 75 keeps focus on the row; otherwise it goes to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNo)
                Call KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Call KpGridW1.Focus()
            End If
            ' The editor is hidden only after focus is back on the grid. The grid is recalculated
            ' last so that the recalculation sees the quantities written above.
            txtGridQty.Visible = False
            Call RecalculateGrid()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, writes the list's selected text into the row's ModeType cell and moves focus by
    ''' the same rules as the quantity editor, with 85 in place of 75. Other keys are ignored.
    ''' </summary>
    Private Sub KpListDefault1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMode.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            Dim ColIndex2 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim ColIndex As Integer = ColIndex2
            Dim ColNo As Integer = 0
            For ColNo = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNo).Visible = True Then
                    ColIndex2 = ColNo
                    Exit For
                End If
            Next
            ' The list selection overwrites whatever was typed into the editor's text box before
            ' it is copied to the cell.
            txtGridMode.TextBox1.Text = txtGridMode.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = txtGridMode.TextBox1.Text

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndex2 > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNo)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' DoEvents lets the focus change be processed before the editor is hidden, and runs
            ' again afterwards so the hide is handled before the method returns.
            Call Application.DoEvents()
            txtGridMode.Visible = False
            Call Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Only these two exact texts act. Any other value of the type field leaves the six BOM
    ''' controls as they were.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtType.Text_Change
        If txtType.TextBox1.Text = "Single Item" Then
            Label1.Visible = True
            txtProcessBom.Visible = True
            lblBomQty.Visible = True
            lblBomUnit.Visible = True
            txtBomQty.Visible = True
            txtBomUnit.Visible = True
        ElseIf txtType.TextBox1.Text = "Multi Item" Then
            Label1.Visible = False
            txtProcessBom.Visible = False
            lblBomQty.Visible = False
            lblBomUnit.Visible = False
            txtBomQty.Visible = False
            txtBomUnit.Visible = False
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtProcessBom_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProcessBom.Text_GotFocus
        ' Raises the process BOM editor above neighbouring controls when it gains focus, and
        ' DoEvents lets the new z-order be drawn at once.
        txtProcessBom.BringToFront()
        Call Application.DoEvents()
    End Sub

    Private Sub txtProcessBom_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcessBom.Text_KeyDown
        ' F3 or Alt+C adds a new process BOM, and only when the user's rights allow it. Master_F3
        ' is cleared first, so a value found after the dialog can only have been set during it.
        ' That value then becomes the list's only entry and the field's text.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ProcessBOM_Add = False Then Exit Sub

            FrmProcessBOM.Master_F3New = True
            Master_F3 = ""
            FrmProcessBOM.KpBackScreen1.lblTitle.Text = "Process BOM Master - Add"
            FrmProcessBOM.ShowDialog(Me)
            ' Disposing the default instance makes the next reference to FrmProcessBOM create a
            ' fresh form, so settings made before one dialog do not carry over to the next.
            FrmProcessBOM.Dispose()
            If Master_F3 = "" Then Exit Sub
            Call txtProcessBom.ListBox1.Items.Clear()
            Call txtProcessBom.ListBox1.Items.Add(Master_F3)
            txtProcessBom.ListBox1.SelectedIndex = 0
            txtProcessBom.TextBox1.Text = Master_F3
            ' Both shared values are cleared after use so that a later dialog starts from empty
            ' strings.
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' Alt+M or Ctrl+M opens the same form to modify the entry named in the field.
        ' ModMasterCode is taken from a C_MS call on the current text and the PROCESSBOM constant.
        ' The field is refilled only when Master_AltM is non-empty after the dialog.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ProcessBOM_Modify = False Then Exit Sub

            FrmProcessBOM.KpBackScreen1.lblTitle.Text = "Modify Process BOM"
            FrmProcessBOM.ModMasterCode = C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, ConstMasters.PROCESSBOM, 0)
            FrmProcessBOM.ShowDialog(Me)
            FrmProcessBOM.Dispose()
            If Master_AltM = "" Then Exit Sub

            Call txtProcessBom.ListBox1.Items.Clear()
            Call txtProcessBom.ListBox1.Items.Add(Master_AltM)
            txtProcessBom.ListBox1.SelectedIndex = 0
            txtProcessBom.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class
