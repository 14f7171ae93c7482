' Turns a keypress on a grid cell into editing in a floating editor control, chosen by the cell's
' column, and writes the edited value back when the editor gets Enter. The grid's RowColKeyPress
' handler places the matching editor (supplier list, serial number box, description box or list,
' number box, or date box) over the current cell, focuses it, and seeds it with the typed
' character. The number and date editors' KeyDown handlers store the text in the current cell,
' then move to the next visible column or to the start of the next row. Form-level state ties them
' together: the GrdTag_ column indexes, the tmpDesSetting descriptors, and the EnterKey_NotValid
' and DateInValidate_Control flags.
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Tab is left entirely to the grid, so it keeps its normal navigation.
        If Asc(e.KeyChar) = Keys.Tab Then
            Exit Sub
        End If

        ' Return and Escape also pass through to the grid. Every other key opens an editor whose
        ' first character is that key.
        If Asc(e.KeyChar) <> Keys.Tab And Asc(e.KeyChar) <> Keys.Return And Asc(e.KeyChar) <> Keys.Escape Then
            ' Each branch places its editor using the cell's display rectangle, which is relative
            ' to the grid, plus the grid's own Left/Top. This puts the editor exactly over the
            ' cell, in the coordinates of the grid's container. Each branch then ends the handler,
            ' so only one editor opens per key.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ' The typed key becomes the editor's first character, and the caret goes after it
                ' so further typing appends.
                ListSupplier.TextBox1.Text = e.KeyChar
                ListSupplier.TextBox1.SelectionStart = 1
                ' Focus is already on the list editor, so this space plus backspace leaves its
                ' text unchanged. It still sends it real key events, as if the user had typed
                ' after the first character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
            ' And/Or here do not short-circuit, but both sides are plain values. The serial editor
            ' opens only when the PickSerialNoMC setting is on or AutomaticSerial is False.
            ' Otherwise no later branch matches the serial column, so the keypress reaches the
            ' grid unchanged.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SerialNum And (GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.PickSerialNoMC Or AutomaticSerial = False) Then
                txtSrNo.TextBox1.Text = ""
                txtSrNo.TextBox1.SelectionStart = 1

                txtSrNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtSrNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtSrNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtSrNo.Visible = True
                txtSrNo.Focus()
                txtSrNo.TextBox1.Text = e.KeyChar
                txtSrNo.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            ' All twenty description columns share one settings array. The descriptor is looked up
            ' by the column's offset from GrdTag_Desc1, so GrdTag_Desc1 + 2 reads
            ' tmpDesSetting(2).
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                Dim tmpDescLoad() As String
                ' The descriptor is split on "@@@@@". Field 0 is a type code (1 number, 2 date, 3
                ' yes/no, 0 text or list) and field 1 a Boolean. Field 2 is the decimal length
                ' used by number columns. For example, "1@@@@@False@@@@@3" opens a decimal number
                ' editor with 3 decimals. Field 0 must convert with CDbl, or the keypress throws.
                tmpDescLoad = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")

                ' Only a digit key seeds the number editor. For any other key, such as "-" or ".",
                ' the key is marked handled and the editor opens empty.
                If CDbl(tmpDescLoad(0)) = 1 Then 'Number
                    txtDesc.TextLoadType = CybeVia.TextLoadType.NumbericDeci
                    txtDesc.TextDecimalLen = tmpDescLoad(2)
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.Visible = True
                    txtDesc.Focus()
                    If IsNumeric(e.KeyChar) Then
                        txtDesc.TextBox1.Text = e.KeyChar
                    Else
                        e.Handled = True
                        txtDesc.TextBox1.Text = ""
                    End If
                    txtDesc.TextBox1.SelectionStart = 1
                ElseIf CDbl(tmpDescLoad(0)) = 2 Then 'Date

                    ' A date description uses the same shared txtDesc control, switched to
                    ' day-month text that accepts any year. The digit-or-empty seeding matches the
                    ' number branch.
                    txtDesc.TextLoadType = CybeVia.TextLoadType.DateDDMMText
                    txtDesc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.TextBox1.Text = "01-04-2018"
                    txtDesc.Visible = True
                    txtDesc.Focus()
                    If IsNumeric(e.KeyChar) Then
                        txtDesc.TextBox1.Text = e.KeyChar
                    Else
                        e.Handled = True
                        txtDesc.TextBox1.Text = ""
                    End If
                    txtDesc.TextBox1.SelectionStart = 1

                ElseIf CDbl(tmpDescLoad(0)) = 3 Then 'YES / NO
                    ' The yes/no editor accepts only Y or N as its seed, uppercased: typing "y"
                    ' shows "Y". Any other key is swallowed and the editor shows "N".
                    txtDesc.TextLoadType = CybeVia.TextLoadType.YesNo
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.Visible = True
                    txtDesc.Focus()
                    If UCase(e.KeyChar) = "Y" Or UCase(e.KeyChar) = "N" Then
                        txtDesc.TextBox1.Text = UCase(e.KeyChar)
                    Else
                        e.Handled = True
                        txtDesc.TextBox1.Text = "N"
                    End If
                    txtDesc.TextBox1.SelectionStart = 1

                ElseIf CDbl(tmpDescLoad(0)) = 0 And CBool(tmpDescLoad(1)) = False Then 'Alphanumberic

                    ' Type code 0 with field 1 False gives free text in proper case. Whatever key
                    ' was pressed becomes the first character, with no filtering.
                    txtDesc.TextBox1.Text = ""
                    txtDesc.TextLoadType = CybeVia.TextLoadType.ProperCase
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.Visible = True
                    txtDesc.Focus()
                    txtDesc.TextBox1.Text = e.KeyChar
                    txtDesc.TextBox1.SelectionStart = 1

                ElseIf CDbl(tmpDescLoad(0)) = 0 Or CBool(tmpDescLoad(1)) Then 'List
                    txtDescList.TextBox1.Text = ""

                    txtDescList.TextBox1.SelectionStart = 1
                    txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    ' Each description column selects its own list source on the shared
                    ' txtDescList control. The column-to-ListLoadType mapping must stay in step
                    ' with the GrdTag_Desc columns.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_1
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_2
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_3
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_4
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_5
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_6
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_7
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_8
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_9
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_10
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_11
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_12
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_13
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_14
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_15
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_16
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_17
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_18
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_19
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                        txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_20
                    End If

                    txtDescList.Visible = True
                    txtDescList.Focus()
                    txtDescList.TextBox1.Text = e.KeyChar
                    txtDescList.TextBox1.SelectionStart = 1

                    ' This is the same space-and-backspace nudge as the supplier list, sent to the
                    ' description list after it is seeded.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If


                Exit Sub
            End If

            ' MRP, the alternate and sub quantities, and all three sale prices share one number
            ' editor. Its Enter handler later formats the value to two decimals and copies sale
            ' price 1 into the other two prices.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SerialDate Then
                ' The date editor first gets the cell's existing value, and TextDateBefore is set
                ' from it via SetDateString_2_DateDDMM. The typed key then replaces the text, so
                ' only TextDateBefore keeps the old date.
                txtDateB.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
                txtDateB.TextDateBefore = GlobalConstant.SetDateString_2_DateDDMM(KpGridW1.Grid.CurrentCell.Value, False)
                txtDateB.TextBox1.SelectionStart = 1
                txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDateB.Visible = True
                txtDateB.Focus()
                txtDateB.TextBox1.Text = e.KeyChar
                txtDateB.TextBox1.SelectionStart = 1
                ' EnterKey_NotValid is raised when the date editor opens, as the number editor's
                ' Enter handler also does.
                EnterKey_NotValid = True
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Commits the date editor on Enter and moves on. The lookahead for the next visible column in
    ''' the row runs on every key, but only the Enter path uses it.
    ''' </summary>
    Private Sub txtDateB_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateB.Text_KeyDown
        Dim tmpCurCellIndex As Integer
        Dim conJ As Integer
        tmpCurCellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' After this loop, tmpCurCellIndex holds the next visible column, or the current column if
        ' none exists. When none is found, conJ ends at ColumnCount.
        For conJ = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(conJ).Visible = True Then
                tmpCurCellIndex = conJ
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' The flag is cleared before the write and checked after DoEvents. So only something
            ' run by the value assignment or the events it pumps can set it and stop the move.
            DateInValidate_Control = False
            txtDateB.Visible = False
            ' The current cell is set again on the same cell before the grid regains focus, so the
            ' value below is written to the cell that was edited.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Focus()
            KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
            System.Windows.Forms.Application.DoEvents()
            If DateInValidate_Control = True Then
                Exit Sub
            End If
            ' And binds tighter than Or. The cursor moves to column conJ when a later visible
            ' column exists and the current column is not 85, or when that column is past 85. For
            ' example, current 10 with next visible 12 moves to 12, and current 85 with next
            ' visible 86 moves to 86.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpCurCellIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(conJ)
                KpGridW1.Focus()
            Else
                ' Reached only when no later column qualifies. Only current column 85 with no
                ' visible column after it drops to column 0 of the next row. Any other last
                ' visible column stays put.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCellIndex Or KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If


    End Sub

    Private Sub txtqty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Commits the number editor on Enter. Escape (key code 27) returns at once and leaves the
    ''' editor to its other handlers.
    ''' </summary>
    Private Sub txtqty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown

        Dim tmpCurCellIndex As Integer
        Dim conJ As Integer

        If e.KeyCode = 27 Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the Enter keystroke keeps it from reaching the editor's text box after
            ' the value is committed and focus moves.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' This is the same lookahead for the next visible column as the date handler, done
            ' only after Enter here.
            tmpCurCellIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For conJ = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(conJ).Visible = True Then
                    tmpCurCellIndex = conJ
                    Exit For
                End If
            Next

            ' Blank or non-numeric text gives Val = 0, so "abc" or "" is stored as "0.00". Text
            ' with leading digits, such as "12abc", passes through unchanged.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ' The editor text is passed to KPQuantityFormat with 2, and its result is stored in
            ' the current cell.
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, 2)

            ' Editing sale price 1 overwrites prices 2 and 3 in the same row with its value.
            ' Editing price 2 or 3 changes only that cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
            End If

            ' This is the same move rule as the date editor, with the same column 85 threshold.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCellIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpCurCellIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(conJ)
                KpGridW1.Focus()
            Else
                ' Unlike the date editor, on the last row focus goes to cmdSave instead of a
                ' following row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaving the number editor by any means hides it. Its text reaches the cell only through the
    ''' Enter path above, so typing followed by a click elsewhere does not change the cell.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

    Private Sub txtSrNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSrNo.Load

    End Sub
End Class
