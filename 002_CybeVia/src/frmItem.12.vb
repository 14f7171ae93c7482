' Drives keyboard editing on the item form: a "Y" in txtSpcSalesman shows cmdSalesman, the
' commission mode text sets the commission labels, and the multi-alias grid is edited through
' floating editors. A key in the grid opens one of three editors over the current cell:
' txtDescription for the alias in column 0, ListUnit for the unit in column 2, and txtNumber for
' columns 1 and 3 to 6. Each editor's Enter handler writes the value back, hides the editor and
' moves to the next column, or to column 0 of the next row after column 6. Leaving column 6
' compares the sale, purchase and MRP prices, and frmMsgYesNo can keep the user on the row. The
' handlers share the form-level values YesNoClick, EnterKey_NotValid and EnterKey_GridList.
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

#Region "DECLARATION"
#End Region

#Region "FORM RELATED EVENTS"

    Private Sub cmdSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdSave.KeyDown
        ' Up arrow on the Save button sends focus back to the name field instead of the previous
        ' tab stop.
        If e.KeyCode = Keys.Up Then
            txtName.Focus()
        End If
    End Sub

    Private Sub cmdConfigSaleman_Click(sender As System.Object, e As System.EventArgs)
        ' ShowDialog blocks until the dialog closes. Disposing the default instance then makes the
        ' next use of frmItemSaleman build a fresh form instead of reusing the closed one.
        frmItemSaleman.ShowDialog(Me)
        frmItemSaleman.Dispose()
    End Sub

#End Region

#Region "TEXT VALIDATION"


#End Region

