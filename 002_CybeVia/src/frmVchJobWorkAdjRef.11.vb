' Code-behind for a reference picker that fills job-work adjustment grid rows from a list of
' pending references. Typing in txtRefFinishGoods does a prefix search over FinishGoodsList and
' moves focus to the first match. Enter, pressed in either control, splits the selected item's
' semicolon-separated Tag into the current KpGridW1 row's reference, item, parameter, quantity,
' serial and due-date cells. It then calls UpdateRowSetting and RecalculateGrid. Typing in a
' quantity or due-date cell opens a floating editor over that cell instead of editing the grid
' directly.
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form


    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    Private Sub txtReference_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReference.Load
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged
    End Sub

    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus
        ' Losing focus hides both the reference text box and its list, so neither is left floating
        ' over the grid.
        txtRefList.Visible = False
        RefList.Visible = False
    End Sub


    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Typing in a quantity or due-date cell opens its editor over the cell, seeded with the typed
    ''' character, as frmVchItemRef does. References and parameters are picked with Enter.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Declared as Object so the same late-bound code can position either txtNumber or txtDate
        ' and reach their TextBox1 member; any other column leaves the keypress to the grid.
        Dim Editor As Object
        Select Case KpGridW1.Grid.CurrentCell.ColumnIndex
            Case GrdTag_MainQty, GrdTag_AltQty, GrdTag_SubQty : Editor = txtNumber
            Case GrdTag_DueDate : Editor = txtDate
            Case Else : Exit Sub
        End Select
        ' The rectangle is relative to the grid, so the KpGridW1 control's Left and Top are added
        ' to place the editor over the cell in the parent's coordinates; only the width is
        ' matched, not the height.
        Dim Rect As Rectangle = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        Editor.Left = Rect.Left + KpGridW1.Left
        Editor.Top = Rect.Top + KpGridW1.Top
        Editor.Width = Rect.Width
        Editor.Visible = True
        Editor.Focus()
        ' The caret goes after the seeded character so the next keystroke appends rather than
        ' replaces it.
        Editor.TextBox1.Text = CStr(e.KeyChar)
        Editor.TextBox1.SelectionStart = 1
        ' Sets the class-level EnterKey_NotValid flag, which other handlers in the class read.
        EnterKey_NotValid = True
    End Sub


    Private Sub FrmDelevryNoteRef_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form on the primary screen's working area, e.g. a 1920x1040 area with an
        ' 800x600 form gives the location (560, 220).
        Me.Location = New Point(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub

    Private Sub KpGridW1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles KpGridW1.PreviewKeyDown


    End Sub

    Private Sub FinishGoodsList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FinishGoodsList.KeyDown
        ' Enter commits the highlighted reference; other keys fall through to the list's default
        ' navigation.
        If e.KeyCode = Keys.Enter Then
            If FinishGoodsList.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            ' Items without a Tag carry no reference data, so nothing is copied.
            If FinishGoodsList.SelectedItems(0).Tag = Nothing Then
                Exit Sub
            End If
            Dim Arr
            ' The Tag holds at least 14 fields: 0 RefNo, 1 ItemCode, 2-6 Param1-5, 7-9
            ' main/alt/sub quantities, 10 RefCode, 11 Srno, 12 ItemSrno, 13 due date.
            Arr = Split(FinishGoodsList.SelectedItems(0).Tag, ";")
            FinishGoodsList.Visible = False
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefNo).Value = Arr(0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value = Arr(2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param2).Value = Arr(3)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param3).Value = Arr(4)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param4).Value = Arr(5)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param5).Value = Arr(6)
            ' Picks which quantity the label values are subtracted from: with Arr(7)=10,
            ' MainQty=25 and lblMainQty showing 4, the cell becomes 10-4=6; with Arr(7)=30 it
            ' becomes 25-4=21. The alt and sub quantities follow the same branch as the main one.
            If CDbl(Arr(7)) < MainQty Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(Arr(7) - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(Arr(8) - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(Arr(9) - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemCode).Value = Arr(1)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Srno).Value = Arr(11)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefCode).Value = Arr(10)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = Arr(12)
            ' CDate parses the date field with the current culture before it is reformatted as
            ' day-month-year.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DueDate).Value = Format(CDate(Arr(13)), "dd-MM-yyyy")
            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.Visible = False
            ' Row settings are applied first, then totals are recalculated both before and after
            ' focus returns to the grid.
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
            RecalculateGrid()
            KpGridW1.Grid.Focus()
            RecalculateGrid()
        End If
    End Sub

    Private Sub FinishGoodsList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FinishGoodsList.KeyPress

    End Sub

    Private Sub txtRefFinishGoods_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefFinishGoods.KeyDown
        ' Handles Enter typed in the search box. It reads the list's current selection, so it only
        ' acts after a search has selected an item.
        If e.KeyCode = Keys.Enter Then
            If FinishGoodsList.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            If FinishGoodsList.SelectedItems(0).Tag = Nothing Then
                Exit Sub
            End If
            Dim Arr
            Arr = Split(FinishGoodsList.SelectedItems(0).Tag, ";")
            FinishGoodsList.Visible = False
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefNo).Value = Arr(0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value = Arr(2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param2).Value = Arr(3)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param3).Value = Arr(4)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param4).Value = Arr(5)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param5).Value = Arr(6)
            ' Unlike the list's Enter handler, this path copies the reference quantities unchanged
            ' and does not set the due date, so it needs only 13 Tag fields.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(Arr(7), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(Arr(8), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(Arr(9), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemCode).Value = Arr(1)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Srno).Value = Arr(11)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefCode).Value = Arr(10)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = Arr(12)
            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.Visible = False
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
            RecalculateGrid()
            KpGridW1.Grid.Focus()
            RecalculateGrid()
        End If
    End Sub


    Private Sub txtRefFinishGoods_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefFinishGoods.KeyPress
        ' Enter is ignored here because KeyDown, which fires first, has already handled it.
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If


        ' With the caret at the start, the old text is cleared so the keystroke begins a fresh
        ' search.
        If txtRefFinishGoods.SelectionStart = 0 Then
            txtRefFinishGoods.Text = ""
        End If

        ' The new character is not in Text yet, so it is appended to build the prefix: with Text
        ' "AB" and key "C", items starting with "ABC" in any case match.
        If e.KeyChar <> vbBack Then
            For Each orec As ListViewItem In FinishGoodsList.Items
                If Mid(UCase(orec.Text), 1, Len(txtRefFinishGoods.Text & e.KeyChar)) = UCase(txtRefFinishGoods.Text & e.KeyChar) Then
                    FinishGoodsList.Items(orec.Index).Selected = True
                    FinishGoodsList.Items(orec.Index).EnsureVisible()
                    ' The first match is selected and takes focus, so the next Enter goes to
                    ' FinishGoodsList_KeyDown.
                    FinishGoodsList.Focus()

                    Exit Sub
                End If
            Next
        Else
            For Each orec As ListViewItem In FinishGoodsList.Items
                ' Backspace searches on the text minus its last character. When that leaves an
                ' empty prefix, Mid returns "" on both sides, so the first item matches.
                If Mid(UCase(orec.Text), 1, Math.Max(Len(txtRefFinishGoods.Text) - 1, 0)) = UCase(Mid(txtRefFinishGoods.Text, 1, Math.Max(Len(txtRefFinishGoods.Text) - 1, 0))) Then
                    FinishGoodsList.Items(orec.Index).Selected = True
                    FinishGoodsList.Items(orec.Index).EnsureVisible()
                    FinishGoodsList.Focus()
                    Exit Sub
                End If
            Next
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Searching is driven by KeyPress, not by text changes.
    ''' </summary>
    Private Sub txtRefFinishGoods_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefFinishGoods.TextChanged

    End Sub

    ''' <summary>
    ''' Selection changes need no work here; the chosen item is read only when Enter is pressed.
    ''' </summary>
    Private Sub FinishGoodsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FinishGoodsList.SelectedIndexChanged

    End Sub
End Class
