' Handles keyboard entry and navigation for the KpGridW1 grid on FrmConfigBatch, both from the
' grid itself and from the floating txtDesc editor placed over a cell. On Enter, both key handlers
' move to the next visible column in the row, then to column 0 of the next row, or to cmdSave from
' the last row. On the grid, F7 copies the row above, F9 deletes a row and recalculates, and the
' supplier and manufacturer columns open frmAccount or a pick list laid over the cell. Dialog
' results come back through the shared Master_F3 and Master_AltM values, which are read and then
' cleared after each dialog closes.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports GALRAZO
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    Private Sub txtDesc_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.Text_KeyDown
        Dim Loopvar, ColVar As Integer
        ' Escape is accepted but does nothing, so the editor stays open.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the Enter from also reaching the text box or grid, which
            ' would otherwise move the cell a second time.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' ColVar starts at the current column, so it stays there when no visible column lies
            ' to the right.
            ColVar = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' Example: current column 3, column 4 hidden, column 5 visible gives ColVar = 5.
            For Loopvar = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Loopvar).Visible = True Then
                    ColVar = Loopvar
                    Exit For
                End If
            Next

            txtDesc.Visible = False

            ' The edited text is committed to whichever cell is current when Enter is pressed.
            KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text

            txtDesc.Visible = False

            KpGridW1.Focus()

            ' DoEvents lets the hide and focus change run before the cell value and position are
            ' read again.
            Application.DoEvents()

            ' Date-typed text is written to the cell a second time; any other type clears
            ' txtDate's text instead.
            If txtDesc.TextLoadType = TextLoadType.DateDDMMText Then
                KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text
            Else
                txtDate.TextBox1.Text = ""
            End If

            Application.DoEvents()

            ' With ColVar = 5 and current column 3, the cursor moves right. When no visible column
            ' follows, ColVar equals the current column, so unless it is above 85 the code falls
            ' through to the row move below.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColVar And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ColVar > 85 Then
                ' ColVar is the next visible column, or the current column when none was found.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColVar)

                KpGridW1.Focus()

                Exit Sub
            End If

            ' From the last row, Enter sends focus to cmdSave instead of wrapping.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()

                Exit Sub
            End If

            ' Otherwise the cursor goes to column 0 of the next row, and a number is generated
            ' only when structureName_Code is positive.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

            If structureName_Code > 0 Then
                AutoGeneratenumber(structureName_Code, StartingNumber)
            End If

            KpGridW1.Focus()

            KpGridW1.Focus()
        End If
    End Sub

    Private Sub txtDesc_Text_LostFocus(sender As System.Object, e As System.EventArgs)
        ' Hiding the editor on focus loss means a click elsewhere drops the text, because only
        ' Enter writes it to the cell.
        txtDesc.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Every cell that gains focus gets the same silver selection colour through the default
        ' style.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim Loopvar, LoopvAr1 As Integer
        Dim ColVar, NewColvar As Integer
        Dim BrowseCode As Long
        Dim R As Rectangle

        ' F7 copies the previous row only while column 1 of the current row is empty, so it cannot
        ' overwrite a filled row. It does nothing on the first row.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then
            If KpGridW1.Grid.CurrentRow.Index > 0 Then
                ' The copy starts at column 1, so the row keeps its own column 0 value.
                For LoopvAr1 = 1 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(LoopvAr1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(LoopvAr1).Value
                Next
            End If

        ElseIf e.KeyCode = Keys.F9 Then
            ' The grid is recalculated after a row is deleted, so totals stay in step with the
            ' remaining rows.
            KpGridW1_Row_DeleteRow(sender)
            RecalculateGrid()
        Else
            If e.KeyCode = Keys.Enter Then
                ' Enter is refused while column 0 is blank. Under late-bound comparison a Nothing
                ' value also equals "", so an untouched cell is caught too.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Serial Number is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If

            ' Pressing Enter on an empty manufacture or expiry date cell fills it with
            ' CompanyInfoIxdatix.BooksFrom, formatted as dd-MM-yyyy.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If
            ' ColVar is found the same way as in the txtDesc handler and is only used for Enter
            ' navigation at the end.
            ColVar = KpGridW1.Grid.CurrentCell.ColumnIndex
            NewColvar = ColVar

            For Loopvar = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Loopvar).Visible = True Then
                    ColVar = Loopvar
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
                ' F3 or Alt+C adds a new account, but only when the user has add permission and
                ' EnterKey_GridList is False.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Account_Add = False Then
                        Exit Sub
                    End If
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    ' An empty Master_F3 after the dialog means nothing was added, so the cell is
                    ' left unchanged.
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If

                ' Alt+M or Ctrl+M opens frmAccount for the account named in the cell, after its
                ' name is looked up with C_MS.MasterName2Code. The cell is replaced only if
                ' Master_AltM comes back non-empty.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Account_Modify = False Then
                        Exit Sub
                    End If
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    BrowseCode = 0
                    frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, BrowseCode)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_AltM = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_AltM
                    Master_AltM = ""
                End If
                ' Enter on an empty supplier cell opens ListSupplier over that cell. The grid
                ' rectangle's offset is added because the cell rectangle is relative to the grid.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    R = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
                    ListSupplier.Left = R.Left + KpGridW1.Left
                    R = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
                    ListSupplier.Top = R.Top + KpGridW1.Top
                    R = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
                    ListSupplier.Width = R.Width
                    ListSupplier.Visible = True
                    ListSupplier.Focus()
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    If ListSupplier.ListBox1.Items.Count > 0 Then
                        ' Typing and then erasing a space leaves the filter text empty, but the
                        ' list's key handling still runs. This only happens when the list has
                        ' items.
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    ' Exit Sub leaves e.Handled unset and skips the Enter navigation while the
                    ' list is open.
                    Exit Sub
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName Then
                ' The manufacturer column repeats the supplier logic, using ListManufac and the
                ' same account permissions.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Account_Add = False Then
                        Exit Sub
                    End If
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Account_Modify = False Then
                        Exit Sub
                    End If
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    BrowseCode = 0
                    frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value, 2, BrowseCode)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_AltM = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = Master_AltM
                    Master_AltM = ""
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value) = 0 Then
                    ListManufac.TextBox1.Text = ""
                    ListManufac.TextBox1.SelectionStart = 1
                    R = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
                    ListManufac.Left = R.Left + KpGridW1.Left
                    R = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
                    ListManufac.Top = R.Top + KpGridW1.Top
                    R = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
                    ListManufac.Width = R.Width
                    ListManufac.Visible = True
                    ListManufac.Focus()
                    ListManufac.TextBox1.Text = ""
                    ListManufac.TextBox1.SelectionStart = 1
                    If ListManufac.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    Exit Sub
                End If
            End If

            If e.KeyCode = Keys.Enter Then
                ' And binds tighter than Or here, so the logic matches the txtDesc handler, with
                ' 75 as the limit instead of 85.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColVar And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColVar > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColVar)
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' On moving to a new row with an empty serial, focus goes to cmdSave once all
                    ' three quantity labels match MainQty, AltQty and SubQty. Otherwise a serial
                    ' may be generated and editing continues.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                        cmdSave.Focus()
                    Else
                        If structureName_Code > 0 Then
                            AutoGeneratenumber(structureName_Code, StartingNumber)
                        End If
                        KpGridW1.Focus()
                    End If
                End If
            End If

            ' Every key that reaches this point is marked handled, so the grid's own key handling
            ' does not run as well.
            e.Handled = True
        End If

    End Sub

End Class
