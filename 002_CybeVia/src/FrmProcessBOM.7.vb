' Turns a keystroke on a BOM grid cell into an in-place edit. The handler picks a floating editor
' control by the current column, places it over that cell, shows and focuses it, and seeds its
' text box with the typed character so typing carries on there. The process-name column is handled
' before the current row's item record is loaded, while the yes/no, unit and item columns depend
' on that record or on the row's mode text. Quantity, price and wastage all share one numeric
' editor. Any runtime error jumps to the end of the handler, so a failed lookup leaves the grid
' with no editor opened.
Imports GALRAZO

Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form


#Region " Key Press Event "

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any error in any branch skips straight to ERR1, which ends the sub without a message.
        On Error GoTo ERR1
        Dim MI As NewMasterService.udtMasterItem
        If Asc(e.KeyChar) = Keys.Tab Then
            Exit Sub
        End If
        ' Navigation and confirmation keys are left to the grid; only characters that begin typing
        ' can open an editor.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Escape Then
            Exit Sub
        End If

        ' The process-name column is checked before the item lookup below, so it opens its editor
        ' even when the row has no item yet.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName Then
            txtGridProcess.TextBox1.Text = ""
            txtGridProcess.TextBox1.SelectionStart = 1

            ''Cell Position
            txtGridProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ' Showing and focusing before writing the text makes the typed character land in the
            ' visible editor; SelectionStart 1 then puts the caret after that single character so
            ' the next keystroke appends.
            txtGridProcess.Visible = True
            txtGridProcess.Focus()
            txtGridProcess.TextBox1.Text = e.KeyChar
            txtGridProcess.TextBox1.SelectionStart = 1

            'Write a Code for just to select the First Item from the List.
            'This Code is only used for First Item Searching..
            'Add back to back after writting a text.
            If txtGridProcess.ListBox1.Items.Count > 0 Then
                ' Space then backspace leave the text as the single typed character, but they
                ' reach the focused editor as real keystrokes, so it reacts as it does to typing.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If


            Exit Sub
        End If

        ' The current row's item name is turned into a code and its item record loaded on every
        ' keystroke that gets this far; MI supplies the parameter flag and the three unit codes
        ' used below.
        MI = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, 0), "", False, 0, 9, Date.MinValue, 0)
        ' And does not short-circuit, so all three parts are evaluated; the yes/no list opens only
        ' when the column matches, the global parameter-details setting is on and the item has
        ' parameter details.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ParamYesNo And GlobalConstant.ConfInventoryVij.ParameterDetails And MI.ParameterDet Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1

            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ' These two flags are set for the yes/no, mode and unit lists, and e.Handled stops the
            ' grid from taking the key itself; the process, item and numeric editors leave both
            ' flags and e.Handled as they are.
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1

            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ModeType Then
            txtGridMode.TextBox1.Text = ""
            txtGridMode.TextBox1.SelectionStart = 1

            txtGridMode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridMode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridMode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            txtGridMode.Visible = True
            txtGridMode.Focus()
            txtGridMode.TextBox1.Text = e.KeyChar
            txtGridMode.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' Rows whose mode text is exactly "Cost Factor" skip the unit list; for them a keystroke
        ' in the unit column falls through the later checks and opens nothing, since none of them
        ' match this column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
            ' The list is cleared and rebuilt on each keystroke from the current item's units, so
            ' it follows whatever item the row holds now.
            txtGridUnit.ListBox1.Items.Clear()
            txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MI.MainUnit))
            ' The main unit is always listed, the alternate unit only when it differs from the
            ' main, and the sub unit only when it differs from both. For example, main,
            ' alternate and sub all equal to code 5 gives one entry.
            If MI.MainUnit <> MI.AltUnit Then
                txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MI.AltUnit))
            End If

            If MI.AltUnit <> MI.SubUnit And MI.MainUnit <> MI.SubUnit Then
                txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(MI.SubUnit))
            End If

            txtGridUnit.TextBox1.Text = ""
            txtGridUnit.TextBox1.SelectionStart = 1

            txtGridUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            txtGridUnit.Visible = True
            txtGridUnit.Focus()
            txtGridUnit.TextBox1.Text = e.KeyChar
            txtGridUnit.TextBox1.SelectionStart = 1

            Exit Sub
        End If

        ' The item column uses a different editor by mode: txtGridBS for "Cost Factor" rows and
        ' txtGridItem for any other mode text. The match is an exact string comparison.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Cost Factor" Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item Then
                txtGridBS.TextBox1.Text = ""
                txtGridBS.TextBox1.SelectionStart = 1

                txtGridBS.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridBS.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridBS.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtGridBS.Visible = True
                txtGridBS.Focus()
                txtGridBS.TextBox1.Text = e.KeyChar
                txtGridBS.TextBox1.SelectionStart = 1

                'Write a Code for just to select the First Item from the List.
                'This Code is only used for First Item Searching..
                'Add back to back after writting a text.
                If txtGridBS.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If

                Exit Sub
            End If
        Else
            ' The regular item editor is positioned and seeded the same way as the process editor,
            ' including the space and backspace step when its list already has entries.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item Then
                txtGridItem.TextBox1.Text = ""
                txtGridItem.TextBox1.SelectionStart = 1

                txtGridItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGridItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGridItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtGridItem.Visible = True
                txtGridItem.Focus()
                txtGridItem.TextBox1.Text = e.KeyChar
                txtGridItem.TextBox1.SelectionStart = 1

                'Write a Code for just to select the First Item from the List.
                'This Code is only used for First Item Searching..
                'Add back to back after writting a text.

                If txtGridItem.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If

                Exit Sub
            End If
        End If

        ' Quantity, price and wastage all reuse txtGridQty; only the column index decides which
        ' cell it is placed over.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1

            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtGridQty.Visible = True
            txtGridQty.Focus()

            ' Seeds the numeric editor: a digit or "." is kept as typed, and any other character
            ' becomes Val of it, which is 0. For example "7" gives "7", "." gives "." and "a"
            ' gives "0", so the editor never starts with a letter.
            If Not IsNumeric(e.KeyChar) And Not e.KeyChar = "." Then
                txtGridQty.TextBox1.Text = Val(e.KeyChar)
            ElseIf Not IsNumeric(e.KeyChar) And e.KeyChar = "." Then
                txtGridQty.TextBox1.Text = e.KeyChar
            Else
                txtGridQty.TextBox1.Text = e.KeyChar
            End If
            txtGridQty.TextBox1.SelectionStart = 1

            Exit Sub
        End If

        ' Same placement and seeding as the quantity column, with the shared editor placed over
        ' the price cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1

            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtGridQty.Visible = True
            txtGridQty.Focus()

            If Not IsNumeric(e.KeyChar) And Not e.KeyChar = "." Then
                txtGridQty.TextBox1.Text = Val(e.KeyChar)
            ElseIf Not IsNumeric(e.KeyChar) And e.KeyChar = "." Then
                txtGridQty.TextBox1.Text = e.KeyChar
            Else
                txtGridQty.TextBox1.Text = e.KeyChar
            End If
            txtGridQty.TextBox1.SelectionStart = 1

            Exit Sub
        End If

        ' Same placement and seeding again, this time over the wastage cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Wastage Then
            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1

            txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtGridQty.Visible = True
            txtGridQty.Focus()

            If Not IsNumeric(e.KeyChar) And Not e.KeyChar = "." Then
                txtGridQty.TextBox1.Text = Val(e.KeyChar)
            ElseIf Not IsNumeric(e.KeyChar) And e.KeyChar = "." Then
                txtGridQty.TextBox1.Text = e.KeyChar
            Else
                txtGridQty.TextBox1.Text = e.KeyChar
            End If
            txtGridQty.TextBox1.SelectionStart = 1

            Exit Sub
        End If

' Every branch that opens an editor exits before this label; reaching it means no column matched
' or an error was raised.
ERR1:
    End Sub

#End Region

End Class
