' Edits the gate pass item lines in KpGridW1 by floating an editor over the current cell:
' ListMasters for the unit column, txtNumber for quantity and amount, and txtDescription for the
' item name. The grid's key handlers place and show the right editor, either empty for a blank
' cell or holding the character just typed. Each editor's Enter handler writes its value back into
' the current row, hides the editor, and moves to the next visible column or to column 0 of the
' next row. Unit masters can be added or modified through frmUnit from either the grid or the
' list, and the result comes back through Master_F3 or Master_AltM. The handlers share the
' EnterKey_NotValid and EnterKey_GridList flags, and txtDec's Enter copies the header fields into
' row 0.
Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on key-down in a grid cell, since it receives KeyEventArgs. It handles the unit master
    ''' shortcuts, opens an editor for an empty editable cell, and moves the cursor on Enter.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F3 and Alt+C open the add-unit dialog in the unit column only.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            ' Without the Unit_Add right the whole handler exits here, so Enter navigation further
            ' down is skipped too.
            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            frmUnit.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so an empty value afterwards means no unit
            ' was added and the handler stops at the next check.
            Master_F3 = ""
            frmUnit.KpBackScreen1.lblTitle.Text = "Unit  Master - Add"
            frmUnit.ShowDialog()
            frmUnit.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The new unit becomes the only list entry and is selected, so the list and its text
            ' box both hold it before the cell takes the text.
            ListMasters.ListBox1.Items.Clear()
            ListMasters.ListBox1.Items.Add(Master_F3)
            ListMasters.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

            ' Suppressing the key stops the F3 or C from also reaching the grid cell.
            e.SuppressKeyPress = True
            KpGridW1.Grid.CurrentCell.Value = ListMasters.TextBox1.Text
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.Unit_Modify = False Then Exit Sub
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            ' The cell's unit name is turned into a master code with the arguments 8 and 0, the
            ' same arguments this form uses at every unit name lookup.
            frmUnit.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 8, 0)
            frmUnit.ShowDialog()
            frmUnit.Dispose()
            ' An empty Master_AltM after the dialog is treated as no change, and the cell keeps
            ' its value.
            If Master_AltM = "" Then Exit Sub
            ListMasters.ListBox1.Items.Clear()
            ListMasters.ListBox1.Items.Add(Master_AltM)
            ListMasters.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_AltM
            Master_AltM = ""
            KpGridW1.Grid.CurrentCell.Value = ListMasters.TextBox1.Text
        End If
        ' Only an empty unit cell opens the list. After an add or modify above, the cell holds a
        ' name, so control falls to the Else branch. Enter in an empty unit cell therefore opens
        ' the list instead of moving on. The editor sits over the cell by adding the grid
        ' control's Left and Top to the cell's display rectangle.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) = 0 Then
            ListMasters.TextBox1.Text = ""
            ListMasters.TextBox1.SelectionStart = 1
            ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasters.Visible = True
            ListMasters.Focus()
            ListMasters.TextBox1.Text = ""
            ListMasters.TextBox1.SelectionStart = 1

            ' Typing and erasing a space passes a text change through the list's text box and
            ' leaves it empty. SendKeys goes to the focused control, so Focus must be called
            ' first.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        Else
            ' Blank quantity and amount cells share the one numeric editor, txtNumber, and its
            ' Enter handler tells them apart by the current column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = 0 Then

                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            ' Unlike the other editors, txtDescription's text is not cleared here, so it shows
            ' whatever it last held; its own Enter handler clears it after each commit.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If

            ' Enter moves to the next visible cell to the right. From column 2, with column 3
            ' hidden and column 4 visible, tmpCurCol becomes 4 and the cursor moves there. From
            ' the last visible column, tmpCurCol stays equal to the current column and the cursor
            ' goes to column 0 of the next row.
            If e.KeyCode = Keys.Enter Then
                Dim tmpCurCol As Integer, i As Integer
                tmpCurCol = KpGridW1.Grid.CurrentCell.ColumnIndex
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                        tmpCurCol = i
                        Exit For
                    End If
                Next
                ' And is evaluated before Or. The cursor stays in the row when a later visible
                ' column was found and the current column is not 150, or when the found column is
                ' past 150. i equals tmpCurCol whenever the loop exited early.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or tmpCurCol > 150 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' Focus goes back to the grid so the next key reaches it rather than a hidden
                    ' editor.
                    KpGridW1.Focus()
                End If
            Else
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress


        ' Tab, Enter and Backspace (codes 9, 13 and 8) are left to the grid; any other character
        ' opens the column's editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 8 Then

        Else


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                ListMasters.TextBox1.SelectionStart = 1
                ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMasters.Visible = True
                ListMasters.Focus()
                ' Seeding the text with the typed character and putting the caret at 1 lets typing
                ' continue after it, as if the key had gone straight into the editor.
                ListMasters.TextBox1.Text = e.KeyChar
                ListMasters.TextBox1.SelectionStart = 1

                ' This is the same type-and-erase step as for an empty unit cell, but here the
                ' typed character stays in front.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' Quantity and amount each open txtNumber holding the typed character, and
            ' EnterKey_NotValid is set. The unit branch above does not set it.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()

                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1

                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
        End If
    End Sub

    Private Sub txtDec_Load(sender As System.Object, e As System.EventArgs) Handles txtDec.Load

    End Sub
    ''' <summary>
    ''' The optional-fields dialog is shown only when the voucher series has optional fields (OptFld
    ''' above 0). The voucher type, date text and series code are handed over through frmVchOptFld's
    ''' fields before ShowDialog.
    ''' </summary>
    Private Sub EnterKey_Narration()
        If VchSer.OptFld > 0 Then
            ' EnterKey_NotValid is false only while the dialog is open and is set back to true
            ' once it closes.
            EnterKey_NotValid = False
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDate.TextBox1.Text
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True
            ' DoEvents runs pending messages before the form is disposed and again before focus
            ' moves to txtDec.
            System.Windows.Forms.Application.DoEvents()
            frmVchOptFld.Dispose()
            WaitAsyncEnterResponse = False
            System.Windows.Forms.Application.DoEvents()
            txtDec.Focus()
        End If
        ' WaitAsyncEnterResponse ends false on both paths, with or without the dialog.
        WaitAsyncEnterResponse = False
    End Sub
    Private Sub txtDec_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDec.Text_KeyDown
        ' F4 opens the standard narration picker with voucher type 116 and GatePassItemDesc set,
        ' then reads the choice back from SelectedNarr after the dialog closes.
        If e.KeyCode = Keys.F4 Then
            frmF4StdNarr.MasterVchType = 116
            frmF4StdNarr.GatePassItemDesc = True
            frmF4StdNarr.tmpVchtype = InventryVchtype
            frmF4StdNarr.ShowDialog(Me)
            frmF4StdNarr.Dispose()
            txtDec.TextBox1.Text = SelectedNarr
        End If
        ' And binds before Or, so this is F7 alone or Alt+R.
        If e.KeyCode = Keys.F7 Or e.Alt And e.KeyCode = Keys.R Then
            txtDec.TextBox1.Text = C_MS.GetGatePassItemDescription(28)
        End If

        ' Enter copies the description, quantity, unit and amount from the header text boxes into
        ' row 0, whatever row is current.
        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value = txtDec.TextBox1.Text
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value = txtQty.TextBox1.Text
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value = txtUnit.TextBox1.Text
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = txtAmt.TextBox1.Text

        End If

    End Sub

    Private Sub txtDescription_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        ' Enter commits the description into the current row's item name cell, then clears and
        ' hides the editor.
        If e.KeyCode = Keys.Enter Then
            txtDescription.Visible = False
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ' CurrentCell is set back to the item name column of the current row so the value
            ' lands there.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.TextBox1.Text = ""

            ' A Nothing quantity marks a row not filled yet. It gets 0.00 quantity and amount and
            ' the unit named by master code 1149, so those cells are no longer empty when
            ' navigation reaches them.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = ("0.00")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(1149)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = ("0.00")
            End If
            ' This is the same next-visible-column step as the grid's Enter handling: stay in the
            ' row if a later visible column exists, otherwise go to column 0 of the next row.
            Dim tmpCurCol As Integer, i As Integer
            tmpCurCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                    tmpCurCol = i
                    Exit For
                End If
            Next
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or tmpCurCol > 150 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        Else
        End If

    End Sub

    Private Sub txtNumber_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown

        ' Enter formats the typed number with KPCurrencyFormat to 2 places and writes it into
        ' whichever of quantity or amount is current. In any other column no value is written, but
        ' navigation still runs.
        If e.KeyCode = Keys.Enter Then
            txtNumber.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            ' The cursor moves on exactly as it does after a description commit.
            Dim tmpCurCol As Integer, i As Integer
            tmpCurCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                    tmpCurCol = i
                    Exit For
                End If
            Next
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or tmpCurCol > 150 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        Else
        End If

    End Sub

    Private Sub ListMasters_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListMasters.Text_KeyDown
        ' Only F3 or Alt+C, Alt+M or Ctrl+M, and Enter reach the commit below; every other key
        ' exits at once and is left to the list.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            frmUnit.Master_F3New = True
            Master_F3 = ""
            frmUnit.KpBackScreen1.lblTitle.Text = "Unit  Master - Add"
            frmUnit.ShowDialog()
            frmUnit.Dispose()
            ' If the add dialog returns no name, the handler exits before committing and the list
            ' stays open.
            If Master_F3 = "" Then Exit Sub
            ListMasters.ListBox1.Items.Clear()
            ListMasters.ListBox1.Items.Add(Master_F3)
            ListMasters.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then

            If ConfUserControl.MasterDetails.Unit_Modify = False Then Exit Sub
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            ' The unit to modify is taken from the list's typed text, not from the grid cell.
            frmUnit.ModMasterCode = C_MS.MasterName2Code(ListMasters.TextBox1.Text, 8, 0)
            frmUnit.ShowDialog()
            frmUnit.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMasters.ListBox1.Items.Clear()
            ListMasters.ListBox1.Items.Add(Master_AltM)
            ListMasters.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then

        Else
            Exit Sub
        End If
        ' All three paths commit the same way: set the flags, suppress the key, and take the
        ' list's selected entry.
        EnterKey_GridList = True
        EnterKey_NotValid = True
        e.SuppressKeyPress = True
        ListMasters.TextBox1.Text = ListMasters.ListBox1.Text
        ' The selected name goes through MasterName2Code and then MasterCode2Name, so the cell
        ' stores the name the unit master returns rather than the raw text.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 8, 0))
        ListMasters.TextBox1.Text = ""
        ListMasters.Visible = False

        ' After the list is hidden the cursor moves on as in the other editors. The Exit Sub in
        ' the next-row branch ends the handler once focus has returned to the grid.
        Dim tmpCurCol As Integer, i As Integer
        tmpCurCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible Then
                tmpCurCol = i
                Exit For
            End If
        Next
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or tmpCurCol > 150 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub txtParty_Load(sender As System.Object, e As System.EventArgs) Handles txtParty.Load

    End Sub

End Class