#Region "COMMODITIES"
    Private Sub txtSpcSalesman_Load(sender As Object, e As EventArgs) Handles txtSpcSalesman.Load

    End Sub

    Private Sub txtSpcSalesman_Text_Change(sender As Object, e As EventArgs) Handles txtSpcSalesman.Text_Change
        ' The button shows only when the text equals Y. Any other text, including an empty box,
        ' hides it.
        If txtSpcSalesman.TextBox1.Text = "Y" Then
            cmdSalesman.Visible = True
        Else
            cmdSalesman.Visible = False
        End If
    End Sub

    Private Sub txtCommMode_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtCommMode_Text_Change(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtCommMode1_Load(sender As Object, e As EventArgs) Handles txtCommMode1.Load

    End Sub

    Private Sub txtCommMode1_Text_Change(sender As Object, e As EventArgs) Handles txtCommMode1.Text_Change
        ' Only these five exact texts change the labels. Any other text, including empty, leaves
        ' lblComm1 and lblPerQty1 as they were, because there is no Case Else.
        Select Case txtCommMode1.TextBox1.Text
            Case "Percentage"
                lblComm1.Text = "Commission Percent"
                lblPerQty1.Text = "%"
            Case "Lumpsum Amt"
                lblComm1.Text = "Commission"
                lblPerQty1.Text = "Lumpsum"
            Case "Per Main Qty."
                lblComm1.Text = "Commission"
                lblPerQty1.Text = "/Main Unit"
            Case "Per Alt Qty."
                lblComm1.Text = "Commission"
                lblPerQty1.Text = "/Alt Unit"
            Case "Per Sub Qty."
                lblComm1.Text = "Commission"
                lblPerQty1.Text = "/Sub Unit"
        End Select
    End Sub

#End Region

#Region "MULTI ALIAS GRID"
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Val reads the leading number and stops at the first character that is not numeric, and
        ' CInt rounds it. For example, "300px" gives a width of 300, and "abc" gives 0.
        KpGridMultiAlias.Width = CInt(Val(TextBox1.Text))
    End Sub

    Private Sub KpGridMultiAlias_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub KpGridMultiAlias_Load_1(sender As Object, e As EventArgs) Handles KpGridMultiAlias.Load

    End Sub

    ''' <summary>
    ''' Enter in the grid opens the alias editor on an empty alias cell, or the unit picker on an
    ''' empty unit cell. Otherwise it steps to the next cell, and from the last column it runs the
    ''' price check before going to the next row. VB's And does not short-circuit, so every part of
    ''' each condition is evaluated.
    ''' </summary>
    Private Sub KpGridMultiAlias_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridMultiAlias.RowColEnter
        '-----ENTERKEY ALIAS
        If e.KeyCode = Keys.Enter And KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            ' The editor is cleared, so Enter on an empty alias cell starts a new alias from blank
            ' text. On empty text, a SelectionStart of 1 is clamped to the end.
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle with False returns the whole cell even when part of it is
            ' scrolled out of view. Its coordinates are relative to the grid, so adding
            ' KpGridMultiAlias.Left and Top places the editor over the cell. For example, a cell
            ' Left of 120 with KpGridMultiAlias.Left at 10 puts the editor at 130.
            txtDescription.Left = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Left + KpGridMultiAlias.Left
            txtDescription.Top = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Top + KpGridMultiAlias.Top
            txtDescription.Width = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Width

            txtDescription.Visible = True
            txtDescription.Focus()
            ' The caret position is set again after Focus so that it is in place once the editor
            ' is active.
            txtDescription.TextBox1.SelectionStart = 1
            '-----------------

            '-----ENTERKEY UNIT
        ElseIf e.KeyCode = Keys.Enter And KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 2 And Len(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
            ' The unit picker opens only for a row that already has an alias. Enter on the unit
            ' cell of a row with no alias does nothing.
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                Exit Sub
            End If

            ' The main unit is always listed. The alt unit is added only if it differs from main,
            ' and the sub unit only if it differs from both. Units Box, Box, Pcs list Box and Pcs,
            ' and Box, Pcs, Box list Box and Pcs.
            ListUnit.ListBox1.Items.Clear()
            ListUnit.ListBox1.Items.Add(txtUnit.TextBox1.Text)
            If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text Then ListUnit.ListBox1.Items.Add(txtAltUnit.TextBox1.Text)
            If txtAltUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text AndAlso txtUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then ListUnit.ListBox1.Items.Add(txtSubUnit.TextBox1.Text)


            ' This branch runs only when the unit cell is empty, so the picker's text starts empty
            ' here.
            ListUnit.TextBox1.Text = CStr(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(2).Value)
            ListUnit.TextBox1.SelectionStart = 1
            ListUnit.Left = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Left + KpGridMultiAlias.Left
            ListUnit.Top = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Top + KpGridMultiAlias.Top
            ListUnit.Width = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Width

            ListUnit.Visible = True
            ListUnit.Focus()
            ' The main unit is always added above, so the count is at least 1 here. SendKeys
            ' queues a space and then a backspace to the focused ListUnit, which leaves its text
            ' unchanged but passes key input through the control.
            If ListUnit.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            '--------------

            '-----ENTERKEY COMMON MOVEMENT
        ElseIf e.KeyCode = Keys.Enter Then
            '-----FOR JUMPING DIRECTLY TO SAVE(CMD BUTTON)
            If KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
                Button3.Focus()
                Exit Sub
            End If

            ' Column 6 is the last column handled here. Every other column steps one cell right in
            ' the same row, and only column 6 runs the price comparison.
            If KpGridMultiAlias.Grid.CurrentCell.ColumnIndex <> 6 Then
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex + 1)
                KpGridMultiAlias.Focus()
            Else
                '-----ENTERKEY LAST CELL CHECK
                Dim PP As Double = 0.0
                Dim SP As Double = 0.0
                Dim MRP As Double = 0
                ' Column 4 holds the purchase price, column 3 the sale price and column 5 the MRP.
                ' CDbl reads the "0.00" defaults that txtDescription_Text_KeyDown fills in, and
                ' the text that txtNumber writes.
                PP = CDbl(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(4).Value)
                SP = CDbl(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(3).Value)
                MRP = CDbl(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(5).Value)
                ' Zero means a price was not entered, and that price is left out of the check. For
                ' example, PP 100, SP 0 and MRP 80 moves on with no warning. If SP equals PP and
                ' neither is zero, this test and both warnings below fail, and the Else branch
                ' moves on.
                If ((SP > PP Or PP = 0 Or SP = 0) And (MRP > SP Or SP = 0 Or MRP = 0)) Then

                    ' Rows(Index + 1) must exist, so moving on from column 6 relies on a row below
                    ' the current one.
                    KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridMultiAlias.Focus()
                ElseIf (SP < PP And PP > 0 And SP > 0) Then
                    ' The first warning is reached when the sale price is below a nonzero purchase
                    ' price. For example, PP 100, SP 90 and MRP 120 fail the first test, because
                    ' SP > PP is false and no price is zero, so the dialog opens.
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Multi Alias!"
                    frmMsgYesNo.lblMsg.Text = "Sale Price < Purchase Price"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' YesNoClick is reset to 0 before the dialog opens. If it is still 0 or equals
                    ' Keys.Escape afterwards, the user stays on the current cell; any other value
                    ' moves to the next row.
                    If (YesNoClick = Keys.Escape Or YesNoClick = 0) Then
                        KpGridMultiAlias.Focus()
                        Exit Sub
                    Else
                        KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridMultiAlias.Focus()
                    End If
                ElseIf (MRP < SP And MRP > 0 And SP > 0) Then
                    ' This warning is reached when the MRP is below a nonzero sale price while the
                    ' sale price is not below the purchase price. For example, PP 50, SP 90 and
                    ' MRP 80 pass the first half of the test but fail MRP > SP, so the dialog
                    ' opens.
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Multi Alias!"
                    frmMsgYesNo.lblMsg.Text = "MRP < Sale Price"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If (YesNoClick = Keys.Escape Or YesNoClick = 0) Then
                        KpGridMultiAlias.Focus()
                        Exit Sub
                    Else
                        KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridMultiAlias.Focus()
                    End If
                Else
                    KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridMultiAlias.Focus()
                End If
                ''-----------------
            End If
            '-----------------
        End If
    End Sub

    ''' <summary>
    ''' A printable key typed on a grid cell opens that column's editor and seeds it with the typed
    ''' character, so typing starts an edit without pressing Enter first.
    ''' </summary>
    Private Sub KpGridMultiAlias_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridMultiAlias.RowColKeyPress
        ' Tab, Enter and Escape (character codes 9, 13 and 27) do nothing here. Enter is handled
        ' by KpGridMultiAlias_RowColEnter.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then

            '-----KEY PRESS UNIT
        ElseIf KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 2 Then
            ' As with Enter, typing in the unit column opens the picker only when the row already
            ' has an alias.
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                Exit Sub
            End If

            ListUnit.ListBox1.Items.Clear()
            ListUnit.ListBox1.Items.Add(txtUnit.TextBox1.Text)
            If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text Then ListUnit.ListBox1.Items.Add(txtAltUnit.TextBox1.Text)
            If txtAltUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text AndAlso txtUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then ListUnit.ListBox1.Items.Add(txtSubUnit.TextBox1.Text)


            ' Unlike the Enter path, the text is cleared here and then set to the typed character
            ' below, so the picker starts from what the user typed.
            ListUnit.TextBox1.Text = ""
            ListUnit.TextBox1.SelectionStart = 1
            ListUnit.Left = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Left + KpGridMultiAlias.Left
            ListUnit.Top = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Top + KpGridMultiAlias.Top
            ListUnit.Width = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Width

            ListUnit.Visible = True
            ListUnit.Focus()

            ' The Char becomes a one-character string, and SelectionStart 1 puts the caret after
            ' it so that further typing appends.
            ListUnit.TextBox1.Text = e.KeyChar
            ListUnit.TextBox1.SelectionStart = 1
            Exit Sub
            '-----------------

            '-----KEY PRESS ALIAS
        ElseIf KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 0 Then

            ' Typing in the alias column opens the editor in any row without checking existing
            ' content, and this is the only place that sets the editor's TextLoadType.
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Left + KpGridMultiAlias.Left
            txtDescription.Top = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Top + KpGridMultiAlias.Top
            txtDescription.Width = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Width

            txtDescription.Visible = True
            txtDescription.Focus()

            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub
            '-----------------

            '-----KEY PRESS NUMBER
        ElseIf KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 1 Or KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 3 Or KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 4 Or KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 5 Or KpGridMultiAlias.Grid.CurrentCell.ColumnIndex = 6 Then
            ' Number and price columns open only after the row has an alias, just as the unit
            ' column does.
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                Exit Sub
            End If

            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Left + KpGridMultiAlias.Left
            txtNumber.Top = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Top + KpGridMultiAlias.Top
            txtNumber.Width = KpGridMultiAlias.Grid.GetCellDisplayRectangle((KpGridMultiAlias.Grid.CurrentCell.ColumnIndex), (KpGridMultiAlias.Grid.CurrentCell.RowIndex), False).Width

            txtNumber.Visible = True
            txtNumber.Focus()

            ' The typed character becomes the start of the number. For example, pressing 5 on the
            ' sale price cell opens txtNumber showing "5" with the caret after it.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        Else

        End If
    End Sub

    Private Sub txtDescription_Load(sender As Object, e As EventArgs) Handles txtDescription.Load

    End Sub

    ''' <summary>
    ''' Enter in the alias editor rejects a name that matches the item's name or alias. Otherwise it
    ''' stores the trimmed text, fills the row's other empty cells with defaults and moves on.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            EnterKey_NotValid = True

            ' UCase makes the match ignore case, so "Cola" is rejected when the name is "COLA".
            ' When txtAlias is empty, an empty entry also matches and shows this message.
            If UCase(txtDescription.TextBox1.Text) = UCase(txtName.TextBox1.Text) Or UCase(txtDescription.TextBox1.Text) = UCase(txtAlias.TextBox1.Text) Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Multi alias can't be same with Name or alias."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridMultiAlias.Focus()
                Exit Sub
            End If

            KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex)
            ' Trim means an entry of only spaces is stored as empty and then takes the empty-entry
            ' path below.
            KpGridMultiAlias.Grid.CurrentCell.Value = Trim(txtDescription.TextBox1.Text)
            ' An empty alias ends grid entry: the editor hides and focus jumps to Button3, the
            ' same target as Enter on an empty alias cell.
            If Len(Trim(txtDescription.TextBox1.Text)) = 0 Then
                txtDescription.Visible = False
                Button3.Focus()
                Exit Sub
            End If

            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                txtDescription.Visible = False
                KpGridMultiAlias.Focus()
                Exit Sub
            End If
            ' Empty numeric cells get "0.00" so the later CDbl reads succeed, and an empty unit
            ' cell gets the item's main unit from txtUnit.
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then
                KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(1).Value = "0.00"
            End If
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(2).Value = Nothing Then
                KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(2).Value = txtUnit.TextBox1.Text
            End If
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(3).Value = Nothing Then
                KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(3).Value = "0.00"
            End If
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(4).Value = Nothing Then
                KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(4).Value = "0.00"
            End If
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(5).Value = Nothing Then
                KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(5).Value = "0.00"
            End If
            If KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(6).Value = Nothing Then
                KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(6).Value = "0.00"
            End If

            txtDescription.Visible = False
            ' This editor is opened only from column 0, so after an alias is stored, focus moves
            ' on to column 1.
            If KpGridMultiAlias.Grid.CurrentCell.ColumnIndex <> 6 Then
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex + 1)
                KpGridMultiAlias.Focus()
            Else
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridMultiAlias.Focus()
            End If


        End If


    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            EnterKey_NotValid = True

            ' The current cell is selected again before its value is written, so the value goes to
            ' the cell the editor was opened over.
            KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex)
            ' Empty or non-numeric text is stored as 0. The price check reads this formatted
            ' text back with CDbl, so the format must stay parseable by it.
            KpGridMultiAlias.Grid.CurrentCell.Value = KPCurrencyFormat(If(IsNumeric(txtNumber.TextBox1.Text), CDbl(txtNumber.TextBox1.Text), 0), 2)
            txtNumber.Visible = False

            ' Columns 1, 3, 4 and 5 step right. Only column 6 runs the same price check as
            ' KpGridMultiAlias_RowColEnter.
            If KpGridMultiAlias.Grid.CurrentCell.ColumnIndex <> 6 Then
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex + 1)
                KpGridMultiAlias.Focus()
            Else
                '-----ENTERKEY LAST CELL CHECK
                Dim PP As Double = 0.0
                Dim SP As Double = 0.0
                Dim MRP As Double = 0
                PP = CDbl(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(4).Value)
                SP = CDbl(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(3).Value)
                MRP = CDbl(KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(5).Value)
                ' If the first test passes, the row moves on at once. After a warning, Escape or
                ' an unset YesNoClick keeps the user on the row; confirming falls through to the
                ' move below.
                If ((SP > PP Or PP = 0 Or SP = 0) And (MRP > SP Or SP = 0 Or MRP = 0)) Then

                    KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridMultiAlias.Focus()
                    Exit Sub
                ElseIf (SP < PP And PP > 0 And SP > 0) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Multi Alias!"
                    frmMsgYesNo.lblMsg.Text = "Sale Price < Purchase Price"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If (YesNoClick = Keys.Escape Or YesNoClick = 0) Then
                        KpGridMultiAlias.Focus()
                        Exit Sub
                    End If
                ElseIf (MRP < SP And MRP > 0 And SP > 0) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Multi Alias!"
                    frmMsgYesNo.lblMsg.Text = "MRP < Sale Price"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If (YesNoClick = Keys.Escape Or YesNoClick = 0) Then
                        KpGridMultiAlias.Focus()
                        Exit Sub
                    End If
                End If
                ' This move is reached after a warning is confirmed, or when neither warning
                ' applies, such as equal nonzero sale and purchase prices.
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridMultiAlias.Focus()
                ''-----------------
            End If
        End If
    End Sub

    Private Sub ListUnit_GotFocus(sender As Object, e As EventArgs) Handles ListUnit.GotFocus

    End Sub

    Private Sub ListUnit_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub ListUnit_Load_1(sender As Object, e As EventArgs) Handles ListUnit.Load

    End Sub

    ''' <summary>
    ''' Enter in the unit picker stores the selected list item in the unit cell, hides the picker
    ''' and moves to the next cell.
    ''' </summary>
    Private Sub ListUnit_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListUnit.Text_KeyDown
        If e.KeyCode = Keys.Return Then

            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' SuppressKeyPress stops the Enter keystroke from reaching the text box as a KeyPress
            ' after the picker has handled it.
            e.SuppressKeyPress = True
            KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex)
            ' The value comes from the list selection, not from what was typed. With no item
            ' selected, ListBox.Text is empty, so the unit cell is cleared.
            ListUnit.TextBox1.Text = ListUnit.ListBox1.Text
            KpGridMultiAlias.Grid.CurrentCell.Value = ListUnit.TextBox1.Text
            ListUnit.Visible = False

            ' The picker is opened only from column 2, so focus moves on to column 3 (the sale
            ' price).
            If KpGridMultiAlias.Grid.CurrentCell.ColumnIndex <> 6 Then
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index).Cells(KpGridMultiAlias.Grid.CurrentCell.ColumnIndex + 1)
                KpGridMultiAlias.Focus()
            Else
                KpGridMultiAlias.Grid.CurrentCell = KpGridMultiAlias.Grid.Rows(KpGridMultiAlias.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridMultiAlias.Focus()
            End If

        End If
    End Sub

    Private Sub LM1_Text_GotFocus(sender As Object, e As EventArgs) Handles LM1.Text_GotFocus
        ' Brings LM1 above any controls that overlap it when its text gets focus, so it is not
        ' hidden behind them while in use.
        LM1.BringToFront()
    End Sub

#End Region

#Region "DECLARE"

#End Region

End Class
