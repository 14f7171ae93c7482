' Handles keyboard entry of reference rows in the KpGridW1 grid. A keypress in a quantity or date
' cell places an overlay editor on that cell. Typing in txtRefFinishGoods selects the first
' FinishGoodsList item whose text starts with what was typed. Enter on the list or on the box
' splits the selected item's semicolon-separated Tag and writes its fields into the current grid
' row, then calls UpdateRowSetting and RecalculateGrid. The list path caps the quantities at what
' remains of the form's totals and loads V and T values from VchItemRef; the box path copies the
' tag values as they are.
Imports ADODB
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtReference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReference.Load

    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    ''' <summary>
    ''' The text box and RefList are hidden together, so neither stays over the grid once focus
    ''' leaves the box.
    ''' </summary>
    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus
        txtRefList.Visible = False
        RefList.Visible = False
    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Typing in a quantity or date cell opens its editor over the cell, seeded with the typed
    ''' character, as frmVchItemRef does. References and parameters are picked with Enter.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Declared as Object so one block of code can move either txtNumber or txtDate through
        ' late binding; both must expose Left, Top, Width, Visible, Focus and TextBox1.
        Dim Editor As Object
        Select Case KpGridW1.Grid.CurrentCell.ColumnIndex
            Case GrdTag_MainQty, GrdTag_AltQty, GrdTag_SubQty : Editor = txtNumber
            Case GrdTag_Date : Editor = txtDate
            ' Any other column, reference and parameter columns included, leaves the keypress to
            ' the grid.
            Case Else : Exit Sub
        End Select
        ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to get
        ' form coordinates; a cell at (120, 40) in a grid at (10, 60) puts the editor at (130,
        ' 100).
        Dim Rect As Rectangle = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        Editor.Left = Rect.Left + KpGridW1.Left
        Editor.Top = Rect.Top + KpGridW1.Top
        Editor.Width = Rect.Width
        Editor.Visible = True
        Editor.Focus()
        ' The typed character is placed in the editor so the first keystroke is not lost;
        ' SelectionStart = 1 puts the caret after it, so later typing appends.
        Editor.TextBox1.Text = CStr(e.KeyChar)
        Editor.TextBox1.SelectionStart = 1
        EnterKey_NotValid = True
    End Sub
    Private Sub FrmDelevryNoteRef_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form on the primary screen's working area: a 1366-wide area and an 800-wide
        ' form give a left edge of 683 - 400 = 283.
        Me.Location = New Point(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub
    Private Sub KpGridW1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles KpGridW1.PreviewKeyDown

    End Sub

    Private Sub FinishGoodsList_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FinishGoodsList.KeyDown
        Dim Rs As Recordset
        Dim X, X1

        If e.KeyCode = Keys.Enter Then
            ' With nothing selected, or an item that has no Tag, Enter does nothing.
            If FinishGoodsList.SelectedItems.Count = 0 Then Exit Sub
            If FinishGoodsList.SelectedItems(0).Tag = Nothing Then Exit Sub
            ' Tag fields by position: 0 ref no, 1 item code, 2–6 params 1–5, 7–9 main, alt and sub
            ' quantity, 10 ref code, 13 date; a tag with fewer than 14 fields makes the indexing
            ' below throw.
            X = Split(FinishGoodsList.SelectedItems(0).Tag, ";")

            FinishGoodsList.Visible = False
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefNo).Value = X(0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value = X(2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param2).Value = X(3)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param3).Value = X(4)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param4).Value = X(5)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param5).Value = X(6)

            ' The remaining main quantity is MainQty less the figure in lblMainQty. If the
            ' reference's quantity fits, all three tag quantities are copied; otherwise each unit
            ' gets its own remainder. Example: MainQty 100 and label 70 leave 30, so a tag of 25
            ' writes 25 and a tag of 40 writes 30. Only the main quantity decides the branch; alt
            ' and sub follow it.
            If CDbl(X(7)) <= MainQty - CDbl(Me.lblMainQty.Text) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(X(7), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(X(8), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(X(9), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(MainQty - CDbl(Me.lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(AltQty - CDbl(Me.lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(SubQty - CDbl(Me.lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' Price and amount start at zero with two decimals whenever a reference is picked.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            ' The date goes through SetDate_2_RomanNepali here, while the text-box path formats it
            ' as dd-MM-yyyy.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Date).Value = GlobalConstant.SetDate_2_RomanNepali(X(13))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemCode).Value = X(1)
            ' The serial number is the row's 1-based position, not a value from the tag.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Srno).Value = KpGridW1.Grid.CurrentCell.RowIndex + 1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefCode).Value = X(10)
            ' The item serial comes from the form's ItemGridSrno, not from the tag.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = Me.ItemGridSrno

            Rs = New Recordset
            Rs.CursorLocation = CursorLocationEnum.adUseClient
            ' Fetches the VchItemRef records with method 1 for this reference code. Val turns the
            ' code into a number, so text that is not numeric queries code 0.
            Rs = C_EQ.RunSqlQueryReturn("select * from VchItemRef where method = 1 and refcode = " & Val(X(10)), 1)
            ' Every matching record writes the same cells, so the last record's V1–V6 and T1–T5
            ' stay in the row. If no record matches, those cells keep their earlier values.
            Do While Not Rs.EOF
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_V1).Value = Rs.Fields("V1").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_V2).Value = Rs.Fields("V2").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_V3).Value = Rs.Fields("V3").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_V4).Value = Rs.Fields("V4").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_V5).Value = Rs.Fields("V5").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_V6).Value = Rs.Fields("V6").Value

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_T1).Value = Rs.Fields("T1").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_T2).Value = Rs.Fields("T2").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_T3).Value = Rs.Fields("T3").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_T4).Value = Rs.Fields("T4").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_T5).Value = Rs.Fields("T5").Value

                Rs.MoveNext()
            Loop
            ' The search box is emptied and hidden so the next search starts fresh.
            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.Visible = False
            ' Row settings are refreshed for the filled row before the totals are recalculated and
            ' focus returns to the grid.
            Me.UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
            Me.RecalculateGrid()
            KpGridW1.Grid.Focus()
            RecalculateGrid()
        End If
    End Sub

    Private Sub FinishGoodsList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FinishGoodsList.KeyPress

    End Sub

    ''' <summary>
    ''' Does the same fill as the list's Enter handler, but from the search box. Quantities are
    ''' copied without capping, serials come from tag fields 11 and 12, the date is parsed with
    ''' CDate, and no VchItemRef lookup is made.
    ''' </summary>
    Private Sub txtRefFinishGoods_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefFinishGoods.KeyDown
        Dim X

        If e.KeyCode = Keys.Enter Then
            If Me.FinishGoodsList.SelectedItems.Count = 0 Then Exit Sub
            If Me.FinishGoodsList.SelectedItems(0).Tag = Nothing Then Exit Sub
            X = Split(FinishGoodsList.SelectedItems(0).Tag, ";")

            FinishGoodsList.Visible = False
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefNo).Value = X(0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value = X(2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param2).Value = X(3)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param3).Value = X(4)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param4).Value = X(5)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param5).Value = X(6)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(X(7), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(X(8), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(X(9), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            ' CDate parses field 13 with the current culture and throws on text it cannot read as
            ' a date.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Date).Value = Format(CDate(X(13)), "dd-MM-yyyy")
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemCode).Value = X(1)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Srno).Value = X(11)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefCode).Value = X(10)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = X(12)

            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.Visible = False
            Me.UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
            Me.RecalculateGrid()
            KpGridW1.Grid.Focus()
            RecalculateGrid()

        End If
    End Sub

    ''' <summary>
    ''' Incremental search: each keystroke moves the FinishGoodsList selection to the first item
    ''' whose text starts with the box's prospective contents.
    ''' </summary>
    Private Sub txtRefFinishGoods_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefFinishGoods.KeyPress
        Dim A As ListViewItem

        ' Enter is left to the KeyDown handler, which performs the fill.
        If Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        ' With the caret at the start, the old text is cleared so the typed character begins a new
        ' prefix rather than being inserted before stale text.
        If Me.txtRefFinishGoods.SelectionStart = 0 Then txtRefFinishGoods.Text = ""
        ' KeyPress fires before the character reaches Text, so the prefix to match is Text plus
        ' KeyChar. On backspace the match uses Text less its last character, as the deletion leaves it.
        If e.KeyChar <> vbBack Then
            For Each A In FinishGoodsList.Items
                ' Mid takes as many leading characters of the item text as the prefix has, and
                ' both sides are upper-cased. "AB" plus "c" matches "ABC-12" but not "AB-9". The
                ' first match in list order is selected and focus moves to the list, so the next
                ' Enter reaches FinishGoodsList_KeyDown. If nothing matches, the selection is
                ' unchanged.
                If Mid(UCase(A.Text), 1, Len(txtRefFinishGoods.Text + e.KeyChar)) = UCase(txtRefFinishGoods.Text + e.KeyChar) Then
                    FinishGoodsList.Items(A.Index).Selected = True
                    FinishGoodsList.Items(A.Index).EnsureVisible()
                    FinishGoodsList.Focus()


                    Exit Sub
                End If

            Next A
        Else
            For Each A In FinishGoodsList.Items
                ' On backspace the prefix is the text less its last character ("ABC" becomes
                ' "AB"). Math.Max keeps the length at zero for an empty box, and an empty prefix
                ' matches the first item.
                If Mid(UCase(A.Text), 1, Math.Max(Len(txtRefFinishGoods.Text) - 1, 0)) = UCase(Mid(txtRefFinishGoods.Text, 1, Math.Max(Len(txtRefFinishGoods.Text) - 1, 0))) Then
                    FinishGoodsList.Items(A.Index).Selected = True
                    FinishGoodsList.Items(A.Index).EnsureVisible()
                    FinishGoodsList.Focus()


                    Exit Sub
                End If

            Next A
        End If


    End Sub

    Private Sub txtRefFinishGoods_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefFinishGoods.TextChanged

    End Sub

    Private Sub FinishGoodsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinishGoodsList.SelectedIndexChanged

    End Sub
End Class
