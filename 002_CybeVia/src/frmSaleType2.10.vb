' Handles keystrokes that the sale-type grid KpGridW1 reports through its RowColEnter event,
' turning each key into a grid edit and then moving the cursor. F7 copies the row above. F3 or
' Alt+C opens frmAccount to add an account, and Alt+M or Ctrl+M opens it to modify the account
' named in the cell; the result comes back through the shared fields Master_F3 and Master_AltM.
' Enter on an empty tax type, type or account cell drops a pick list over that cell and sets
' EnterKey_NotValid, and a key on an IGST or CGST rate cell sets the row's Type from the rate.
' Unless a branch exits early, the handler ends by moving to the next visible column or to the
' first column of the next row.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports GALRAZO.DataGrds
Imports GALRAZO.MasterDBPro
Imports System.Math
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The branches are tested in order and at most one of them runs, so a key that matches an
    ''' earlier branch never reaches a later one.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' A failing statement is skipped instead of raised. Reading the row above while on the
        ' first row, or moving past the last row, silently does nothing and the handler carries
        ' on.
        On Error Resume Next
        Dim Cnt, Cnt1, Cnt3, Itmname, b As Integer
        Dim ColIndex As Long
        Dim Rct As System.Drawing.Rectangle
        ' Cnt1 ends as the first visible column to the right of the current one. If there is none,
        ' or the current column is the last, it stays equal to the current column, and the final
        ' move reads that as the end of the row.
        Cnt1 = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' For example, with ten columns, the cursor on column 3 and column 4 hidden, the loop
        ' starts at 4, skips it and stops at 5, so Cnt1 = 5.
        Cnt3 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        For b = Cnt3 To KpGridW1.Grid.ColumnCount - 1
            ' Visibility is read from the current row's cell rather than the column, so a cell
            ' hidden in this row alone is also skipped.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(b).Visible = True Then
                Cnt1 = b
                Exit For
            End If
        Next

        ' F7 on a row whose cell 1 is empty copies every cell of the row above, then exits without
        ' moving the cursor. On the first row each read of row -1 fails and is skipped, so nothing
        ' is copied.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then
            For Cnt = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Cnt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(Cnt).Value
            Next Cnt
            Exit Sub
        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleAccount Then
            ' This is the add branch for the sale account column. Without Account_Add permission
            ' it exits before the cursor move. Master_F3 is cleared before the dialog so that only
            ' a value set while the dialog was open counts. If it is still empty afterwards, the
            ' handler exits and the cell keeps its text.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The current cell is set back to this account column before writing, so the new name
            ' lands there. Both shared fields are then cleared so the next add or modify starts
            ' empty, and control falls through to the final cursor move.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAccount Then
            ' The same add sequence, writing into the IGST account column.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAccount Then
            ' The same add sequence, writing into the CGST account column.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAccount Then
            ' The same add sequence, writing into the SGST account column.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessAccount Then
            ' The same add sequence, writing into the Cess account column.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessAccount Then
            ' The same add sequence, writing into the GrdTag_AcessAccount column.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleAccount Then
            ' This is the modify branch. The cell's text goes through CStr to C_MS.MasterName2Code
            ' with 2, and the returned code is handed to the dialog through ModMasterCode.
            ' Master_AltM is not cleared first, so the branch relies on the earlier branches
            ' having left it empty.
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleAccount).Value), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' A non-empty Master_AltM replaces the cell's text with the returned name and then is
            ' cleared. If it is empty, the handler exits without moving the cursor.
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAccount Then
            ' The same modify sequence for the IGST account column.
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount).Value), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAccount Then
            ' The same modify sequence for the CGST account column.
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount).Value), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAccount Then
            ' The same modify sequence for the SGST account column.
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount).Value), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessAccount Then
            ' The same modify sequence for the Cess account column.
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccount).Value), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""

        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessAccount Then
            ' The same modify sequence for the GrdTag_AcessAccount column.
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessAccount).Value), 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessAccount)
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Taxtype And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Taxtype).Value) = 0 Then
            ' On Enter in an empty tax type cell, the list is placed over the cell. The position
            ' is the cell's display rectangle, which is relative to the inner grid, plus
            ' KpGridW1's own position, and the width is the cell's width. For example, a cell at
            ' Left 120 in a grid at Left 10 puts the list at 130.
            ListTaxType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListTaxType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListTaxType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' These DoEvents calls let pending messages run around the move and the show, before
            ' the list takes focus.
            Application.DoEvents()
            ListTaxType.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListTaxType.Focus()

            ' The list's search box is emptied and a space is queued with SendKeys, which is
            ' processed after focus has moved to the list. EnterKey_NotValid is left True. This
            ' branch has no Exit Sub, so the final cursor move still runs.
            ListTaxType.TextBox1.Text = ""
            ListTaxType.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Type And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value <> "Taxable" Then
            ' The same pick-list sequence for an empty Type cell, using ListTaxable, and it also
            ' falls through to the cursor move.
            ListTaxable.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListTaxable.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListTaxable.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListTaxable.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListTaxable.Focus()

            ListTaxable.TextBox1.Text = ""
            ListTaxable.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleAccount And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleAccount).Value) = 0 Then
            ' The same sequence for an empty sale account cell, using ListSaleAcc, and it also
            ' falls through to the cursor move.
            ListSaleAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSaleAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSaleAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListSaleAcc.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListSaleAcc.Focus()

            ListSaleAcc.TextBox1.Text = ""
            ListSaleAcc.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAccount And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount).Value) = 0 Then
            ' On Enter in an empty IGST account cell, ListIGSTAcc opens the same way. The branch
            ' then exits, so the cursor stays on the cell.
            ListIGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListIGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListIGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListIGSTAcc.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListIGSTAcc.Focus()
            ListIGSTAcc.TextBox1.Text = ""
            ListIGSTAcc.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAccount And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount).Value) = 0 Then
            ' The same as the IGST branch, using ListCGSTAcc.
            ListCGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListCGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListCGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListCGSTAcc.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListCGSTAcc.Focus()
            ListCGSTAcc.TextBox1.Text = ""
            ListCGSTAcc.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAccount And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount).Value) = 0 Then
            ' The same as the IGST branch, using ListSGSTAcc.
            ListSGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListSGSTAcc.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListSGSTAcc.Focus()
            ListSGSTAcc.TextBox1.Text = ""
            ListSGSTAcc.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessAccount And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccount).Value) = 0 Then
            ' This branch and the next one position and open ListSGSTAcc, the list used for the
            ' SGST account column, and exit the same way.
            ListSGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListSGSTAcc.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListSGSTAcc.Focus()
            ListSGSTAcc.TextBox1.Text = ""
            ListSGSTAcc.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessAccount And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessAccount).Value) = 0 Then
            ListSGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListSGSTAcc.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListSGSTAcc.Focus()
            ListSGSTAcc.TextBox1.Text = ""
            ListSGSTAcc.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGST Then


            ' This runs when a key arrives on the IGST rate cell and no earlier branch matched.
            ' Val reads only the leading number, so "18" or "18%" gives 18 and marks the row
            ' Taxable, while a blank or text gives 0.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGST).Value) > 0 Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable"

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Exempt"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount).Value = "-------"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount).Value = "-------"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount).Value = "-------"
            End If

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGST Then
            ' The CGST value is copied into SGST before the test. Entering 9 therefore sets SGST
            ' to 9 as well and marks the row Taxable, and a zero rate follows the same Exempt rule
            ' as IGST.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGST).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGST).Value
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGST).Value) > 0 Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable"

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Exempt"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount).Value = "-------"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount).Value = "-------"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount).Value = "-------"
            End If
        End If

        ' An Exempt row gets one more DoEvents, letting pending messages run before the cursor
        ' moves.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Exempt" Then
            Application.DoEvents()
        End If

        ' If the current column is neither Cnt1 nor the last column, the cursor goes to Cnt1.
        ' Otherwise it wraps to column 0 of the next row. With ten columns, the cursor on 7 and
        ' nothing visible after it, Cnt1 is 7, so the cursor goes to the next row. The current
        ' column is read fresh here, but Cnt1 was fixed on entry.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = Cnt1 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = KpGridW1.Grid.ColumnCount - 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Cnt1)
        Else
            ' On the last row, row index + 1 does not exist. The assignment fails under On Error
            ' Resume Next and the cursor stays where it is.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If

    End Sub
End Class
