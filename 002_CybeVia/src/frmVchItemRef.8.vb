' Handles in-cell editing for the rows of a grid. A key press on a grid cell opens a floating
' editor over that cell, seeded with the typed character. Pressing Enter in that editor writes its
' text back to the cell and moves the current cell on. Moving on means finding the next visible
' column in the same row; when none is left, focus goes to the Save button on the last row, or the
' cursor steps to the next row. While a row's main quantity is still empty, the Enter handlers
' prefill its three quantity cells with the MainQty, AltQty and SubQty totals minus the matching
' label values. YesNoClick is reset before each modal message form and read after it closes.
Imports GALRAZO.MasterService
Imports System
Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    'privates

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtName.Text_KeyDown
        'Saves the data and move the pointer down
        Dim n As Integer

        ' Escape leaves the cell unchanged and the editor still visible; the editor is hidden only
        ' when it loses focus.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ' SuppressKeyPress and Handled keep the Enter key from reaching the text box and its
        ' parent, and the shared EnterKey_NotValid flag is set to True.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True


            ' lastcolno starts as the current column and changes only if a visible column is found
            ' to the right. Comparing it with the current column later tells whether such a column
            ' exists.
            Dim lastcolno As Integer
            lastcolno = KpGridW1.Grid.CurrentCell.ColumnIndex

            Dim cellcnt As Integer
            Dim cellmax As Integer
            cellcnt = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            cellmax = KpGridW1.Grid.ColumnCount - 1
            ' Scans right, starting one column past the current one, for the first visible cell in
            ' this row. When one is found, n stays on it; when none is, the loop completes and n
            ' ends one past the last column. Example: current column 3, columns 4 and 5 hidden, 6
            ' visible gives lastcolno = n = 6.
            For n = cellcnt To cellmax
                '28-march-2008
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n).Visible = True Then
                    lastcolno = n
                    Exit For
                End If
            Next


            ' The editor text is written before the prefill and the navigation, because navigation
            ' changes CurrentCell.
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' Only a row whose main quantity is still empty gets prefilled, and each label text is
            ' converted to a number in the subtraction. Example: MainQty 100 and lblMainQty "60"
            ' put 40 in the cell, formatted with ConfInventoryVij.QtyDecimal.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)


            End If

            ' And binds tighter than Or, so this reads (current <> lastcolno And current <> 85) Or
            ' lastcolno > 85. When a visible column was found to the right, one side holds and the
            ' cursor moves to column n in the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> lastcolno And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or lastcolno > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n)
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
                Exit Sub
            End If

            ' Otherwise the cursor wraps to the GrdTag_Param1 column of the next row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides the editor whenever it loses focus, including after Escape or a click elsewhere.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.Text_LostFocus

        txtName.Visible = False
    End Sub

    ''' <summary>
    ''' Recomputes the dependent quantities and the amount in the current row after an edit to
    ''' column ColNumber. An edit to MainQty derives AltQty from tmpConFAU and then derives SubQty.
    ''' An edit to AltQty rederives only SubQty. KPCurrencyFormat gets 2 as its decimals argument
    ''' throughout.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)

        ' AltQty is written before SubQty, so the SubQty rules that read AltQty see the new value.
        ' Example: main 2, tmpAltContype 0 and tmpConFAU 12 give alt 24; then tmpSubContype 1 and
        ' tmpConFSU 4 give sub 24 / 4 = 6.
        If ColNumber = GrdTag_MainQty Then
            If tmpAltContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, 2)
            End If
            ' tmpSubContype picks the base and the operation, each with tmpConFSU: 0 multiplies
            ' MainQty, 1 divides AltQty, 2 divides MainQty, and any other value multiplies AltQty.
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, 2)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If
        End If

        ' Applies the same four SubQty rules after an AltQty edit; MainQty is left as it is.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, 2)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If
        End If
        ' Amount is MainQty times Price, for example 2 × 10 = 20. It is refreshed even when
        ' ColNumber matches neither quantity column.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value, 2)
    End Sub

    ''' <summary>
    ''' Follows the same Enter flow as the name editor, with extra steps: the prefill also stamps
    ''' the Date cell, RecalculateGrid runs after the write, and wrapping lands on the first visible
    ''' column of the next row.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        'Saves the data and move the pointer down
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            Dim n As Integer

            Dim lastcolno As Integer
            lastcolno = KpGridW1.Grid.CurrentCell.ColumnIndex

            Dim cellcnt As Integer
            Dim cellmax As Integer
            cellcnt = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            cellmax = KpGridW1.Grid.ColumnCount - 1
            ' n keeps the first visible column to the right, or ends one past the last column when
            ' there is none.
            For n = cellcnt To cellmax
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n).Visible = True Then
                    lastcolno = n
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

                ' A freshly prefilled row also gets its date, from Dated passed through
                ' SetDate_2_RomanNepali.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(Dated)

            End If

            ' Runs after the cell write and the prefill so the recalculation sees the new values,
            ' and before navigation moves CurrentCell.
            RecalculateGrid()

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> lastcolno And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or lastcolno > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n)
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
                Exit Sub
            End If


            ' Visibility is checked in the current row, and the first visible index found is then
            ' used in the next row.
            For n = 0 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n).Visible = True Then
                    lastcolno = n
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(lastcolno)
            KpGridW1.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Hides the editor when it loses focus.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' A character typed on a grid cell opens the editor for that cell's column, placed over the
    ''' cell and seeded with the character. Its position is the cell's display rectangle in the
    ''' inner grid, offset by KpGridW1's Left and Top. Setting SelectionStart to 1 after the text
    ''' puts the caret after the seeded character, so typing continues. Columns are tested in order,
    ''' so column 1 wins over any GrdTag_ column that has the same index.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If KpGridW1.Grid.CurrentCell.ColumnIndex() = 1 Then
            txtRefList.Text = CStr(e.KeyChar())
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            txtRefList.Focus()

            ' The RefList list is shown 5 pixels below the text box and as wide as the grid
            ' control. This branch does not set EnterKey_NotValid, unlike the others.
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex() = GrdTag_RefNo Then
            txtReference.TextBox1.SelectionStart = 1
            txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtReference.Visible = True
            txtReference.Focus()
            txtReference.TextBox1.Text = CStr(e.KeyChar())
            txtReference.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobCharges Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + +KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(e.KeyChar())
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(e.KeyChar())
            txtNumber.TextBox1.SelectionStart = 1


            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(e.KeyChar())
            txtNumber.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(e.KeyChar())
            txtNumber.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()

            txtNumber.TextBox1.Text = CStr(e.KeyChar())
            txtNumber.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            ' The existing cell value copied here is replaced by the typed character a few lines
            ' below, so the date editor starts with that character alone.
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1

            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = CStr(e.KeyChar())
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If
    End Sub

    ''' <summary>
    ''' Shows the modal yes/no form and closes this form only when YesNoClick comes back as 1 or as
    ''' the Escape key code (27).
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuit.Click
        ' Reset first so a stale answer from an earlier dialog cannot trigger the close.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default instance after ShowDialog means the next access to frmMsgYesNo
        ' gets a new form.
        frmMsgYesNo.Dispose()

        If YesNoClick = 1 Or YesNoClick = Keys.Escape Then

            ' Cleared again before closing so the next dialog starts from 0.
            YesNoClick = 0
            Me.Close()
        Else
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Closes at once, without the confirmation that cmdQuit asks for.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtReference.Text_KeyDown
        'Saves the data and move the pointer down

        Dim n As Integer
        ' The next visible column is computed on every key, but only Enter acts on it. On Enter
        ' the reference is checked against the rows above, then against stored records through
        ' CheckMIRec_RefDuplicate. It is written, and the cursor moved, only if both checks pass.
        Dim m As Integer
        Dim lastcolno As Integer

        lastcolno = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim cellcnt As Integer
        Dim cellmax As Integer
        cellcnt = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        cellmax = KpGridW1.Grid.ColumnCount - 1
        For n = cellcnt To cellmax
            '28-march-2008
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n).Visible = True Then
                lastcolno = n
                Exit For
            End If
        Next


        If e.KeyCode = Keys.Enter Then
            ' Walks upward from the row just above the current one to row 0, so rows below are not
            ' compared; the comparison uses the untrimmed text. On a match the message is shown
            ' and focus returns to the editor for correction.
            For m = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1

                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(m).Cells(GrdTag_RefNo).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If
            Next

            ' The trimmed text is checked along with PartyCode, ItemMasterCode, Vchcode and
            ' Vchtype. On failure the message shown is whatever MsgRefInformation holds after the
            ' call, the editor is hidden, and the cell keeps its old value.
            If CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, Vchtype) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The untrimmed editor text is stored. The editor is then hidden and cleared so it
            ' starts empty the next time it opens.
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()


            ' With a visible column to the right, the cursor moves to n. When the current column
            ' is the last visible one and is not 85, the cursor stays put. Otherwise it goes to
            ' column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> lastcolno And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or lastcolno > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = lastcolno And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' Recalculation runs after every accepted reference, whichever way the cursor moved.
            RecalculateGrid()
        End If

    End Sub


End Class
