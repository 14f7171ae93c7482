' Runs the in-place cell editing for the KpGridW6 grid and the item lookup box on this form. A key
' press on an editable grid cell opens one of three overlay editors (free text, pre-defined
' parameter list, or numeric) over that cell and seeds it with the typed character. The editor's
' KeyDown handler then writes the value back into the cell, hides itself and moves the grid to the
' next visible column or to the next row. Dialogs opened with F3 or Alt/Ctrl+M return their result
' through the shared Master_F3 and Master_AltM strings, which the handlers read and then clear.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens an overlay editor for the key pressed on the current cell. Each editor is placed over
    ''' the cell's display rectangle and given the typed character as its first text, with
    ''' SelectionStart 1 putting the caret after it so typing continues without losing the first
    ''' key.
    ''' </summary>
    Private Sub KpGridW6_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW6.RowColKeyPress
        Dim tmpStr() As String
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            ' The parameter setting is picked by the column's offset from GrdTag_Param1 and split
            ' on "@@@@@". Field 0 is used as the maximum length and field 1 chooses the editor, so
            ' a setting such as "20@@@@@0" gives a free-text editor limited to 20 characters.
            tmpStr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            ' Type 0 is free text; the parameter branch only exits early for type 1, so a type-0
            ' column continues on to the numeric column checks below, which only act for the four
            ' numeric columns.
            If Val(tmpStr(1)) = 0 Then
                txtPara6Open1.TextLoadType = TextLoadType.ProperCase
                txtPara6Open1.TextMaxLength = tmpStr(0)
                txtPara6Open1.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so the grid's own Left and Top are
                ' added to place the editor in the grid's parent coordinates.
                txtPara6Open1.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtPara6Open1.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtPara6Open1.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
                txtPara6Open1.Visible = True
                txtPara6Open1.Focus()
                txtPara6Open1.TextBox1.Text = e.KeyChar
                txtPara6Open1.TextBox1.SelectionStart = 1

            ElseIf Val(tmpStr(1)) = 1 Then     'Pre-Defined Parameter
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtParaPredifine.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtParaPredifine.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
                ' The column tells the list editor which of the five parameter lists to load; the
                ' F3 and Enter handling below read this back to find the parameter number.
                If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1

                ' Typing a space and then a backspace leaves the text as it was but makes the list
                ' control register an edit to the seeded character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")

                Exit Sub
            End If
        End If
        ' The four numeric columns share the single txtNumber editor; its KeyDown handler later
        ' checks which of them is current before writing the value.
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_MRP Then    'MRP
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
            txtNumber.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
            txtNumber.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' A flag on the shared CompInfo object is raised each time the numeric editor opens.
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_Markup Then    'Markup
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
            txtNumber.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
            txtNumber.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_Discount Then    'Discount
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
            txtNumber.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
            txtNumber.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_SalePrice Then    'Sale Price
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
            txtNumber.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
            txtNumber.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        End If
    End Sub
    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara6Open1.Load

    End Sub
    ''' <summary>
    ''' Handles keys in the pre-defined parameter editor: F3 or Alt+C opens the parameter definition
    ''' dialog, and Enter stores the chosen entry in the grid cell and advances.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim tmpStr() As String
            ' Uses the same column-offset lookup as the key press handler, so the grid's current
            ' cell must still be the parameter cell being edited.
            tmpStr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = CInt(tmpStr(0))
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            ' The parameter number 1 to 5 passed to the dialog comes from the list type set when
            ' the editor was opened.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then : frmParameterPreDefine.ParameterSrno = 1
            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then : frmParameterPreDefine.ParameterSrno = 2
            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then : frmParameterPreDefine.ParameterSrno = 3
            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then : frmParameterPreDefine.ParameterSrno = 4
            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then : frmParameterPreDefine.ParameterSrno = 5
            End If
            frmParameterPreDefine.ShowDialog()
            ' Disposing the default form instance means the next F3 builds a fresh dialog.
            frmParameterPreDefine.Dispose()


            ' An empty Master_F3 means the dialog returned nothing, so the editor keeps its
            ' current list and text.
            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            ' Master_F3 is cleared after use so a later dialog call does not pick up this value
            ' again.
            Master_F3 = ""
        End If

        ' After the F3 block the same key is still tested here; F3 and Alt+C are neither Escape
        ' nor Enter, so they end without further action.
        If e.KeyCode = Keys.Escape Then
            Exit Sub

        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps Enter from also being processed by the editor or the grid
            ' after the value is committed.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            Dim TmpCurrentCol As Integer = KpGridW6.Grid.CurrentCell.ColumnIndex
            Dim i As Integer

            ' Scans right from the current column for the first visible cell in the row; i keeps
            ' the index where the scan stopped and is used again below.
            For i = KpGridW6.Grid.CurrentCell.ColumnIndex + 1 To KpGridW6.Grid.ColumnCount - 1
                If KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    TmpCurrentCol = i
                    Exit For
                End If
            Next


            ' The selected list text is turned into its code and back into a name for the matching
            ' parameter number, so the cell receives the name as returned by MasterCode2ParaName.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5))
            End If

            KpGridW6.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW6.Focus()
            ' Lets pending messages from hiding the editor and refocusing the grid run before the
            ' current cell is changed.
            Application.DoEvents()
            ' And binds tighter than Or, so this reads (current column differs from the next
            ' visible one and is not 85) or the next visible one is beyond 85; in that case the
            ' grid moves right within the row.
            If KpGridW6.Grid.CurrentCell.ColumnIndex <> TmpCurrentCol And KpGridW6.Grid.CurrentCell.ColumnIndex <> 85 Or TmpCurrentCol > 85 Then
                KpGridW6.Grid.CurrentCell = KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(i)
                KpGridW6.Focus()
            Else
                ' On the last row nothing moves; the value is already stored and the editor
                ' hidden.
                If KpGridW6.Grid.CurrentRow.Index = KpGridW6.Grid.RowCount - 1 Then
                    Exit Sub
                End If
                ' Otherwise the cursor wraps to the first visible column, which is then used on
                ' the next row.
                For i = 0 To KpGridW6.Grid.ColumnCount - 1
                    If KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        TmpCurrentCol = i
                        Exit For
                    End If
                Next
                KpGridW6.Grid.CurrentCell = KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index + 1).Cells(TmpCurrentCol)
                KpGridW6.Focus()
            End If
        End If
    End Sub
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPara6Open1.Text_LostFocus
    End Sub
    ''' <summary>
    ''' Handles keys in the numeric editor; only Enter commits, and Escape leaves the editor as it
    ''' is.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape = True Then : Exit Sub : End If
        Dim TmpCurrentCol As Integer = KpGridW6.Grid.CurrentCell.ColumnIndex
        Dim i As Integer

        ' The next visible column is found before the key is checked, so i and TmpCurrentCol are
        ' ready for the move after Enter.
        For i = KpGridW6.Grid.CurrentCell.ColumnIndex + 1 To KpGridW6.Grid.ColumnCount - 1
            If KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                TmpCurrentCol = i
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then       'Enter Key
            ' Val returns 0 for empty or non-numeric text, so for example "" or "abc" becomes
            ' "0.00" before formatting.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' Each of the four numeric columns stores the editor text after formatting it through
            ' KPCurrencyFormat with 2 as its second argument.
            If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_MRP Then    'MRP
                KpGridW6.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_SalePrice Then    'Sale Price
                KpGridW6.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_Discount Then    'Discount
                KpGridW6.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag2_Markup Then    'Markup
                KpGridW6.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            ' Same precedence as in the parameter handler, with 75 as the column limit: (column
            ' differs from next visible and is not 75) or next visible is beyond 75 moves right.
            If KpGridW6.Grid.CurrentCell.ColumnIndex <> TmpCurrentCol And KpGridW6.Grid.CurrentCell.ColumnIndex <> 75 Or TmpCurrentCol > 75 Then
                KpGridW6.Grid.CurrentCell = KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(i)
                KpGridW6.Focus()
            Else
                ' When wrapping, the move goes to column 1 of the next row, and only if a next row
                ' exists; on the last row the grid just regains focus.
                If KpGridW6.Grid.CurrentRow.Index < KpGridW6.Grid.RowCount - 1 Then
                    KpGridW6.Grid.CurrentCell = KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index + 1).Cells(1)
                End If
                KpGridW6.Focus()
            End If
            ' The editor is hidden only after Enter; other keys leave it open for further typing.
            txtNumber.Visible = False
        End If
    End Sub
    Private Sub KpListBox3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab5Item.Load

    End Sub

    Private Sub txtTab5Item_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Item.Text_GotFocus
        ' tmpCheckValidate is reset when the item box gains focus and set only by Enter in the
        ' KeyDown handler below.
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab5Item_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab5Item.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If
        If e.KeyCode = Keys.F3 Then
            ' F3 opens the item master in add mode, and only when the user's Item_Add permission
            ' is set.
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is emptied before the dialog so a non-empty value afterwards can only come
            ' from this dialog run.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' The returned item name replaces the list contents and becomes the selected entry and
            ' the box text.
            If Master_F3 = "" Then Exit Sub
            txtTab5Item.ListBox1.Items.Clear()
            txtTab5Item.ListBox1.Items.Add(Master_F3)
            txtTab5Item.ListBox1.SelectedIndex = 0
            txtTab5Item.TextBox1.Text = Master_F3
            Master_F3 = ""
            CompInfo.EnterKey_GridList = True
        End If
        ' Alt+M or Ctrl+M opens the item master for the item named in the box, when Item_Modify
        ' permission is set.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item code passed to the dialog is looked up from the box text with 6 as
            ' MasterName2Code's second argument.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Unlike the F3 path, Master_AltM is not emptied before the dialog, so any value left
            ' in it is used as the result here and then cleared.
            If Master_AltM = "" Then Exit Sub
            txtTab5Item.ListBox1.Items.Clear()
            txtTab5Item.ListBox1.Items.Add(Master_AltM)
            txtTab5Item.ListBox1.SelectedIndex = 0
            txtTab5Item.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class
