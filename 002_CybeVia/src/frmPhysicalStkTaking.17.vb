' Drives keyboard type-ahead lookups for two list boxes and a clipboard paste into the
' stock-taking grid. Typing in txtParaAdjust or txtRefList moves the matching list's selection to
' the first item that starts with the typed text. Enter in txtParaAdjust writes the chosen line's
' parameters into the current grid row, hides the lookup and moves to the next column. Paste walks
' clipboard rows and cells, starting at the grid's current cell.
Imports System.Data.SqlClient
Imports AxWBCXCLib

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter is left to KeyDown. With the caret at position 0 the text is cleared, so typing starts
    ''' a new search. A key is blanked when no item starts with the text plus that key, so the box
    ''' only keeps prefixes found in the list.
    ''' </summary>
    Private Sub txtParaAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParaAdjust.KeyPress
        If Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        If txtParaAdjust.SelectionStart = 0 Then
            txtParaAdjust.Text = ""
        End If
        If e.KeyChar <> vbBack Then
            RefListParaAdjust.SelectedIndex = RefListParaAdjust.FindString(txtParaAdjust.Text & e.KeyChar)
            If RefListParaAdjust.SelectedIndex = -1 Then
                e.KeyChar = ""
            End If
        Else
            ' KeyPress runs before the backspace removes a character, so this search still uses
            ' the old text.
            RefListParaAdjust.SelectedIndex = RefListParaAdjust.FindString(txtParaAdjust.Text)
        End If
    End Sub
    ' Up/Down move in the parameter list; Enter fills the row's parameters (and barcode, when the barcode
    ' column is shown) from the chosen line, as the voucher forms' list does, and goes on to the next column.
    Private Sub txtParaAdjust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaAdjust.KeyDown
        Dim I As Integer = RefListParaAdjust.SelectedIndex
        If e.KeyCode = Keys.Up And I > 0 Then RefListParaAdjust.SelectedIndex -= 1 : e.Handled = True
        If e.KeyCode = Keys.Down And I < RefListParaAdjust.Items.Count - 1 Then RefListParaAdjust.SelectedIndex += 1 : e.Handled = True
        If e.KeyCode <> Keys.Enter Or I < 0 Then Exit Sub
        Dim Row As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        ' C lists the grid columns in the same order as the five parameter values written into
        ' them.
        Dim C() As Integer = {GrdTag_Para1, GrdTag_Para2, GrdTag_Para3, GrdTag_Para4, GrdTag_Para5}
        With KpGridW1.Grid.Rows(Row)
            If .Cells(GrdTag_UBC).Visible Then
                .Cells(GrdTag_UBC).Value = Trim(GlobalVariables.ParaTag_BCN(I))
                Dim P() As String = {GlobalVariables.ParaTag_Par1(I), GlobalVariables.ParaTag_Par2(I), GlobalVariables.ParaTag_Par3(I), GlobalVariables.ParaTag_Par4(I), GlobalVariables.ParaTag_Par5(I)}
                For k As Integer = 0 To 4 : .Cells(C(k)).Value = Trim(P(k)) : Next
            Else
                ' Without the barcode column, the selected line is cut into five 10-character
                ' fields. For example, k = 2 takes characters 21 to 30 into Para3.
                For k As Integer = 0 To 4 : .Cells(C(k)).Value = Trim(Mid(RefListParaAdjust.Text, k * 10 + 1, 10)) : Next
            End If
        End With
        e.SuppressKeyPress = True
        RefListParaAdjust.Visible = False
        txtParaAdjust.Text = "" : txtParaAdjust.Visible = False
        ' The row is filled before these calls, so they see the new parameter values. The cursor
        ' then moves right only when a column remains.
        InsertParameterSaleGrid(Row)
        UpdateRowSetting(Row, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
        If KpGridW1.Grid.CurrentCell.ColumnIndex + 1 < KpGridW1.Grid.ColumnCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Row).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
        KpGridW1.Grid.Focus()
    End Sub
    Private Sub txtParaAdjust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaAdjust.Leave

    End Sub
    Private Sub txtParaAdjust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaAdjust.TextChanged

    End Sub

    ''' <summary>
    ''' Same type-ahead as txtParaAdjust, but over RefList.
    ''' </summary>
    Private Sub txtRefList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefList.KeyPress
        If Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        If txtRefList.SelectionStart = 0 Then
            txtRefList.Text = ""
        End If
        If e.KeyChar <> vbBack Then
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = ""
            End If
        Else
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub
    ''' <summary>
    ''' KeyUp runs after the text has changed, so it corrects the selection that KeyPress left after
    ''' a backspace.
    ''' </summary>
    Private Sub txtRefList_KeyUp(sender As Object, e As KeyEventArgs) Handles txtRefList.KeyUp
        RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
    End Sub
    Private Sub txtItemBarcode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Load
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    Private Sub cmdPaste_Click(sender As Object, e As EventArgs) Handles cmdPaste.Click
        Dim clipboardText = Clipboard.GetText()
        Dim ColI As Integer
        Dim RowI As Integer
        Dim MaxC As Integer
        Dim MaxR As Integer
        ColI = KpGridW1.Grid.CurrentCell.ColumnIndex
        RowI = KpGridW1.Grid.CurrentCell.RowIndex
        MaxC = KpGridW1.Grid.Columns.Count
        MaxR = KpGridW1.Grid.Rows.Count
        ' Lines split on CRLF and cells on tabs. A trailing CRLF yields a final empty line, which
        ' still passes one empty cell on.
        For Each rowef In clipboardText.Split({vbCr & vbLf}, StringSplitOptions.None)
            Dim CurCol As Integer = ColI
            For Each cell In rowef.Split({ControlChars.Tab}, StringSplitOptions.None)
                ' CurCol only counts cells against the column limit. With 5 columns and the cursor
                ' in column 3, a line "a<tab>b<tab>c" handles a and b and drops c.
                If CurCol >= MaxC Then
                    Exit For
                End If
                RowI_Value = cell
                ' The local RowI hides the form field of the same name, so the current row is
                ' copied into the field before each call.
                Me.RowI = RowI
                Call insertPasteBarcode_data()
                CurCol += 1
            Next
            RowI += 1
            ' No rows are added; pasted lines beyond the grid's last row are ignored.
            If RowI >= MaxR Then
                Exit For
            End If
        Next
    End Sub
End Class
